Partial Public Class BGA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so the form runs even if no caller
    ''' subscribes.
    ''' </summary>
    Public Event OpenBGAWizard As OpenBGAWizardEventHandler
    ''' <summary>
    ''' The event is declared with a delegate type rather than its own parameter list, so a
    ''' subscriber attached through AddHandler or Handles needs a method whose signature matches
    ''' that delegate.
    ''' </summary>
    Public Event BGAWeb As BGAWebEventHandler
    Public Event BGAParseFail As BGAParseFailEventHandler
    Public Event OpenBGAPref As OpenBGAPrefEventHandler
    Public Event OpenLGAPref As OpenLGAPrefEventHandler

    ''' <summary>
    ''' A class-level Dim is Private, so these fields can be reached only from code inside this
    ''' class, including its other partial parts. Each title prefix ends in a space, a hyphen and a
    ''' space, so any text joined after it reads as a separate part.
    ''' </summary>
    Dim TitleBGAType As String = "Ball Grid Array (BGA) - "
    Dim TitleLGAType As String = "Land Grid Array (LGA) - "
    Dim TitleView As String = "LP Viewer - "
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "
    ''' <summary>
    ''' This is a Single literal; when compared with Double values it widens to a value that is not
    ''' exactly 0.055 in Double.
    ''' </summary>
    Dim MatchTol As Single = 0.055F
    ''' <summary>
    ''' This starts as False, so code that tests it treats input as not coming from this source
    ''' until something sets it.
    ''' </summary>
    Dim InputFromLocalSearch As Boolean = False
    ''' <summary>
    ''' Visual Basic array bounds are the highest index, so this holds 6 by 14 Doubles (indices 0 to
    ''' 5 and 0 to 13), all starting at 0.
    ''' </summary>
    Dim BGAProc(5, 13) As Double
    ''' <summary>
    ''' This Integer is a plain field with no link to BGAProc's bounds in the code here; any code
    ''' that uses it as an index into the second dimension must keep it within 0 to 13.
    ''' </summary>
    Dim BGAProcessStart As Integer = 8
    ''' <summary>
    ''' Color is a structure, so each of these fields holds its own copy. Reassigning one never
    ''' changes another field or the shared Color property it came from.
    ''' </summary>
    Dim scrBackcolor As Color = Color.Black
    Dim scrComponentLine As Color = Color.LightGray
    Dim scrComponentTerminal As Color = Color.DarkGray
    Dim scrSilk As Color = Color.White
    Dim scrDot As Color = Color.Lime
    ''' <summary>
    ''' scrSilk, scrGoal and scrGrid all start as White. They look the same on screen until one of
    ''' them is reassigned.
    ''' </summary>
    Dim scrGoal As Color = Color.White
    Dim scrAssembly As Color = Color.Gold
    Dim scrCourtyard As Color = Color.Magenta
    Dim scrLand As Color = Color.Blue
    Dim scrText As Color = Color.Cyan
    Dim scrGrid As Color = Color.White
    ''' <summary>
    ''' These two start at the same size with opposite signs. Any reset that copies them back
    ''' restores that pair exactly.
    ''' </summary>
    Dim OffsetWHome As Integer = -300
    Dim OffsetHHome As Integer = 300
    ''' <summary>
    ''' Of the five flags below, only this one starts True. Code that reads these flags sees this
    ''' start state until it sets them itself.
    ''' </summary>
    Dim EnableFirstDraw As Boolean = True
    Dim CalculateEnabled As Boolean = False
    Dim PlotEnabled As Boolean = False
    Dim EnableResize As Boolean = False
    Dim Zooming As Boolean = False
    ''' <summary>
    ''' Color.Transparent has an alpha of zero, so anything painted in this colour leaves what is
    ''' underneath visible.
    ''' </summary>
    Dim ptrBackcolor As Color = Color.Transparent
    Dim ptrPrimaryForecolor As Color = Color.Black
    Dim ptrSecondaryForecolor As Color = Color.LightGray

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent runs, so no control
    ''' may be touched before this call.
    ''' </summary>
    Public Sub New()
        ' Calling the base Form constructor first ensures the window's base state exists before
        ' the designer code adds controls.
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When disposing is False the call comes from the finalizer, so the managed components
    ''' container is left alone and only the base cleanup runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The components container is Nothing when no component was placed in it, so it is
            ' checked before use.
            If Not (components Is Nothing) Then
                ' Disposing the container disposes each component it holds, so none of them has to
                ' be disposed one by one here.
                components.Dispose()
            End If
        End If
        ' This runs whether disposing is True or False, so the Form base class always releases its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Assigning a WithEvents field detaches its Handles handlers from the old object and attaches
    ''' them to the new one.
    ''' </summary>
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly, not only from this
    ''' class. Code outside the class can therefore read or change a control's state directly.
    ''' </summary>
    Friend WithEvents LabelBGABall As System.Windows.Forms.Label
    Friend WithEvents LabelBGAPitch As System.Windows.Forms.Label
    Friend WithEvents LabelBallperCent As System.Windows.Forms.Label
    ''' <summary>
    ''' These txt-prefixed fields are Labels, not TextBoxes. The user cannot type into them, and
    ''' their Text changes only through code.
    ''' </summary>
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBoxCYExcess, TextBoxHmax, TextBoxBref and TextBoxAref are editable text boxes, so
    ''' whatever the user types arrives as a String. Any code that reads them as numbers has to deal
    ''' with blank or badly formed entries.
    ''' </summary>
    Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltCYExcess As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents LabelA As System.Windows.Forms.Label
    ''' <summary>
    ''' ContextMenu and MenuItem are classic Windows Forms menu types. Handlers for the items below
    ''' attach to MenuItem.Click events.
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
    ''' RadioButtons that share a parent container are mutually exclusive, so of the ones grouped
    ''' together only one can be checked at a time.
    ''' </summary>
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOn As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the radio buttons, each CheckBox keeps its own Checked state, so any mix of these can
    ''' be on at once.
    ''' </summary>
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelRows As System.Windows.Forms.Label
    Friend WithEvents LabelColumns As System.Windows.Forms.Label
    Friend WithEvents TextBoxBref As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAref As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSettings As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This field is Private and not WithEvents because no handler attaches to it. It holds only
    ''' the container that Dispose releases.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ButtonCloseSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonMsgboxSize As System.Windows.Forms.Button
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonlibList As System.Windows.Forms.Button
    Friend WithEvents CheckBoxFid As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' GroupBox1 keeps a default-style name, so only the designer code shows what it contains.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxVeiwer As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each ImageList holds its own collection of images. A control that shows one of its images
    ''' picks it by index or key.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelAdd As System.Windows.Forms.Label
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents LabelC2 As System.Windows.Forms.Label
    Friend WithEvents LabelFromRowColumn As System.Windows.Forms.Label
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents LabelPadX As System.Windows.Forms.Label
    Friend WithEvents LabelPin As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents LabelRange As System.Windows.Forms.Label
    Friend WithEvents LabelRemove As System.Windows.Forms.Label
    Friend WithEvents LabelToRowColumn As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' OpenFileDialog returns a path only after ShowDialog reports OK. Code that reads its FileName
    ''' should check that result first.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PanelComponent1 As System.Windows.Forms.Panel
    Friend WithEvents PanelToRowColumn As System.Windows.Forms.Panel
    Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxWarn As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These four radio buttons switch between adding and removing a single pin or a range. When
    ''' they share a container, exactly one of them is selected at any time.
    ''' </summary>
    Friend WithEvents RadioButtonAddPin As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAddRange As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonRemovePin As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonRemoveRange As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Three TabPage fields are declared for this TabControl. Each page appears only after being
    ''' added to the control's TabPages collection.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageComp As System.Windows.Forms.TabPage
    Friend WithEvents TabPageLand As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWarnHeader As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ToolBarButton is a component used inside a ToolBar, not a standalone control. It shows only
    ''' once it has been added to a toolbar's Buttons collection.
    ''' </summary>
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton
#End Region

End Class
