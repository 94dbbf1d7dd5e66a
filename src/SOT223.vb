' Declares, without any methods, the state of a Windows Forms window: designer-placed controls
' (labels, toolbar, zoom and pan menu items, print dialogs), two parallel eleven-colour palettes
' plus a three-colour print palette, integer body and land dimensions with their halves, view
' origin, offset and scale values, parsing buffers, search and selection state, mode flags and
' mouse-zoom coordinates. All fields are instance members, so each open form keeps its own copy.
' Every value starts at its type default (0, False, Nothing or the structure default) until
' assigned.
#Region " Imports "

Imports System.ComponentModel
Imports System.Resources
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Imports System.Web.Mail
Imports mshtml

#End Region

#Region " SOT223 class definition "

Partial Public Class SOT223
    Inherits System.Windows.Forms.Form

#Region " Component Designer generated code "
    ''' <summary>
    ''' WithEvents lets methods attach handlers with Handles clauses; assigning a new object to one
    ''' of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' In Windows Forms, PageSetupDialog and PrintPreviewDialog act on the PrintDocument set as
    ''' their Document property, such as PrintDocument1 below.
    ''' </summary>
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents GroupBoxLand As System.Windows.Forms.GroupBox
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBoxSatistics As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms ToolBar reports clicks through one ButtonClick event that carries the
    ''' clicked ToolBarButton, so the buttons below are told apart inside that single handler rather
    ''' than by separate events.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents LabelLeadStyle As System.Windows.Forms.Label

    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBoxleadStyle As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton

    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents PanelSettings1 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents PanelSettings2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents LabelX2 As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelInsideMin As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents LabelInsideGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents LabelOutsideMax As System.Windows.Forms.Label
    Friend WithEvents LabelOutsideMin As System.Windows.Forms.Label
    Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
    Friend WithEvents LabelSideMin As System.Windows.Forms.Label
    Friend WithEvents LabelSideMax As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    ''' <summary>
    ''' The two shape radio buttons exclude each other only while both sit in the same container
    ''' with AutoCheck on.
    ''' </summary>
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelSideGoal As System.Windows.Forms.Label
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds non-control components so they can be disposed together; it stays Nothing until
    ''' something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

#Region " Global declarations "

    Private TitleType As String
    Private TitleView As String
    Private TitleCalc As String
    Private TitleAudit As String
    ''' <summary>
    ''' This tolerance is a Double while most geometry below is Integer, so comparisons against it
    ''' can take fractional values.
    ''' </summary>
    Private MatchTol As Double
    Private InputFromLocalSearch As Boolean

    Private txtMsg As String
    Private txtPreview As String
    Private txtWarning As String
    Private LandName As String               'returns seach entries
    ''' <summary>
    ''' No enum backs these codes, so the type itself does not reject a value such as 0 or 4.
    ''' </summary>
    Private LeadStyle As Integer             '1 = push-thru,2= pin-thru,  3 = SMT
    Private usrNameSuffix As String
    Private Process As Integer               '0 = stand alone, 1= full package,2   = HOLE PUNCH
    ''' <summary>
    ''' Two-dimensional array that stays Nothing until sized with ReDim or assigned; indexing it
    ''' earlier raises NullReferenceException.
    ''' </summary>
    Private SOTProc(,) As Double
    Private SOTProcessStart As Integer

#Region "Viewer colors"

    ''' <summary>
    ''' The screen palette below and the gr palette after it have the same eleven roles in the same
    ''' order, so a role added to one needs its twin in the other.
    ''' </summary>
    Private scrBackcolor As Color
    Private scrComponentLine As Color              'Color of Component lines
    Private scrComponentTerminal As Color          'Color of Component terminal(s)
    Private scrSilk As Color                       'Color of body  lines
    Private scrDot As Color                        'Color of pin 1 dot and/or title block
    Private scrGoal As Color                       'Color of goals
    Private scrAssembly As Color                   'Color of assembly lines
    Private scrCourtyard As Color                  'Color of courtyard lines
    Private scrLand As Color                       'Color of land lines
    Private scrText As Color                    'Color of text, incl pin numbers and  labels
    Private scrGrid As Color                       'Color of grid


    Private grBackcolor As Color
    Private grComponentLine As Color              'Color of Component lines
    Private grComponentTerminal As Color          'Color of Component terminal(s)
    Private grSilk As Color                       'Color of body  lines
    Private grDot As Color                        'Color of pin 1 dot and/or title block
    Private grGoal As Color                       'Color of goals
    Private grAssembly As Color                   'Color of assembly lines
    Private grCourtyard As Color                  'Color of courtyard lines
    Private grLand As Color                       'Color of land lines
    Private grText As Color                     'Color of text, incl pin numbers and  labels
    Private grGrid As Color                       'Color of grid

#End Region

#Region "side toggle settings"

    ''' <summary>
    ''' Until assigned, each of these six flags is False, which under the comment's convention means
    ''' bottom.
    ''' </summary>
    Private ComponentIsTop As Boolean         ' True = top, False = bottom
    Private GoalIsTop As Boolean
    Private AssemblyIsTop As Boolean
    Private SilkIsTop As Boolean
    Private CourtyardIsTop As Boolean
    Private LandIsTop As Boolean

#End Region

#Region "Component(Body data)"

    ''' <summary>
    ''' Each Half field is an Integer kept beside its full value, so the pair must be kept in step
    ''' by whatever assigns them; an odd full value such as 7 has no exact Integer half.
    ''' </summary>
    Private BodyA As Integer
    Private HalfBodyA As Integer
    Private BodyB As Integer
    Private BodyZ As Integer
    Private HalfBodyZ As Integer
    Private BodyZ3 As Integer

    ' Lead half length for SOT223
    Private HalfL As Integer
    Private LeadL As Integer

    ' Drawing origin
    Private OriginBodyW As Integer
    Private OriginBodyH As Integer
    Private OriginLead1H As Integer
    Private OriginLead1W As Integer

#End Region

#Region "Board(Land data) Units are"

    ' Component land data

    Private PinCount2 As Integer           'twice the number of pins
    ''' <summary>
    ''' Pitch is a Single, unlike the Integer land sizes around it, so it can carry a fractional
    ''' spacing.
    ''' </summary>
    Private drawPitch As Single
    Private PinCount As Integer
    Private TermT As Integer
    Private TermW As Integer               'Component
    Private TermW2 As Integer
    Private TermZ As Integer
    Private LeadSpan As Integer

    Private PadY As Integer
    Private PadX As Integer
    Private PadX2 As Integer
    Private PadC As Integer

    Private CYV2 As Integer
    Private CYV1 As Integer
    Private SilkR2 As Integer
    Private SilkR1 As Integer

    ''' <summary>
    ''' These halves follow the same Integer rule as the body halves: they cannot hold the .5 of an
    ''' odd full size.
    ''' </summary>
    Private HalfPadX As Integer
    Private HalfPadX2 As Integer
    Private HalfPadY As Integer
    Private HalfC As Integer              'half land span
    Private HalfSilkR2 As Integer
    Private HalfSilkR1 As Integer
    Private HalfTermW As Integer
    Private HalfTermT As Integer

    Private TermZ2 As Integer

#End Region

#Region " Drawing and View Control"

    ''' <summary>
    ''' Scale is a Single, while origins and offsets are Integer pixel values.
    ''' </summary>
    Private DrawScale As Single
    Private DrawScaleInit As Single
    Private WindowW As Integer
    Private WindowH As Integer
    Private OriginW As Integer
    Private OriginH As Integer
    Private OriginCYVW As Integer
    Private OriginCYVH As Integer
    Private OriginPad1W As Integer
    Private OriginPad1H As Integer
    Private PinNumberH As Integer
    Private OriginTermT As Integer
    Private OffsetWHome As Integer
    Private OffsetHHome As Integer
    Private OffsetW As Integer
    Private OffsetH As Integer
    Private MaxW As Integer
    Private MaxH As Integer

    ''' <summary>
    ''' Graphics, Pen and SolidBrush wrap GDI+ resources and implement IDisposable; disposing the
    ''' old object before assigning a new one keeps those resources from piling up.
    ''' </summary>
    Private Gr As System.Drawing.Graphics
    Private Pn As System.Drawing.Pen
    Private Br As System.Drawing.SolidBrush

    Private StartW As Single              ' Left spacing prior to origin
    Private StartH As Single              ' Top spacing prior to origin
    Private EndWFit As Integer               ' horizontal extent of footprint to best fit
    Private EndWExtend As Integer               ' horizontal extent of footprint to check for part extension beyond fit area
    Private EndHFit As Integer               ' vertical extent of footprint to best fit
    Private EndHExtend As Integer            ' vertical extend of footprint to check for part extension beyond fit area
    Private AlignTo As Integer               'Alignment point
    Private Offset As Integer            'Incremental offset from align point
    Private TextStr As String            'String to write
    ''' <summary>
    ''' Font is IDisposable too, so replacing it calls for the same disposal step.
    ''' </summary>
    Private TextFont As Font                 'Writing font

#End Region

#Region " Parsing and error checking "

    Private ZENVEREXComponent As String
    Private ZENVEREXProcess As String
    Private Enableload As Boolean
    Private PFileName As String
    ''' <summary>
    ''' Starts at DateTime.MinValue, so any real file timestamp compares later than it until the
    ''' first assignment.
    ''' </summary>
    Private PFileLastWriteTime As DateTime
    Private SearchLandName As String
    Private EntryOK As Boolean
    Private LandNameColumn As Integer
    ''' <summary>
    ''' Kept as a separate count, so it can differ from the length of Attributes unless both are set
    ''' together.
    ''' </summary>
    Private NumberofAttributes As Integer
    Private Attributes() As String

    Private Attribute As String
    ''' <summary>
    ''' Values, Attributes and ColumnText are Nothing until assigned; reading Length on them before
    ''' that raises NullReferenceException.
    ''' </summary>
    Private Values() As String
    Private strComponent As String
    Private ColumnText() As String
    Private Value As String

#End Region

#Region " Search "

    Private Found As Boolean
    Private FatalError As Boolean
    ''' <summary>
    ''' A SelectedListViewItemCollection reflects its owning ListView's current selection, so its
    ''' contents change when the user selects other rows.
    ''' </summary>
    Private LItem As System.Windows.Forms.ListViewItem
    Private LItems As System.Windows.Forms.ListView.SelectedListViewItemCollection
    Private ListviewSelectedPart As String
    Private OldSearchStr As String
    Private NewSearchStr As String
    ''' <summary>
    ''' As an Integer it starts at 0, which is also a valid first index, so an unset value cannot be
    ''' told apart from index 0.
    ''' </summary>
    Private LastLibIndex As Integer
    Private DatPath As String
    Private DatFile As String

#End Region

#Region "Viewer modes"

    ''' <summary>
    ''' Starts False, so a paint that checks this flag does nothing until it is set.
    ''' </summary>
    Private EnableFirstDraw As Boolean    'used to stop program going into paint loop
    Private CalculateEnabled As Boolean
    Private PlotEnabled As Boolean
    Private DrawDimens As Boolean
    Private DrawPinNumbers As Boolean
    Private DrawSilk As Boolean
    Private DrawR1 As Boolean             ' draw value R1
    Private DrawR2 As Boolean             ' draw value R2
    Private TrimHeel As Boolean           'Heel trimmming mode
    Private TrimSide As Boolean           'Side trimming mode
    Private EnablePreview As Boolean
    Private EnableResize As Boolean       'Fit control to container

#End Region

#Region " Zooming Variables "

    ''' <summary>
    ''' The zoom fields hold a drag in progress: a start point, the latest mouse point and the width
    ''' and height of the block between them.
    ''' </summary>
    Private Zooming As Boolean
    Private MouseMoved As Boolean
    Private MouseX As Integer
    Private MouseY As Integer
    Private StartZoomX As Integer
    Private StartZoomY As Integer
    Private SizeX As Integer   'width of zoom block
    Private SizeY As Integer

#End Region

#Region " Printing "

    ''' <summary>
    ''' A Bitmap is IDisposable, so one that is replaced or no longer needed should be disposed.
    ''' </summary>
    Private GrPrint As Bitmap            'graphic print 
    ''' <summary>
    ''' Starts at 0 for each form instance.
    ''' </summary>
    Private PageNumber As Integer

#End Region

#Region " Print Preview Colors "

    ''' <summary>
    ''' The print palette has only three roles against the eleven used on screen, so several screen
    ''' roles share one print colour.
    ''' </summary>
    Private ptrBackcolor As Color                 'Color of background
    Private ptrPrimaryForecolor As Color          'Color of primary elements, ie component terminals,  textbox
    Private ptrSecondaryForecolor As Color        'Color of secondary elements, ie component body,  goals

#End Region

#End Region

End Class

#End Region
