' Declares a Windows Forms dialog class named SOT23: its child controls, its public events and the
' private state its methods share. The controls are organised into TabPageLand and TabPageComp
' under TabControl1. They are also grouped into GroupBoxComponent, GroupBoxSearch, GroupBoxVeiwer
' and GroupBoxJoint. Check boxes ending in On pair with radio buttons ending in Top for Comp,
' Goals, Asy, Silk, CY and Land, while CheckBoxPinNoOn and CheckBoxDimensOn stand alone. Five
' public events let other objects react to the form without the form referring to them. The
' class-level fields keep drawing geometry and colours, search results, zoom state and print
' output alive between calls.
#Region "IMPORTS"

#End Region

Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle this control's events through Handles clauses, and assigning
    ''' a new instance to the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents PictureBoxWarn As System.Windows.Forms.PictureBox
    Friend WithEvents LabelMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelMinG As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelOutside As System.Windows.Forms.Label
    Friend WithEvents LabelInside As System.Windows.Forms.Label
    Friend WithEvents txtAmin As System.Windows.Forms.Label
    Friend WithEvents txtBmin As System.Windows.Forms.Label
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMin As System.Windows.Forms.Label
    ''' <summary>
    ''' RaiseEvent on an event with no subscribers does nothing, so raising this is harmless when no
    ''' other object has attached a handler.
    ''' </summary>
    Public Event OpenSOTPref As OpenSOTPrefEventHandler
    Friend WithEvents LabelInsideGoal As System.Windows.Forms.Label
    ''' <summary>
    ''' Subscribers attach with AddHandler or a Handles clause on their own WithEvents field, and
    ''' the delegate type OpenSOTWizardEventHandler fixes the arguments every handler must accept.
    ''' </summary>
    Public Event OpenSOTWizard As OpenSOTWizardEventHandler
    Friend WithEvents LabelOutsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelFabTol As System.Windows.Forms.Label
    Friend WithEvents LabelDfltAsyTol As System.Windows.Forms.Label
    ''' <summary>
    ''' Each raise calls every attached handler in turn on the raising thread, so a slow handler
    ''' delays the form.
    ''' </summary>
    Public Event SOTWeb As SOTWebEventHandler
    Friend WithEvents TextBoxMinGx As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the other public events, this one can only be raised from inside the class; outside
    ''' code can only subscribe or unsubscribe.
    ''' </summary>
    Public Event OpenSOT23LeadStyle As OpenSOT23LeadStyleEventHandler
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents TabPageLand As System.Windows.Forms.TabPage
    ''' <summary>
    ''' An exception thrown by any handler of this event propagates back to the RaiseEvent call.
    ''' </summary>
    Public Event SOT23ParseFail As SOT23ParseFailEventHandler
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    Friend WithEvents TabPageComp As System.Windows.Forms.TabPage
    ''' <summary>
    ''' TabPageLand and TabPageComp are the tab pages declared with it, so code that switches views
    ''' changes SelectedTab or SelectedIndex on this control.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TextBoxBmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    ''' <summary>
    ''' OpenFileDialog returns DialogResult.OK from ShowDialog only when the user confirms a file.
    ''' Otherwise FileName keeps its previous value.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxAmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTmin As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents TextBoxWmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWmin As System.Windows.Forms.TextBox
    Friend WithEvents LabelS As System.Windows.Forms.Label
    Friend WithEvents LabelT As System.Windows.Forms.Label
    Friend WithEvents LabelW As System.Windows.Forms.Label
    Friend WithEvents txtSmax As System.Windows.Forms.Label
    Friend WithEvents txtSmin As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedItems on a ListView is empty, not Nothing, when no row is chosen, so reading item
    ''' zero then throws.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxLmax As System.Windows.Forms.TextBox
    Friend WithEvents txtHmin As System.Windows.Forms.Label
    Friend WithEvents TextBoxLmin As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelL As System.Windows.Forms.Label
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents txtSideMin As System.Windows.Forms.Label
    Friend WithEvents LabelPitch_Body As System.Windows.Forms.Label
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents PanelComponent As System.Windows.Forms.Panel
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents LabelRoundoff As System.Windows.Forms.Label
    Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
    Friend WithEvents LabelDfltCYExcess As System.Windows.Forms.Label
    Friend WithEvents LabelLandName As System.Windows.Forms.Label
    Friend WithEvents ButtonDemo As System.Windows.Forms.Button
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
    Friend WithEvents txtG1min As System.Windows.Forms.Label
    Friend WithEvents txtToeMax As System.Windows.Forms.Label
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents txtToeMin As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents txtZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelGoal As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents txtHeelMin As System.Windows.Forms.Label
    Friend WithEvents txtY1 As System.Windows.Forms.Label
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents txtHeelMax As System.Windows.Forms.Label
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents TextBoxHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelSide As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxPins As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelA As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents LabelPins As System.Windows.Forms.Label
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons with AutoCheck placed in the same container uncheck each other, so at most one
    ''' of the Top buttons sharing a parent is checked.
    ''' </summary>
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
    Friend WithEvents txtE As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOn As System.Windows.Forms.Label

#End Region

#Region " DEM Variables"

    Dim ListviewSelectedPart As String 'variable to temporatly store the list view selected index path
    ''' <summary>
    ''' One As clause types every name in the list, so all three are String and start as Nothing.
    ''' </summary>
    Dim txtMsg, txtPreview, txtWarning As String
    Dim LandName As String
    Dim LeadStyle As Integer
    Dim usrNameSuffix As String


    Dim Process As Integer 'To hold current process.

    ''' <summary>
    ''' Color is a structure, so each of these starts as the empty Color until assigned, and drawing
    ''' with it before then paints nothing visible.
    ''' </summary>
    Dim grBackcolor, grComponentLine, grComponentTerminal, grSilk, grDot As Color
    Dim grGoal, grAssembly, grCourtyard, grLand, grText, grGrid As Color

    ''' <summary>
    ''' Each Top flag is a Boolean that starts False, so no layer counts as on top until something
    ''' sets one.
    ''' </summary>
    Dim ComponentIsTop As Boolean
    Dim GoalIsTop As Boolean
    Dim AssemblyIsTop As Boolean
    Dim SilkIsTop As Boolean
    Dim CourtyardIsTop As Boolean
    Dim LandIsTop As Boolean
    ''' <summary>
    ''' Every name in this list is an Integer. Storing a fractional result here rounds it to even
    ''' under VB conversion: CInt(2.5) gives 2 and CInt(3.5) gives 4, so halving an odd width loses
    ''' the half.
    ''' </summary>
    Dim BodyA, HalfBodyA, BodyB, BodyZ, HalfBodyZ, BodyZ3, HalfL, LeadL, OriginBodyW, OriginBodyH, OriginLead1H As Integer
    Dim OriginLeadnH, OriginLead1W, PinCount2 As Integer
    ''' <summary>
    ''' drawPitch is the only Single among the geometry fields, so mixing it with the Integer fields
    ''' promotes the arithmetic to Single until the result is stored back.
    ''' </summary>
    Dim drawPitch As Single
    Dim PinCount, TermT, TermW, TermZ, LeadSpan, PadY, PadX, PadC, CYV2, CYV1, SilkR2, SilkR1 As Integer
    Dim HalfPadX, HalfPadY, HalfC, HalfSilkR2, HalfSilkR1, HalfTermW, HalfTermT, TermZ2 As Integer

    ''' <summary>
    ''' Single keeps about seven significant digits, so repeated multiplication of the scale by zoom
    ''' factors accumulates small rounding drift.
    ''' </summary>
    Dim DrawScale, DrawScaleInit As Single
    Dim WindowW, WindowH, OriginW, OriginH, OriginCYVW, OriginCYVH As Integer
    Dim OriginPad1W As Integer
    Dim OriginPad1H As Integer
    Dim PinNumberH As Integer
    Dim OriginTermT As Integer
    Dim OffsetW As Integer
    Dim OffsetH As Integer
    Dim MaxW As Integer
    Dim MaxH As Integer
    ''' <summary>
    ''' EntryOK starts False, so any check on it fails until a successful parse sets it.
    ''' </summary>
    Dim EntryOK As Boolean
    Dim DrawDimens As Boolean
    Dim DrawPinNumbers As Boolean
    Dim DrawSilk As Boolean
    Dim EnablePreview As Boolean


    ''' <summary>
    ''' Graphics, Pen and SolidBrush hold GDI+ resources and implement IDisposable, so whoever
    ''' creates an instance for these fields must dispose it before replacing it.
    ''' </summary>
    Dim Gr As Graphics
    Dim Pn As System.Drawing.Pen
    Dim Br As System.Drawing.SolidBrush
    Dim StartW, StartH As Single
    Dim EndWFit, EndWExtend, EndHFit, EndHExtend As Integer
    Dim AlignTo, Offset As Integer
    Dim TextStr As String
    ''' <summary>
    ''' Font is also IDisposable, and replacing the field without disposing the old Font leaves its
    ''' handle open until finalisation.
    ''' </summary>
    Dim TextFont As Font

    Dim ZENVEREXComponent As String
    Dim ZENVEREXProcess As String
    Dim Enableload As Boolean
    Dim PFileName As String
    ''' <summary>
    ''' Until assigned this holds Date's default value, which compares earlier than any real file
    ''' timestamp.
    ''' </summary>
    Dim PFileLastWriteTime As Date

#End Region

#Region " DB Search Variables"

    Dim SearchLandName As String
    Dim LandNameColumn As Integer
    Dim NumberofAttributes As Integer
    ''' <summary>
    ''' Arrays declared without a size are Nothing until assigned, so reading Length or an element
    ''' before a Split or ReDim throws NullReferenceException.
    ''' </summary>
    Dim Attributes() As String
    Dim Attribute As String
    Dim Values() As String
    Dim strComponent As String
    Dim ColumnText() As String
    Dim Value As String
    ''' <summary>
    ''' Found and FatalError both start False on each new form instance and keep their last value
    ''' between searches unless reset.
    ''' </summary>
    Dim Found As Boolean
    Dim FatalError As Boolean

    Dim LItem As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' A SelectedListViewItemCollection tracks the ListView live, so its contents change when the
    ''' selection changes after it is read.
    ''' </summary>
    Dim LItems As System.Windows.Forms.ListView.SelectedListViewItemCollection

    Dim OldSearchStr As String
    Dim NewSearchStr As String
    ''' <summary>
    ''' Starts at 0, which is also the first item's index in a ComboBox, not the -1 that
    ''' SelectedIndex reports for no selection.
    ''' </summary>
    Dim LastLibIndex As Integer
    Dim DatPath As String
    Dim DatFile As String

#End Region

#Region " Zooming & Scrolling Variables"

    ''' <summary>
    ''' MouseMoved, MouseX and MouseY persist across mouse events, so a press and a later release
    ''' can compare positions.
    ''' </summary>
    Dim MouseMoved As Boolean
    Dim MouseX, MouseY As Integer
    Dim StartZoomX, StartZoomY, SizeX, SizeY As Integer

#End Region

#Region " Print Variables"
    ''' <summary>
    ''' Bitmap is IDisposable, so replacing GrPrint without disposing the previous image holds its
    ''' memory until finalisation.
    ''' </summary>
    Dim GrPrint As Bitmap
    ''' <summary>
    ''' PageNumber starts at 0 and stays at its last value unless reset before a new print run.
    ''' </summary>
    Dim PageNumber As Integer
#End Region

#Region " Print Preview Variables"

#End Region

End Class
