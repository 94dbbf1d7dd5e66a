Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Management

#Const QFP_DLL = False
Partial Public Class QFP
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets procedures bind to these controls through Handles clauses. Assigning a new
    ''' object to one of these fields moves those handlers to the new object, and setting it to
    ''' Nothing unhooks them.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TextBoxMinGy As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents txtGYmin As System.Windows.Forms.Label
    Friend WithEvents LabelZ2max As System.Windows.Forms.Label
    Friend WithEvents txtZ2max As System.Windows.Forms.Label
    Friend WithEvents PanelComponent1 As System.Windows.Forms.Panel
    Friend WithEvents txtE As System.Windows.Forms.Label
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents LabelG2min As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents txtG2min As System.Windows.Forms.Label
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents LabelGYmin As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxL2min As System.Windows.Forms.TextBox
    Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxL2max As System.Windows.Forms.TextBox
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    Friend WithEvents LabelExcludeTab As System.Windows.Forms.Label
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents LabelC2 As System.Windows.Forms.Label
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents PictureBoxWarn As System.Windows.Forms.PictureBox
    Friend WithEvents LabelL2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents LabelPinsA As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents LabelPinsB As System.Windows.Forms.Label
    Friend WithEvents LabelDfltCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxL1min As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents TextBoxL1max As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    Friend WithEvents txtC2 As System.Windows.Forms.Label
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents LabelA As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents TextBoxPinsA As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents LabelL1 As System.Windows.Forms.Label
    Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
    Friend WithEvents txtS2max As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
    Friend WithEvents txtS2min As System.Windows.Forms.Label
    Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
    Friend WithEvents txtS1max As System.Windows.Forms.Label
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents txtS1min As System.Windows.Forms.Label
    Friend WithEvents LabelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents LabelS1 As System.Windows.Forms.Label
    Friend WithEvents txtG1min As System.Windows.Forms.Label
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxPinsB As System.Windows.Forms.TextBox
    Friend WithEvents LabelS2 As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelPins As System.Windows.Forms.Label
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOn As System.Windows.Forms.Label
    Friend WithEvents txtZ1max As System.Windows.Forms.Label
    Friend WithEvents TextBoxBmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTab As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageLand As System.Windows.Forms.TabPage
    Friend WithEvents txtY1 As System.Windows.Forms.Label
    Friend WithEvents txtGmin As System.Windows.Forms.Label
    Friend WithEvents TabPageComp As System.Windows.Forms.TabPage
    Friend WithEvents LabelGmin As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents CheckBoxfid As System.Windows.Forms.CheckBox
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents LabelInside As System.Windows.Forms.Label
    Friend WithEvents LabelOutside As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelInsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelInsideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideGoal As System.Windows.Forms.Label
    Friend WithEvents txtInsideGoal As System.Windows.Forms.Label
    Friend WithEvents txtOutSideGoal As System.Windows.Forms.Label
    Friend WithEvents txtOutsideMax As System.Windows.Forms.Label
    Friend WithEvents txtOutsideMin As System.Windows.Forms.Label
    Friend WithEvents txtInsideMin As System.Windows.Forms.Label
    Friend WithEvents txtInsideMax As System.Windows.Forms.Label
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents TextBoxOutsideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxInsideGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents txtY2 As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents txtX2 As System.Windows.Forms.Label
    Friend WithEvents txtPinsTotal As System.Windows.Forms.Label
    Friend WithEvents LabelX2 As System.Windows.Forms.Label
    Friend WithEvents LabelY2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxW2min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW2max As System.Windows.Forms.TextBox
    Friend WithEvents LabelW2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT2min As System.Windows.Forms.TextBox
    Friend WithEvents LabelT2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT2max As System.Windows.Forms.TextBox
    Friend WithEvents LabelPin1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelMinG As System.Windows.Forms.Label
    Friend WithEvents RadioButtonPin1Side As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RadioButtonPin1Top As System.Windows.Forms.RadioButton
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmax As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    Friend WithEvents ButtonDemo As System.Windows.Forms.Button
    Friend WithEvents LabelMinGy As System.Windows.Forms.Label
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents GroupBoxJoint As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltAsyTol As System.Windows.Forms.Label
    Friend WithEvents LabelFabTol As System.Windows.Forms.Label
    Friend WithEvents txtSideGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents PanelComponent2 As System.Windows.Forms.Panel
    Friend WithEvents LabelPinsTotal As System.Windows.Forms.Label
    Friend WithEvents TextBoxT1min As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelT1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT1max As System.Windows.Forms.TextBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents TextBoxW1min As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxW1max As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelW1 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxPinsTotal As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelPitch As System.Windows.Forms.Label
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtHmin As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtAmin As System.Windows.Forms.Label
    Friend WithEvents txtBmin As System.Windows.Forms.Label
    Friend WithEvents PictureBoxleadStyle As System.Windows.Forms.PictureBox
    Friend WithEvents LabelLeadStyle As System.Windows.Forms.Label
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Raising one of these events when no handler is attached does nothing and raises no error.
    ''' Whether the matching action happens depends entirely on the subscriber. The delegate types
    ''' named here fix the signature that every RaiseEvent call and every handler must match.
    ''' </summary>
    Event QFPParseFail As QFPParseFailEventHandler
    Event OpenQFPLeadStyle As OpenQFPLeadStyleEventHandler
    Event QFPWeb As QFPWebEventHandler
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Event OpenQFPWizard As OpenQFPWizardEventHandler
    Event OpenPLCPref As OpenPLCPrefEventHandler
    Friend WithEvents txtSideMin As System.Windows.Forms.Label
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Event OpenQFPPref As OpenQFPPrefEventHandler
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents LabelLandName As System.Windows.Forms.Label
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents LabelRoundoff As System.Windows.Forms.Label
    Friend WithEvents LabelSide As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private TitleType, TitleView, TitleCalc, TitleAudit As String
    ''' <summary>
    ''' Starts at 0 until assigned, so any comparison that uses it as a tolerance needs an exact
    ''' match until then.
    ''' </summary>
    Private MatchTol As Single
    ''' <summary>
    ''' Declared without a size. It stays Nothing until it is assigned or ReDimmed, so reading an
    ''' element or its Length before then throws.
    ''' </summary>
    Private QFPLandName() As String
    Private InputFromLocalSearch As Boolean
    Private ListviewSelectedPart As String
    Private txtMsg, txtPreview, txtWarning As String
    Private LandName As String
    Private LeadStyle As Integer
    Private usrNameSuffix As String
    ''' <summary>
    ''' Inside this class the bare name Process binds to this Integer field, not to
    ''' System.Diagnostics.Process. Code here that needs the type must write it fully qualified.
    ''' </summary>
    Private Process As Integer
    ''' <summary>
    ''' Declared with two dimensions but no size. It stays Nothing until a ReDim gives it bounds,
    ''' and indexing it before then throws NullReferenceException.
    ''' </summary>
    Private QFPProc(,) As Double
    Private QFPProcessStart As Integer

    ''' <summary>
    ''' The line continuation makes all eleven names share the one As Color clause. Until assigned,
    ''' each holds Color.Empty, whose alpha is zero, so shapes drawn with it are not visible.
    ''' </summary>
    Private scrBackcolor, scrComponentLine, scrComponentTermA, scrSilk, scrDot, _
            scrGoal, scrAssembly, scrCourtyard, scrLand, scrText, scrGrid As System.Drawing.Color
    ''' <summary>
    ''' This set has separate TermA and TermB colours, while the scr set above has only TermA. Code
    ''' that copies one set into the other must not assume a matching TermB field exists.
    ''' </summary>
    Private grBackcolor, grComponentLine, grComponentTermA, grComponentTermB, _
            grSilk, grDot, grGoal, grAssembly, grCourtyard, grLand, grText, grGrid As System.Drawing.Color
    ''' <summary>
    ''' Each flag starts as False, so every layer it names counts as not on top until it is set.
    ''' </summary>
    Private ComponentIsTop, GoalIsTop, AssemblyIsTop, SilkIsTop, CourtyardIsTop, LandIsTop As Boolean

    ''' <summary>
    ''' All of these Boolean flags start as False. Any behaviour gated on EnableFirstDraw,
    ''' CalculateEnabled, PlotEnabled, EnablePreview or EnableResize stays off until code sets the
    ''' flag to True.
    ''' </summary>
    Private EntryOK, DrawCQFP, DrawPLC As Boolean
    Private EnableFirstDraw, CalculateEnabled, PlotEnabled As Boolean
    Private TrimSide, DrawDimens, DrawPinNumbers As Boolean
    Private DrawSilk, DrawR1, DrawR2 As Boolean
    Private EnablePreview, EnableResize As Boolean
#If QFP_DLL = False Then
    ''' <summary>
    ''' Only compiled while QFP_DLL is False (set by the #Const at the top of this file). If that
    ''' constant is switched to True, every declaration down to #End If disappears, so any code that
    ''' uses them must sit under the same condition or it will not compile.
    ''' </summary>
    Private BodyA, HalfBodyA, BodyB, HalfBodyB, BodyZ, HalfBodyZ, BodyZ3 As Integer
    Private LeadL1, HalfL1, LeadL2, HalfL2 As Integer
    Private OriginBodyW, OriginBodyH, OriginLead1AH, OriginLead1BH, OriginLead1AW, OriginLead1BW As Integer
    Private OriginLeadnAH, OriginLeadnBH, OriginLeadnAW, OriginLeadnBW As Integer
    Private PinCountA, PinCountA2, PinCountB, PinCountB2, PinCount As Integer
    ''' <summary>
    ''' Unlike the neighbouring dimensions, the pitch is a Single, so it keeps its fractional part.
    ''' </summary>
    Private drawPitch As Single
    Private LeadSpanW, LeadSpanH As Integer
    Private TabLeadH, TabLeadW, HalfTabLeadW, HalfTabLeadH As Integer
    Private TermT, TermW, TermZ As Integer
    Private PadY, PadX, PadC1, PadC2 As Integer
    Private TabPadW, TabPadH, HalfTabPadW, HalfTabPadH As Integer
    Private CYVH, CYVW As Integer
    Private SilkR2, SilkR1 As Integer
    Private HalfPadX, HalfPadY, HalfC1, HalfC2, HalfSilkR2, HalfSilkR1, HalfTermW, HalfTermT, TermZ2 As Integer
#End If
    ''' <summary>
    ''' From here on the fields sit outside the #If block and are always declared, whatever QFP_DLL
    ''' is set to.
    ''' </summary>
    Private DrawScale, DrawScaleInit As Single
    Private WindowW, WindowH, OriginW, OriginH As Integer
    Private OriginCYVW, OriginCYVH, OriginPad1AW, OriginPad1AH, OriginPadnAW, OriginPadnAH As Integer
    Private OriginPad1BW, OriginPad1BH, OriginPadnBW, OriginPadnBH, OriginTermT As Integer
    Private OffsetWHome, OffsetHHome, OffsetW, OffsetH As Integer
    Private MaxW, MaxH As Integer
    Private Gr As System.Drawing.Graphics
    Private Pn As System.Drawing.Pen
    Private StartW, StartH As Single
    Private EndWFit, EndWExtend, EndHFit, EndHExtend As Integer
    Private AlignTo, Offset As Integer
    Private TextStr As String
    Private TextFont As System.Drawing.Font

    Private ZENVEREXComponent As String
    Private ZENVEREXProcess As String
    Private Enableload As Boolean
    Private PFileName As String
    ''' <summary>
    ''' A Date field starts at Date.MinValue. A comparison against a real file write time sees it as
    ''' older than any file until it is set.
    ''' </summary>
    Private PFileLastWriteTime As Date
    Private SearchLandName As String
    Private LandNameColumn As Integer
    Private NumberofAttributes As Integer
    ''' <summary>
    ''' Both names share the trailing As String: Attributes is an unsized String array, and
    ''' Attribute is a single String.
    ''' </summary>
    Private Attributes() As String, Attribute As String
    ''' <summary>
    ''' Same pattern as above: Values is an unsized String array, and Value is a single String.
    ''' </summary>
    Private Values() As String, Value As String
    Private strComponent As String
    Private ColumnText() As String
    ''' <summary>
    ''' Both start as False. Each must be reset before it is reused, or it keeps the result left by
    ''' the last time it was set.
    ''' </summary>
    Private Found, FatalError As Boolean
    Private LItem As System.Windows.Forms.ListViewItem
    Private LItems As System.Windows.Forms.ListView.SelectedListViewItemCollection
    Private OldSearchStr, NewSearchStr As String
    Private LastLibIndex As Integer
    Private DatPath, DatFile As String

    Private Zooming As Boolean
    Private MouseMoved As Boolean
    ''' <summary>
    ''' All of these mouse and zoom values are whole pixel counts and start at 0 before any mouse
    ''' event sets them.
    ''' </summary>
    Private MouseX, MouseY, StartZoomX, StartZoomY, SizeX, SizeY As Integer
    ''' <summary>
    ''' This is a Bitmap despite the Gr prefix, unlike Gr above, which is a Graphics.
    ''' </summary>
    Private GrPrint As System.Drawing.Bitmap
    Private PageNumber As Integer

    Private ptrBackcolor, ptrPrimaryForecolor, ptrSecondaryForecolor As System.Drawing.Color

#End Region    'Windows Form Designer generated code 

End Class 'QFP
