' Declares the QFN form's state as class-level fields: the WinForms controls, dialogs, print
' components and menus it shows, four public events, and private variables for colors, layer
' order, pad and body dimensions, drawing scale, search results, file paths and mouse tracking.
' Every field starts at its type's default (0, False, Nothing, or Color.Empty for the colors) and
' keeps it until code in the class assigns it. The Dim fields are Private to the class, so all of
' its methods share one copy of each value for the form's lifetime. Importing
' System.Drawing.Graphics, a class, lets its shared members be called without the class name.
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop

Partial Public Class QFN
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' From here to the events, every control, dialog and menu is declared Friend WithEvents, so
    ''' the whole assembly can reach it and any method in the class can bind to its events with a
    ''' Handles clause. Assigning a new object to such a field moves those bound handlers to the new
    ''' object.
    ''' </summary>
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    ''' <summary>
    ''' These three print components are independent fields, and nothing in the declarations links
    ''' them. PrintPreviewDialog1 and PageSetupDialog1 each act on a document only after their
    ''' Document property is set.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents txtPinsTotal As System.Windows.Forms.Label
    Friend WithEvents LabelT2 As System.Windows.Forms.Label
    Friend WithEvents LabelPin1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonPin1Side As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPin1Top As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    Friend WithEvents LabelMinGy As System.Windows.Forms.Label
    Friend WithEvents LabelMinGx As System.Windows.Forms.Label
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelHeelMax As System.Windows.Forms.Label
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelHeelMin As System.Windows.Forms.Label
    Friend WithEvents LabelToeMax As System.Windows.Forms.Label
    Friend WithEvents LabelToeMin As System.Windows.Forms.Label
    Friend WithEvents txtSideGoal As System.Windows.Forms.Label
    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents txtHeelGoal As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    Friend WithEvents txtToeGoal As System.Windows.Forms.Label
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelHeelGoal As System.Windows.Forms.Label
    ''' <summary>
    ''' The menu items are plain fields, and nothing here attaches them to ContextMenu1. Each one
    ''' shows in the menu only after it is added to a MenuItems collection.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelToeGoal As System.Windows.Forms.Label
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOn As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxT1min As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageComp As System.Windows.Forms.TabPage
    Friend WithEvents TabPageLand As System.Windows.Forms.TabPage
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents LabelC2 As System.Windows.Forms.Label
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    Friend WithEvents PanelComponent2 As System.Windows.Forms.Panel
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelPinsTotal As System.Windows.Forms.Label
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents txtG1min As System.Windows.Forms.Label
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    Friend WithEvents txtZ1max As System.Windows.Forms.Label
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents txtY1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelPins As System.Windows.Forms.Label
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelCalcValue As System.Windows.Forms.Label
    Friend WithEvents LabelExcludeTab As System.Windows.Forms.Label
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelGYmin As System.Windows.Forms.Label
    ''' <summary>
    ''' The delegate types named by the events below fix each event's handler signature. RaiseEvent
    ''' on an event with no subscriber does nothing, so raising one gives the form no sign that
    ''' anyone listened.
    ''' </summary>
    Public Event OpenQFNPref As OpenQFNPrefEventHandler
    Friend WithEvents txtG2min As System.Windows.Forms.Label
    Public Event OpenQFNWizard As OpenQFNWizardEventHandler
    Friend WithEvents LabelG2min As System.Windows.Forms.Label
    Public Event QFNWeb As QFNWebEventHandler
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents txtE As System.Windows.Forms.Label
    Friend WithEvents txtZ2max As System.Windows.Forms.Label
    Public Event QFNParseFail As QFNParseFailEventHandler
    Friend WithEvents LabelZ2max As System.Windows.Forms.Label
    Friend WithEvents txtGYmin As System.Windows.Forms.Label
    Friend WithEvents PanelComponent1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' This field is Nothing until assigned. An IContainer disposes every component added to it
    ''' when the container itself is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

#Region " constants "

    'title
    ''' <summary>
    ''' Nothing until ReDim gives it a size, so indexing it before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim QFNLandName() As String 'land pattern number
    Dim ListviewSelectedPart As String 'selected LibraryPart from search results, set with space and/or asterisk replacements
    'message box and warning message
    Dim txtMsg As String 'message text
    ''' <summary>
    ''' These strings start as Nothing. VB's &amp; operator treats Nothing as an empty string, so
    ''' txtPreview &amp; txtWarning with txtWarning unset gives just txtPreview's text.
    ''' </summary>
    Dim txtPreview As String 'start of warning message
    Dim txtWarning As String 'current warning message
    'lands names
    Dim LandName As String
    Dim usrNameSuffix As String
    ''' <summary>
    ''' This Integer is named Process, so inside this class an unqualified Process means the field.
    ''' System.Diagnostics.Process then has to be written with its full name.
    ''' </summary>
    Dim Process As Integer
    'input dimensions
    '       main updateable array
    'preferences colors
    Dim grBackcolor As System.Drawing.Color, grComponentLine As System.Drawing.Color, grComponentTermA As System.Drawing.Color, grComponentTermB As System.Drawing.Color, grSilk As System.Drawing.Color, grDot As System.Drawing.Color, grGoal As System.Drawing.Color, grAssembly As System.Drawing.Color, grCourtyard As System.Drawing.Color, grLand As System.Drawing.Color, grText As System.Drawing.Color, grGrid As System.Drawing.Color
    'preferences
    Dim ComponentIsTop As Boolean, GoalIsTop As Boolean, AssemblyIsTop As Boolean, SilkIsTop As Boolean, CourtyardIsTop As Boolean, LandIsTop As Boolean
    'uplevel
    Dim ToeM As Double, HeelM As Double, SideM As Double, CYM As Double
    'nominal
    Dim ToeN As Double, HeelN As Double, SideN As Double, CYN As Double
    ''' <summary>
    ''' These Double fields keep fractions. When a Double goes into the Integer dimension fields
    ''' below, VB rounds it to the nearest even integer at .5: 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Dim ToeL As Double, HeelL As Double, SideL As Double, CYL As Double
    'component
    Dim LeadSpanH As Integer, HalfLeadSpanH As Integer, LeadSpanW As Integer, HalfLeadSpanW As Integer
    Dim BodyW As Integer
    ''' <summary>
    ''' This value is stored apart from BodyW rather than computed from it. If BodyW changes, this
    ''' value stays at its last assignment until it is set again, and the same holds for each Half
    ''' field paired with a full one.
    ''' </summary>
    Dim HalfBodyW As Integer
    Dim BodyH As Integer
    Dim HalfBodyH As Integer
    Dim BodyZ As Integer
    Dim HalfBodyZ As Integer
    Dim BodyZ3 As Integer
    Dim TabLeadH As Integer
    Dim TabLeadW As Integer
    Dim HalfTabLeadW As Integer
    Dim HalfTabLeadH As Integer
    'drawscale
    '       uncorrected vaLues for drawscale
    Dim OriginBodyW As Integer, OriginBodyH As Integer, OriginLead1AH As Integer, OriginLead1BH As Integer, OriginLead1AW As Integer, OriginLead1BW As Integer, OriginLeadnAH As Integer, OriginLeadnBH As Integer, OriginLeadnAW As Integer, OriginLeadnBW As Integer
    ''' <summary>
    ''' The pin counts are 0 until assigned. Integer division (\) by one of them while it is still 0
    ''' throws DivideByZeroException, whereas / gives Infinity or NaN instead.
    ''' </summary>
    Dim PinCountH As Integer
    Dim PinCountH2 As Integer
    Dim PinCountW As Integer
    Dim PinCountW2 As Integer
    ''' <summary>
    ''' This is a Single, so 0.65 is held as about 0.6499999762. Comparing it with = against the
    ''' Double literal 0.65 gives False.
    ''' </summary>
    Dim drawPitch As Single
    Dim PinCount As Integer
    Dim TermT As Integer
    Dim TermW As Integer
    Dim TermZ As Integer
    Dim PadY As Integer
    Dim PadX As Integer
    Dim TabPadW As Integer
    Dim TabPadH As Integer
    Dim PadCH As Integer
    Dim PadCW As Integer
    Dim CYVW As Integer
    Dim CYVH As Integer
    Dim SilkW As Integer
    Dim SilkH As Integer
    'half dimensions
    Dim HalfPadX As Integer
    Dim HalfPadY As Integer
    Dim HalfTabPadW As Integer
    Dim HalfTabPadH As Integer
    Dim HalfCW As Integer
    Dim HalfCH As Integer
    Dim HalfSilkW As Integer
    Dim HalfSilkH As Integer
    Dim HalfTermW As Integer
    Dim HalfTermT As Integer
    Dim TermZ2 As Integer
    ''' <summary>
    ''' Both scale fields start at 0, so any product with DrawScale is 0 until it is assigned.
    ''' </summary>
    Dim DrawScale As Single
    Dim DrawScaleInit As Single
    Dim WindowW As Integer
    Dim WindowH As Integer
    Dim OriginW As Integer
    Dim OriginH As Integer
    Dim OriginCYVW As Integer
    Dim OriginCYVH As Integer
    Dim OriginPad1AW As Integer
    Dim OriginPad1AH As Integer
    Dim OriginPadnAW As Integer
    Dim OriginPadnAH As Integer
    Dim OriginPad1BW As Integer
    Dim OriginPad1BH As Integer
    Dim OriginPadnBW As Integer
    Dim OriginPadnBH As Integer
    Dim OriginTermT As Integer
    'corner cursor
    Dim OffsetW As Integer
    Dim OffsetH As Integer
    Dim MaxW As Integer ' maximum usable drawing board width
    Dim MaxH As Integer '  maximum usable drawing board height
    'calaculate button
    Dim EntryOK As Boolean
    'plot Land process button
    Dim DrawPLC As Boolean
    'control button
    Dim DrawDimens As Boolean
    ''' <summary>
    ''' DrawDimens, DrawPinNumbers and EnablePreview all start False and stay False until code sets
    ''' them.
    ''' </summary>
    Dim DrawPinNumbers As Boolean
    Dim EnablePreview As Boolean
    'draw equipment
    Dim Gr As System.Drawing.Graphics
    Dim Pn As System.Drawing.Pen
    'draw scale
    Dim StartW As Single
    Dim StartH As Single
    ''' <summary>
    ''' The Start values are Single while these End values are Integer. A Single such as 120.5
    ''' stored here rounds to 120, and 121.5 rounds to 122.
    ''' </summary>
    Dim EndWFit As Integer
    Dim EndWExtend As Integer
    Dim EndHFit As Integer
    Dim EndHExtend As Integer
    'general aligment
    Dim AlignTo As Integer
    Dim Offset As Integer
    'label text
    Dim TextStr As String
    ''' <summary>
    ''' Font is IDisposable. When a new Font is assigned here, the previous object is no longer
    ''' referenced by this field.
    ''' </summary>
    Dim TextFont As System.Drawing.Font
    'code
    Dim ZENVEREXComponent As String 'Package specifier
    Dim ZENVEREXProcess As String 'Process specifier
    Dim Enableload As Boolean ' can acquire part only via a bad Local Search so only want this load once
    Dim PFileName As String
    ''' <summary>
    ''' This starts at DateTime.MinValue. Comparing it with any real file's LastWriteTime therefore
    ''' reports a difference until this field is assigned.
    ''' </summary>
    Dim PFileLastWriteTime As DateTime
    'local search local variables
    Dim SearchLandName As String 'search criteria
    Dim LandNameColumn As Integer 'column with metric name to search
    Dim NumberofAttributes As Integer 'attributes to be searched
    Dim Attributes() As String  'array for attributes
    ''' <summary>
    ''' This field shares the name of System.Attribute, so an unqualified Attribute inside the class
    ''' means this String.
    ''' </summary>
    Dim Attribute As String 'current attribute
    ''' <summary>
    ''' Like Attributes, this array is Nothing until ReDim or assignment. Reading its Length before
    ''' then throws NullReferenceException.
    ''' </summary>
    Dim Values() As String 'array for values
    Dim Value As String 'current value
    Dim strComponent As String 'string to hold current line
    Dim ColumnText() As String 'array to hold parsed strings
    'flags
    Dim Found As Boolean 'found a qualifying case
    ''' <summary>
    ''' Found and FatalError both start False and keep their last value between uses, since they are
    ''' fields rather than locals.
    ''' </summary>
    Dim FatalError As Boolean 'found a non recoverable error
    'Listview gymnastics
    Dim LItem As System.Windows.Forms.ListViewItem
    Dim LItems As System.Windows.Forms.ListView.SelectedListViewItemCollection
    ''' <summary>
    ''' Both strings start as Nothing. VB's = on strings treats Nothing as equal to "", so an unset
    ''' OldSearchStr compares equal to an empty NewSearchStr.
    ''' </summary>
    Dim OldSearchStr As String
    Dim NewSearchStr As String
    ''' <summary>
    ''' The default 0 is also a valid first index. An unset LastLibIndex therefore cannot be told
    ''' apart from one that points at the first entry.
    ''' </summary>
    Dim LastLibIndex As Integer
    'path
    Dim DatPath As String
    ''' <summary>
    ''' These path fields are Nothing until assigned. System.IO.Path.Combine(DatPath, DatFile)
    ''' throws ArgumentNullException while either one is Nothing.
    ''' </summary>
    Dim DatFile As String
    'mouse control
    Dim MouseMoved As Boolean
    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim StartZoomX As Integer
    Dim StartZoomY As Integer
    Dim SizeX As Integer
    Dim SizeY As Integer
    ''' <summary>
    ''' Bitmap is IDisposable. Assigning a new Bitmap here leaves the previous image no longer
    ''' referenced by this field.
    ''' </summary>
    Dim GrPrint As Bitmap
    'print control
    Dim PageNumber As Integer
    'Preferences colors

#End Region

End Class
