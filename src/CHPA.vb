' Declares the controls, events and instance state of the CHPA form, which derives from
' System.Windows.Forms.Form. The controls are Friend WithEvents fields: labels, text boxes, combo
' boxes, radio buttons, check boxes, picture boxes, a list view, a context menu and printing
' components. Five public events let outside code subscribe, and private fields hold colors,
' drawing geometry, layer switches, library search state, zoom tracking and printing state.
' Private instance fields can be read by any member of the class and keep their values between
' event handlers for the life of the form. Option Strict On forbids implicit narrowing conversions
' and late binding, so Integer, Single and String values can only be mixed through explicit
' conversions such as CInt or CSng.
Option Strict On
Imports System.Math

Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets handlers bind with Handles clauses. Assigning a new control to one of these
    ''' fields moves those handlers from the old instance to the new one, and setting the field to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Assigning a new Image to a PictureBox does not dispose the previous image, so a replaced
    ''' bitmap keeps its memory until something disposes it or it is collected.
    ''' </summary>
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Text of a TextBox is always a String, so under Option Strict it must be converted
    ''' explicitly. CDbl("abc") throws InvalidCastException, while Double.TryParse returns False and
    ''' leaves 0 in its output argument.
    ''' </summary>
    Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltCYExcess As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    ''' <summary>
    ''' ContextMenu and MenuItem come from the older Windows Forms menu API, separate from
    ''' ContextMenuStrip. Handlers for these items use MenuItem.Click, not ToolStrip events.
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
    ''' <summary>
    ''' With AutoCheck left on, radio buttons in the same parent container exclude each other.
    ''' Checking one of these clears any other checked radio button in that container.
    ''' </summary>
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOn As System.Windows.Forms.Label
    ''' <summary>
    ''' Check boxes are independent of each other. CheckedChanged fires when Checked is set from
    ''' code as well as from a click, so setting a box during initialisation can run its handler.
    ''' </summary>
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents ButtonReset As System.Windows.Forms.Button

    Friend WithEvents txtG1min As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents txtZ1max As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtY1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    ''' <summary>
    ''' PrintDocument raises PrintPage once per page. Printing continues only while the handler sets
    ''' HasMorePages to True, so a handler that never clears it keeps producing pages.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ButtonDemo As System.Windows.Forms.Button
    ''' <summary>
    ''' A PrintPreviewDialog renders its Document property, which must refer to a PrintDocument
    ''' before the dialog is shown.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    ''' <summary>
    ''' Subscribers attach with AddHandler or a Handles clause on a WithEvents reference. RaiseEvent
    ''' with no subscribers does nothing, so raising any of these five events is harmless when no
    ''' one is listening.
    ''' </summary>
    Public Event OpenCHPAPref As OpenCHPAPrefEventHandler
    ''' <summary>
    ''' PageSetupDialog.ShowDialog throws ArgumentException unless Document, PrinterSettings or
    ''' PageSettings has been set first.
    ''' </summary>
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents LabelPins As System.Windows.Forms.Label
    Public Event OpenCHPAWizard As OpenCHPAWizardEventHandler
    Friend WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
    Public Event CHPAWeb As CHPAWebEventHandler
    Friend WithEvents LabelL1 As System.Windows.Forms.Label
    Public Event CHPAParseFail As CHPAParseFailEventHandler
    Public Event CHPAChangeNameOption As CHPAChangeNameOptionEventHandler
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxL1max As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxL1min As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ComboBox reports SelectedIndex = -1 when no item is selected. With the DropDown style,
    ''' Text can also hold typed text that matches no item.
    ''' </summary>
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelPinsB As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFamily As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' For an item to be shown, a ListViewItem's SubItems must line up with the columns of a
    ''' Details view. Index 0 is the item's own Text.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents LabelPinsA As System.Windows.Forms.Label
    Friend WithEvents LabelL2 As System.Windows.Forms.Label
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents TextBoxL2max As System.Windows.Forms.TextBox
    Friend WithEvents txtPinsL1 As System.Windows.Forms.Label
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file. On Cancel, FileName
    ''' keeps its previous value.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxL2min As System.Windows.Forms.TextBox
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents LabelGYmin As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls on a tab page that is not selected are hidden but keep their values, so reading
    ''' them is valid whichever page is in front.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txtG2min As System.Windows.Forms.Label
    Friend WithEvents TabPageComp As System.Windows.Forms.TabPage
    Friend WithEvents LabelG2min As System.Windows.Forms.Label

    Friend WithEvents TabPageLand As System.Windows.Forms.TabPage
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents txtE As System.Windows.Forms.Label
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLeadStyle As System.Windows.Forms.ComboBox
    Friend WithEvents txtZ2max As System.Windows.Forms.Label
    Friend WithEvents LabelZ2max As System.Windows.Forms.Label
    Friend WithEvents LabelC2 As System.Windows.Forms.Label
    Friend WithEvents txtGYmin As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPinsL2 As System.Windows.Forms.TextBox
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelZG As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinGy As System.Windows.Forms.TextBox
    Friend WithEvents txtY2 As System.Windows.Forms.Label
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents LabelSide As System.Windows.Forms.Label
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelHeel As System.Windows.Forms.Label
    Friend WithEvents LabelDfltAsyTol As System.Windows.Forms.Label
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents txtHeelMax As System.Windows.Forms.Label
    Friend WithEvents txtX2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Value outside the range from Minimum to Maximum throws ArgumentOutOfRangeException.
    ''' With the default range of 0 to 100, a Value of 101 fails.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtHeelMin As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents LabelFabTol As System.Windows.Forms.Label
    Friend WithEvents LabelGoal As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBoxToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxWarn As System.Windows.Forms.PictureBox
    Friend WithEvents LabelX2 As System.Windows.Forms.Label
    Friend WithEvents txtToeMin As System.Windows.Forms.Label
    Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
    Friend WithEvents txtToeMax As System.Windows.Forms.Label
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents LabelLandName As System.Windows.Forms.Label
    Friend WithEvents LabelRoundoff As System.Windows.Forms.Label
    Friend WithEvents LabelToe As System.Windows.Forms.Label
    Friend WithEvents LabelSpaceMin As System.Windows.Forms.Label
    Friend WithEvents txtSideMin As System.Windows.Forms.Label
    Friend WithEvents txtHmin As System.Windows.Forms.Label
    Friend WithEvents LabelPitch As System.Windows.Forms.Label
    Friend WithEvents LabelY2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPinsTotal As System.Windows.Forms.TextBox
    Friend WithEvents LabelW1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxW1max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW1min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxT1max As System.Windows.Forms.TextBox
    Friend WithEvents LabelT1 As System.Windows.Forms.Label
    Friend WithEvents PanelComponent1 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxT1min As System.Windows.Forms.TextBox
    Friend WithEvents LabelToeGoal As System.Windows.Forms.Label
    Friend WithEvents LabelHeelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelSideGola As System.Windows.Forms.Label
    Friend WithEvents txtToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxW2min As System.Windows.Forms.TextBox
    Friend WithEvents txtHeelGoal As System.Windows.Forms.Label
    Friend WithEvents txtSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents LabelToeMin As System.Windows.Forms.Label
    Friend WithEvents LabelToeMax As System.Windows.Forms.Label
    Friend WithEvents LabelHeelMin As System.Windows.Forms.Label
    Friend WithEvents TextBoxW2max As System.Windows.Forms.TextBox
    Friend WithEvents LabelHeelMax As System.Windows.Forms.Label
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents PanelComponent2 As System.Windows.Forms.Panel
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents LabelMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelMinGy As System.Windows.Forms.Label
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    Friend WithEvents LabelFamily_Pitch As System.Windows.Forms.Label
    Friend WithEvents LabelW2 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonPin1Top As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPin1Side As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMinG As System.Windows.Forms.Label
    Friend WithEvents LabelPinsTotal As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelPin1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT2max As System.Windows.Forms.TextBox
    Friend WithEvents LabelT2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT2min As System.Windows.Forms.TextBox

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' An array declared without bounds is Nothing until it is assigned or ReDim'd. Reading its
    ''' Length or indexing it before then throws NullReferenceException.
    ''' </summary>
    Private CHPALandName() As String
    ''' <summary>
    ''' String fields without an initializer are Nothing. Calling an instance member such as Trim or
    ''' Length on one before it is assigned throws NullReferenceException.
    ''' </summary>
    Private ListviewSelectedPart As String
    Private txtMsg As String
    Private txtPreview As String
    Private txtWarning As String
    Private LandName As String
    ''' <summary>
    ''' Inside this class, the unqualified name Process refers to this Integer field. A type with
    ''' the same name must be written fully qualified here.
    ''' </summary>
    Private Process As Integer
    Private usrNameSuffix As String

    'Colors for view.
    Private grBackcolor As System.Drawing.Color
    ''' <summary>
    ''' Color is a structure. An unassigned field holds Color.Empty, whose alpha is 0, so a pen or
    ''' brush made from it draws nothing visible.
    ''' </summary>
    Private grComponentLine As System.Drawing.Color
    Private grComponentTermA As System.Drawing.Color
    Private grComponentTermB As System.Drawing.Color
    Private grSilk As System.Drawing.Color
    Private grDot As System.Drawing.Color
    Private grGoal As System.Drawing.Color
    Private grAssembly As System.Drawing.Color
    Private grCourtyard As System.Drawing.Color
    Private grLand As System.Drawing.Color
    ''' <summary>
    ''' In VB, one As clause types every name before it, so grText and grGrid are both Color. The
    ''' same holds for each comma list of Booleans and Integers below.
    ''' </summary>
    Private grText, grGrid As System.Drawing.Color

    Private ComponentIsTop As Boolean
    ''' <summary>
    ''' These Booleans start as False until assigned, so every layer reads as not on top by default.
    ''' </summary>
    Private GoalIsTop, AssemblyIsTop, SilkIsTop, CourtyardIsTop, LandIsTop As Boolean
    ''' <summary>
    ''' These geometry values are Integers. Under Option Strict, an expression involving the Single
    ''' fields must pass through CInt to be stored here. CInt rounds halves to even: CInt(2.5) gives
    ''' 2 and CInt(3.5) gives 4.
    ''' </summary>
    Private LeadSpanH, HalfLeadSpanH, LeadSpanW, HalfLeadSpanW, BodyZ, HalfBodyZ, BodyZ3, HalfLeadH, HalfLeadW As Integer
    Private OriginBodyW As Integer
    Private OriginBodyH As Integer
    Private OriginLead1AH, OriginLead1BH, OriginLead1AW, OriginLead1BW As Integer
    Private OriginLeadnAH, OriginLeadnBH, OriginLeadnAW, OriginLeadnBW As Integer
    Private PinCountH, PinCountH2, PinCountW, PinCountW2 As Integer
    ''' <summary>
    ''' A Single carries about seven significant decimal digits. A pitch such as 0.1 is stored
    ''' approximately, so comparing two computed pitches with = can be False even when they print
    ''' alike.
    ''' </summary>
    Private drawPitch As Single
    Private PinCount As Integer
    Private TermT As Integer
    Private TermW As Integer
    Private TermT2, TermW2 As Integer
    Private TermZ As Integer

    Private PadY, PadX, PadCH, PadCW As Integer
    Private PadY2, PadX2 As Integer

    '    Land pattern variables
    Private CYVW, CYVH, SilkW, SilkH As Integer
    Private HalfPadX, HalfPadY, HalfPadX2, HalfPadY2 As Integer
    Private HalfCW, HalfCH, HalfSilkW, HalfSilkH As Integer

    Private HalfTermW, HalfTermT, HalfTermW2, HalfTermT2 As Integer
    Private TermZ2 As Integer
    ''' <summary>
    ''' Without an initializer, both scales start at 0. Multiplying a coordinate by a zero scale
    ''' collapses it to 0, so the scales need a non-zero value before any drawing arithmetic uses
    ''' them.
    ''' </summary>
    Private DrawScale, DrawScaleInit As Single
    Private WindowW, WindowH, OriginW, OriginH, OriginCYVW, OriginCYVH As Integer
    Private OriginPad1AW, OriginPad1AH, OriginPadnAW, OriginPadnAH As Integer
    Private OriginPad1BW, OriginPad1BH, OriginPadnBW, OriginPadnBH As Integer
    Private OriginTermT As Integer
    Private OffsetW As Integer
    Private OffsetH As Integer
    Private MaxW As Integer
    Private MaxH As Integer

    ''' <summary>
    ''' These Booleans default to False, so each drawing and trimming switch starts off until code
    ''' sets it.
    ''' </summary>
    Private EntryOK As Boolean
    Private DrawPLC As Boolean
    Private DrawDimens As Boolean
    Private DrawPinNumbers As Boolean
    Private DrawSilk As Boolean
    Private TrimHeel As Boolean
    Private TrimSide As Boolean
    Private EnablePreview As Boolean

    ''' <summary>
    ''' Graphics, Pen and SolidBrush implement IDisposable and hold GDI+ handles. Replacing one of
    ''' these fields without calling Dispose on the old object leaves that release to finalization.
    ''' </summary>
    Private Gr As System.Drawing.Graphics
    Private Pn As System.Drawing.Pen
    Private Br As System.Drawing.SolidBrush
    ''' <summary>
    ''' StartW and StartH are Single while the four end values are Integer. Combining them in one
    ''' Integer result needs an explicit conversion under Option Strict.
    ''' </summary>
    Private StartW, StartH As Single
    Private EndWFit, EndWExtend, EndHFit, EndHExtend As Integer
    Private AlignTo, Offset As Integer
    Private TextStr As String
    ''' <summary>
    ''' Font is also IDisposable and holds a GDI+ handle. A font replaced in this field keeps that
    ''' handle until it is disposed.
    ''' </summary>
    Private TextFont As System.Drawing.Font
    Private ZENVEREXComponent, ZENVEREXProcess As String
    Private Enableload As Boolean

    Private PFileName As String
    ''' <summary>
    ''' Without an initializer, this holds DateTime.MinValue, which is earlier than any real write
    ''' time a file carries.
    ''' </summary>
    Private PFileLastWriteTime As DateTime
    Private SearchLandName As String
    ''' <summary>
    ''' Integer fields start at 0, which is also a valid column index, so 0 alone does not show
    ''' whether the column has been set.
    ''' </summary>
    Private LandNameColumn, NumberofAttributes As Integer
    Private Attributes() As String
    Private strComponent As String
    Private Values() As String
    Private Value As String
    Private ColumnText() As String
    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Private Found, FatalError As Boolean
    ''' <summary>
    ''' A ListViewItem can belong to only one ListView at a time. Adding an item that is already in
    ''' a list throws ArgumentException unless it is removed or cloned first.
    ''' </summary>
    Private LItem As ListViewItem
    Private LItems As ListView.SelectedListViewItemCollection
    Private OldSearchStr, NewSearchStr As String
    ''' <summary>
    ''' Declared without an initializer, so this holds 0, the index of a combo box's first entry.
    ''' Zero therefore cannot tell a stored index apart from one never assigned.
    ''' </summary>
    Private LastLibIndex As Integer
    Private DatPath, DatFile As String
    '    Zooming
    Private MouseMoved As Boolean
    ''' <summary>
    ''' Integer mouse coordinates taken from MouseEventArgs are relative to the client area of the
    ''' control that raised the event.
    ''' </summary>
    Private MouseX, MouseY, StartZoomX, StartZoomY, SizeX, SizeY As Integer
    'Printing
    Private GrPrint As System.Drawing.Bitmap
    ''' <summary>
    ''' Starts at 0, so a page count based on it begins from 0 unless it is assigned before printing
    ''' starts.
    ''' </summary>
    Private PageNumber As Integer

    'Colors for preview
End Class
