Option Explicit On 

Partial Class QFN
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(QFN))
        Me.LabelLandName = New System.Windows.Forms.Label()
        Me.LabelGmin = New System.Windows.Forms.Label()
        Me.txtGmin = New System.Windows.Forms.Label()
        Me.txtY2 = New System.Windows.Forms.Label()
        Me.txtX2 = New System.Windows.Forms.Label()
        Me.LabelY2 = New System.Windows.Forms.Label()
        Me.LabelX2 = New System.Windows.Forms.Label()
        Me.txtC2 = New System.Windows.Forms.Label()
        Me.txtZ2max = New System.Windows.Forms.Label()
        Me.LabelZ2max = New System.Windows.Forms.Label()
        Me.LabelC2 = New System.Windows.Forms.Label()
        Me.LabelGYmin = New System.Windows.Forms.Label()
        Me.LabelGXmin = New System.Windows.Forms.Label()
        Me.txtGYmin = New System.Windows.Forms.Label()
        Me.txtGXmin = New System.Windows.Forms.Label()
        Me.txtG2min = New System.Windows.Forms.Label()
        Me.LabelG2min = New System.Windows.Forms.Label()
        Me.LabelE = New System.Windows.Forms.Label()
        Me.txtE = New System.Windows.Forms.Label()
        Me.txtR2 = New System.Windows.Forms.Label()
        Me.txtR1 = New System.Windows.Forms.Label()
        Me.txtV2 = New System.Windows.Forms.Label()
        Me.txtV1 = New System.Windows.Forms.Label()
        Me.txtC1 = New System.Windows.Forms.Label()
        Me.txtY1 = New System.Windows.Forms.Label()
        Me.txtX1 = New System.Windows.Forms.Label()
        Me.txtZ1max = New System.Windows.Forms.Label()
        Me.txtG1min = New System.Windows.Forms.Label()
        Me.ButtonCalculate = New System.Windows.Forms.Button()
        Me.LabelZ1max = New System.Windows.Forms.Label()
        Me.LabelG1min = New System.Windows.Forms.Label()
        Me.LabelR2 = New System.Windows.Forms.Label()
        Me.LabelR1 = New System.Windows.Forms.Label()
        Me.LabelV2 = New System.Windows.Forms.Label()
        Me.LabelV1 = New System.Windows.Forms.Label()
        Me.LabelC1 = New System.Windows.Forms.Label()
        Me.LabelY1 = New System.Windows.Forms.Label()
        Me.LabelX1 = New System.Windows.Forms.Label()
        Me.GroupBoxComponent = New System.Windows.Forms.GroupBox()
        Me.CheckBoxTab = New System.Windows.Forms.CheckBox()
        Me.ButtonDemo = New System.Windows.Forms.Button()
        Me.ButtonSearch = New System.Windows.Forms.Button()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.PanelComponent1 = New System.Windows.Forms.Panel()
        Me.PanelCompPullback = New System.Windows.Forms.Panel()
        Me.TextBoxAmax = New System.Windows.Forms.TextBox()
        Me.TextBoxAmin = New System.Windows.Forms.TextBox()
        Me.LabelA = New System.Windows.Forms.Label()
        Me.txtS2max = New System.Windows.Forms.Label()
        Me.LabelMin = New System.Windows.Forms.Label()
        Me.LabelW1 = New System.Windows.Forms.Label()
        Me.txtS2min = New System.Windows.Forms.Label()
        Me.txtS1max = New System.Windows.Forms.Label()
        Me.txtS1min = New System.Windows.Forms.Label()
        Me.txtHmin = New System.Windows.Forms.Label()
        Me.LabelS2 = New System.Windows.Forms.Label()
        Me.LabelS1 = New System.Windows.Forms.Label()
        Me.TextBoxW1max = New System.Windows.Forms.TextBox()
        Me.TextBoxW1min = New System.Windows.Forms.TextBox()
        Me.TextBoxBmax = New System.Windows.Forms.TextBox()
        Me.TextBoxT2max = New System.Windows.Forms.TextBox()
        Me.LabelT2 = New System.Windows.Forms.Label()
        Me.TextBoxBmin = New System.Windows.Forms.TextBox()
        Me.TextBoxT2min = New System.Windows.Forms.TextBox()
        Me.LabelB = New System.Windows.Forms.Label()
        Me.LabelH = New System.Windows.Forms.Label()
        Me.TextBoxHmax = New System.Windows.Forms.TextBox()
        Me.LabelW2 = New System.Windows.Forms.Label()
        Me.TextBoxW2max = New System.Windows.Forms.TextBox()
        Me.TextBoxT1min = New System.Windows.Forms.TextBox()
        Me.TextBoxW2min = New System.Windows.Forms.TextBox()
        Me.TextBoxT1max = New System.Windows.Forms.TextBox()
        Me.LabelT1 = New System.Windows.Forms.Label()
        Me.LabelMax = New System.Windows.Forms.Label()
        Me.LabelPullback = New System.Windows.Forms.Label()
        Me.TextBoxPullback = New System.Windows.Forms.TextBox()
        Me.LabelUnits = New System.Windows.Forms.Label()
        Me.PanelComponent2 = New System.Windows.Forms.Panel()
        Me.CheckBoxPullback = New System.Windows.Forms.CheckBox()
        Me.RadioButtonPin1Top = New System.Windows.Forms.RadioButton()
        Me.LabelPin1 = New System.Windows.Forms.Label()
        Me.TextBoxPitch = New System.Windows.Forms.TextBox()
        Me.LabelPinsTotal = New System.Windows.Forms.Label()
        Me.TextBoxPinsB = New System.Windows.Forms.TextBox()
        Me.LabelPins = New System.Windows.Forms.Label()
        Me.TextBoxPinsA = New System.Windows.Forms.TextBox()
        Me.LabelExcludeTab = New System.Windows.Forms.Label()
        Me.LabelPitch = New System.Windows.Forms.Label()
        Me.RadioButtonPin1Side = New System.Windows.Forms.RadioButton()
        Me.txtPinsTotal = New System.Windows.Forms.Label()
        Me.TextBoxPinsTotal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelCalcValue = New System.Windows.Forms.Label()
        Me.PictureBoxViewer = New System.Windows.Forms.PictureBox()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItemHome = New System.Windows.Forms.MenuItem()
        Me.MenuItemZoomIn = New System.Windows.Forms.MenuItem()
        Me.MenuItemZoomOut = New System.Windows.Forms.MenuItem()
        Me.MenuItemPanUp = New System.Windows.Forms.MenuItem()
        Me.MenuItemPanDown = New System.Windows.Forms.MenuItem()
        Me.MenuItemPanLeft = New System.Windows.Forms.MenuItem()
        Me.MenuItemPanRight = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.GroupBoxVeiwer = New System.Windows.Forms.GroupBox()
        Me.PanelMsgbox = New System.Windows.Forms.Panel()
        Me.TextBoxWarnHeader = New System.Windows.Forms.TextBox()
        Me.ButtonMsgboxSize = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxMessage = New System.Windows.Forms.TextBox()
        Me.PanelViewControl = New System.Windows.Forms.Panel()
        Me.CheckBoxDimensOn = New System.Windows.Forms.CheckBox()
        Me.RadioButtonLandTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCYTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSilkTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAsyTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGoalsTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCompTop = New System.Windows.Forms.RadioButton()
        Me.CheckBoxCompOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCYOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSilkOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAsyOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGoalsOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLandOn = New System.Windows.Forms.CheckBox()
        Me.LabelGrid = New System.Windows.Forms.Label()
        Me.txtGrid = New System.Windows.Forms.Label()
        Me.CheckBoxGridOn = New System.Windows.Forms.CheckBox()
        Me.PictureBoxWarn = New System.Windows.Forms.PictureBox()
        Me.LabelTop = New System.Windows.Forms.Label()
        Me.LabelOn = New System.Windows.Forms.Label()
        Me.CheckBoxPinNoOn = New System.Windows.Forms.CheckBox()
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox()
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSettings = New System.Windows.Forms.CheckBox()
        Me.PanelSettings = New System.Windows.Forms.Panel()
        Me.LabelSpaceMin = New System.Windows.Forms.Label()
        Me.LabelPadShape = New System.Windows.Forms.Label()
        Me.LabelTol = New System.Windows.Forms.Label()
        Me.LabelMinGx = New System.Windows.Forms.Label()
        Me.LabelMinGy = New System.Windows.Forms.Label()
        Me.TextBoxFabTol = New System.Windows.Forms.TextBox()
        Me.TextBoxZGRnd = New System.Windows.Forms.TextBox()
        Me.TextBoxAsyTol = New System.Windows.Forms.TextBox()
        Me.LabelRoundoff = New System.Windows.Forms.Label()
        Me.TextBoxXRnd = New System.Windows.Forms.TextBox()
        Me.LabelXRnd = New System.Windows.Forms.Label()
        Me.LabelZG = New System.Windows.Forms.Label()
        Me.TextBoxMinGy = New System.Windows.Forms.TextBox()
        Me.TextBoxMinGx = New System.Windows.Forms.TextBox()
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton()
        Me.TextBoxMinG = New System.Windows.Forms.TextBox()
        Me.LabelMinG = New System.Windows.Forms.Label()
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton()
        Me.LabelFabTol = New System.Windows.Forms.Label()
        Me.LabelDfltAsyTol = New System.Windows.Forms.Label()
        Me.GroupBoxEnvironment = New System.Windows.Forms.GroupBox()
        Me.LabelEnvironment = New System.Windows.Forms.Label()
        Me.ComboBoxEnvironment = New System.Windows.Forms.ComboBox()
        Me.PanelEnvironment = New System.Windows.Forms.Panel()
        Me.PanelEnvironToeHeel = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxHeelGoal = New System.Windows.Forms.TextBox()
        Me.TextBoxToeGoal = New System.Windows.Forms.TextBox()
        Me.LabelGoal = New System.Windows.Forms.Label()
        Me.TextBoxCYExcess = New System.Windows.Forms.TextBox()
        Me.LabelDfltCYExcess = New System.Windows.Forms.Label()
        Me.LabelSide = New System.Windows.Forms.Label()
        Me.TextBoxSideGoal = New System.Windows.Forms.TextBox()
        Me.LabelHeel = New System.Windows.Forms.Label()
        Me.LabelToe = New System.Windows.Forms.Label()
        Me.txtSideMin = New System.Windows.Forms.Label()
        Me.txtSideMax = New System.Windows.Forms.Label()
        Me.txtHeelMax = New System.Windows.Forms.Label()
        Me.txtHeelMin = New System.Windows.Forms.Label()
        Me.txtToeMin = New System.Windows.Forms.Label()
        Me.txtToeMax = New System.Windows.Forms.Label()
        Me.GroupBoxSearch = New System.Windows.Forms.GroupBox()
        Me.ButtonCloseSearch = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ButtonlibList = New System.Windows.Forms.Button()
        Me.LabelLibrary = New System.Windows.Forms.Label()
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageComp = New System.Windows.Forms.TabPage()
        Me.PictureBoxPreview = New System.Windows.Forms.PictureBox()
        Me.TabPageSettings = New System.Windows.Forms.TabPage()
        Me.TabPageLand = New System.Windows.Forms.TabPage()
        Me.TextBoxlandName = New System.Windows.Forms.TextBox()
        Me.GroupBoxJoint = New System.Windows.Forms.GroupBox()
        Me.PanelSolderJointToeHeel1 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelSolderJointPeriphery = New System.Windows.Forms.Panel()
        Me.LabelOuterGoal = New System.Windows.Forms.Label()
        Me.LabelOuterMin = New System.Windows.Forms.Label()
        Me.LabelouterMax = New System.Windows.Forms.Label()
        Me.LabelToeGoal = New System.Windows.Forms.Label()
        Me.LabelToeMin = New System.Windows.Forms.Label()
        Me.LabelHeelMax = New System.Windows.Forms.Label()
        Me.LabelToeMax = New System.Windows.Forms.Label()
        Me.LabelHeelGoal = New System.Windows.Forms.Label()
        Me.LabelHeelMin = New System.Windows.Forms.Label()
        Me.LabelSideMax = New System.Windows.Forms.Label()
        Me.LabelSideMin = New System.Windows.Forms.Label()
        Me.LabelSideGoal = New System.Windows.Forms.Label()
        Me.txtHeelGoal = New System.Windows.Forms.Label()
        Me.txtToeGoal = New System.Windows.Forms.Label()
        Me.txtSideGoal = New System.Windows.Forms.Label()
        Me.GroupBoxLandPattern = New System.Windows.Forms.GroupBox()
        Me.GroupBoxSatistics = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButtonPrint = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarSeparator1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonWizard = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonWeb = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarSeparator2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonPref = New System.Windows.Forms.ToolBarButton()
        Me.GroupBoxComponent.SuspendLayout()
        Me.PanelComponent1.SuspendLayout()
        Me.PanelCompPullback.SuspendLayout()
        Me.PanelComponent2.SuspendLayout()
        Me.GroupBoxVeiwer.SuspendLayout()
        Me.PanelMsgbox.SuspendLayout()
        Me.PanelViewControl.SuspendLayout()
        Me.GroupBoxSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.GroupBoxEnvironment.SuspendLayout()
        Me.PanelEnvironment.SuspendLayout()
        Me.PanelEnvironToeHeel.SuspendLayout()
        Me.GroupBoxSearch.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageComp.SuspendLayout()
        Me.TabPageSettings.SuspendLayout()
        Me.TabPageLand.SuspendLayout()
        Me.GroupBoxJoint.SuspendLayout()
        Me.PanelSolderJointToeHeel1.SuspendLayout()
        Me.PanelSolderJointPeriphery.SuspendLayout()
        Me.GroupBoxLandPattern.SuspendLayout()
        Me.GroupBoxSatistics.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelLandName
        '
        Me.LabelLandName.Location = New System.Drawing.Point(8, 8)
        Me.LabelLandName.Name = "LabelLandName"
        Me.LabelLandName.Size = New System.Drawing.Size(240, 16)
        Me.LabelLandName.TabIndex = 469
        Me.LabelLandName.Text = "Name:"
        Me.LabelLandName.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LabelGmin
        '
        Me.LabelGmin.Location = New System.Drawing.Point(80, 80)
        Me.LabelGmin.Name = "LabelGmin"
        Me.LabelGmin.Size = New System.Drawing.Size(40, 16)
        Me.LabelGmin.TabIndex = 451
        Me.LabelGmin.Text = "Gmin"
        Me.LabelGmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGmin
        '
        Me.txtGmin.BackColor = System.Drawing.SystemColors.Info
        Me.txtGmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGmin.Location = New System.Drawing.Point(128, 80)
        Me.txtGmin.Name = "txtGmin"
        Me.txtGmin.Size = New System.Drawing.Size(48, 16)
        Me.txtGmin.TabIndex = 401
        Me.txtGmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtY2
        '
        Me.txtY2.BackColor = System.Drawing.SystemColors.Info
        Me.txtY2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtY2.Location = New System.Drawing.Point(128, 112)
        Me.txtY2.Name = "txtY2"
        Me.txtY2.Size = New System.Drawing.Size(48, 16)
        Me.txtY2.TabIndex = 411
        Me.txtY2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtX2
        '
        Me.txtX2.BackColor = System.Drawing.SystemColors.Info
        Me.txtX2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtX2.Location = New System.Drawing.Point(128, 96)
        Me.txtX2.Name = "txtX2"
        Me.txtX2.Size = New System.Drawing.Size(48, 16)
        Me.txtX2.TabIndex = 408
        Me.txtX2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelY2
        '
        Me.LabelY2.Location = New System.Drawing.Point(8, 112)
        Me.LabelY2.Name = "LabelY2"
        Me.LabelY2.Size = New System.Drawing.Size(88, 16)
        Me.LabelY2.TabIndex = 461
        Me.LabelY2.Text = "Tab Pad Y2"
        Me.LabelY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelX2
        '
        Me.LabelX2.Location = New System.Drawing.Point(8, 96)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(88, 16)
        Me.LabelX2.TabIndex = 459
        Me.LabelX2.Text = "Tab Pad X2"
        Me.LabelX2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtC2
        '
        Me.txtC2.BackColor = System.Drawing.SystemColors.Info
        Me.txtC2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtC2.Location = New System.Drawing.Point(128, 80)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(48, 16)
        Me.txtC2.TabIndex = 413
        Me.txtC2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtZ2max
        '
        Me.txtZ2max.BackColor = System.Drawing.SystemColors.Info
        Me.txtZ2max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZ2max.Location = New System.Drawing.Point(128, 64)
        Me.txtZ2max.Name = "txtZ2max"
        Me.txtZ2max.Size = New System.Drawing.Size(48, 16)
        Me.txtZ2max.TabIndex = 407
        Me.txtZ2max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelZ2max
        '
        Me.LabelZ2max.Location = New System.Drawing.Point(80, 64)
        Me.LabelZ2max.Name = "LabelZ2max"
        Me.LabelZ2max.Size = New System.Drawing.Size(40, 16)
        Me.LabelZ2max.TabIndex = 457
        Me.LabelZ2max.Text = "Z2max"
        Me.LabelZ2max.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelC2
        '
        Me.LabelC2.Location = New System.Drawing.Point(8, 80)
        Me.LabelC2.Name = "LabelC2"
        Me.LabelC2.Size = New System.Drawing.Size(88, 16)
        Me.LabelC2.TabIndex = 463
        Me.LabelC2.Text = "Pad Space C2"
        Me.LabelC2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelGYmin
        '
        Me.LabelGYmin.Location = New System.Drawing.Point(80, 112)
        Me.LabelGYmin.Name = "LabelGYmin"
        Me.LabelGYmin.Size = New System.Drawing.Size(40, 16)
        Me.LabelGYmin.TabIndex = 453
        Me.LabelGYmin.Text = "GYmin"
        Me.LabelGYmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelGXmin
        '
        Me.LabelGXmin.Location = New System.Drawing.Point(80, 96)
        Me.LabelGXmin.Name = "LabelGXmin"
        Me.LabelGXmin.Size = New System.Drawing.Size(40, 16)
        Me.LabelGXmin.TabIndex = 452
        Me.LabelGXmin.Text = "GXmin"
        Me.LabelGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGYmin
        '
        Me.txtGYmin.BackColor = System.Drawing.SystemColors.Info
        Me.txtGYmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGYmin.Location = New System.Drawing.Point(128, 112)
        Me.txtGYmin.Name = "txtGYmin"
        Me.txtGYmin.Size = New System.Drawing.Size(48, 16)
        Me.txtGYmin.TabIndex = 403
        Me.txtGYmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtGXmin
        '
        Me.txtGXmin.BackColor = System.Drawing.SystemColors.Info
        Me.txtGXmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGXmin.Location = New System.Drawing.Point(128, 96)
        Me.txtGXmin.Name = "txtGXmin"
        Me.txtGXmin.Size = New System.Drawing.Size(48, 16)
        Me.txtGXmin.TabIndex = 402
        Me.txtGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtG2min
        '
        Me.txtG2min.BackColor = System.Drawing.SystemColors.Info
        Me.txtG2min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtG2min.Location = New System.Drawing.Point(128, 48)
        Me.txtG2min.Name = "txtG2min"
        Me.txtG2min.Size = New System.Drawing.Size(48, 16)
        Me.txtG2min.TabIndex = 405
        Me.txtG2min.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelG2min
        '
        Me.LabelG2min.Location = New System.Drawing.Point(80, 48)
        Me.LabelG2min.Name = "LabelG2min"
        Me.LabelG2min.Size = New System.Drawing.Size(40, 16)
        Me.LabelG2min.TabIndex = 455
        Me.LabelG2min.Text = "G2min"
        Me.LabelG2min.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelE
        '
        Me.LabelE.Location = New System.Drawing.Point(8, 16)
        Me.LabelE.Name = "LabelE"
        Me.LabelE.Size = New System.Drawing.Size(88, 16)
        Me.LabelE.TabIndex = 468
        Me.LabelE.Text = "Pitch E"
        Me.LabelE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtE
        '
        Me.txtE.BackColor = System.Drawing.SystemColors.Info
        Me.txtE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtE.Location = New System.Drawing.Point(128, 16)
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(48, 16)
        Me.txtE.TabIndex = 418
        Me.txtE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR2
        '
        Me.txtR2.BackColor = System.Drawing.SystemColors.Info
        Me.txtR2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR2.Location = New System.Drawing.Point(128, 176)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(48, 16)
        Me.txtR2.TabIndex = 417
        Me.txtR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR1
        '
        Me.txtR1.BackColor = System.Drawing.SystemColors.Info
        Me.txtR1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR1.Location = New System.Drawing.Point(128, 160)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(48, 16)
        Me.txtR1.TabIndex = 416
        Me.txtR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV2
        '
        Me.txtV2.BackColor = System.Drawing.SystemColors.Info
        Me.txtV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV2.Location = New System.Drawing.Point(128, 144)
        Me.txtV2.Name = "txtV2"
        Me.txtV2.Size = New System.Drawing.Size(48, 16)
        Me.txtV2.TabIndex = 415
        Me.txtV2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV1
        '
        Me.txtV1.BackColor = System.Drawing.SystemColors.Info
        Me.txtV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV1.Location = New System.Drawing.Point(128, 128)
        Me.txtV1.Name = "txtV1"
        Me.txtV1.Size = New System.Drawing.Size(48, 16)
        Me.txtV1.TabIndex = 414
        Me.txtV1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtC1
        '
        Me.txtC1.BackColor = System.Drawing.SystemColors.Info
        Me.txtC1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtC1.Location = New System.Drawing.Point(128, 64)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(48, 16)
        Me.txtC1.TabIndex = 412
        Me.txtC1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtY1
        '
        Me.txtY1.BackColor = System.Drawing.SystemColors.Info
        Me.txtY1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtY1.Location = New System.Drawing.Point(128, 48)
        Me.txtY1.Name = "txtY1"
        Me.txtY1.Size = New System.Drawing.Size(48, 16)
        Me.txtY1.TabIndex = 410
        Me.txtY1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtX1
        '
        Me.txtX1.BackColor = System.Drawing.SystemColors.Info
        Me.txtX1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtX1.Location = New System.Drawing.Point(128, 32)
        Me.txtX1.Name = "txtX1"
        Me.txtX1.Size = New System.Drawing.Size(48, 16)
        Me.txtX1.TabIndex = 408
        Me.txtX1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtZ1max
        '
        Me.txtZ1max.BackColor = System.Drawing.SystemColors.Info
        Me.txtZ1max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZ1max.Location = New System.Drawing.Point(128, 32)
        Me.txtZ1max.Name = "txtZ1max"
        Me.txtZ1max.Size = New System.Drawing.Size(48, 16)
        Me.txtZ1max.TabIndex = 406
        Me.txtZ1max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtG1min
        '
        Me.txtG1min.BackColor = System.Drawing.SystemColors.Info
        Me.txtG1min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtG1min.Location = New System.Drawing.Point(128, 16)
        Me.txtG1min.Name = "txtG1min"
        Me.txtG1min.Size = New System.Drawing.Size(48, 16)
        Me.txtG1min.TabIndex = 404
        Me.txtG1min.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonCalculate
        '
        Me.ButtonCalculate.Enabled = False
        Me.ButtonCalculate.Location = New System.Drawing.Point(8, 360)
        Me.ButtonCalculate.Name = "ButtonCalculate"
        Me.ButtonCalculate.Size = New System.Drawing.Size(248, 24)
        Me.ButtonCalculate.TabIndex = 421
        Me.ButtonCalculate.Text = "Recalculate"
        '
        'LabelZ1max
        '
        Me.LabelZ1max.Location = New System.Drawing.Point(80, 32)
        Me.LabelZ1max.Name = "LabelZ1max"
        Me.LabelZ1max.Size = New System.Drawing.Size(40, 16)
        Me.LabelZ1max.TabIndex = 456
        Me.LabelZ1max.Text = "Z1max"
        Me.LabelZ1max.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelG1min
        '
        Me.LabelG1min.Location = New System.Drawing.Point(80, 16)
        Me.LabelG1min.Name = "LabelG1min"
        Me.LabelG1min.Size = New System.Drawing.Size(40, 16)
        Me.LabelG1min.TabIndex = 454
        Me.LabelG1min.Text = "G1min"
        Me.LabelG1min.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR2
        '
        Me.LabelR2.Location = New System.Drawing.Point(16, 176)
        Me.LabelR2.Name = "LabelR2"
        Me.LabelR2.Size = New System.Drawing.Size(80, 16)
        Me.LabelR2.TabIndex = 467
        Me.LabelR2.Text = "Silkscreen R2"
        Me.LabelR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR1
        '
        Me.LabelR1.Location = New System.Drawing.Point(8, 160)
        Me.LabelR1.Name = "LabelR1"
        Me.LabelR1.Size = New System.Drawing.Size(88, 16)
        Me.LabelR1.TabIndex = 466
        Me.LabelR1.Text = "Silkscreen R1"
        Me.LabelR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV2
        '
        Me.LabelV2.Location = New System.Drawing.Point(8, 144)
        Me.LabelV2.Name = "LabelV2"
        Me.LabelV2.Size = New System.Drawing.Size(88, 16)
        Me.LabelV2.TabIndex = 465
        Me.LabelV2.Text = "Courtyard V2"
        Me.LabelV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV1
        '
        Me.LabelV1.Location = New System.Drawing.Point(8, 128)
        Me.LabelV1.Name = "LabelV1"
        Me.LabelV1.Size = New System.Drawing.Size(88, 16)
        Me.LabelV1.TabIndex = 464
        Me.LabelV1.Text = "Courtyard V1"
        Me.LabelV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelC1
        '
        Me.LabelC1.Location = New System.Drawing.Point(8, 64)
        Me.LabelC1.Name = "LabelC1"
        Me.LabelC1.Size = New System.Drawing.Size(88, 16)
        Me.LabelC1.TabIndex = 462
        Me.LabelC1.Text = "Pad Space C1"
        Me.LabelC1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelY1
        '
        Me.LabelY1.Location = New System.Drawing.Point(8, 48)
        Me.LabelY1.Name = "LabelY1"
        Me.LabelY1.Size = New System.Drawing.Size(88, 16)
        Me.LabelY1.TabIndex = 460
        Me.LabelY1.Text = "Pad Y1"
        Me.LabelY1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(8, 32)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(88, 16)
        Me.LabelX1.TabIndex = 458
        Me.LabelX1.Text = "Pad X1"
        Me.LabelX1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxComponent
        '
        Me.GroupBoxComponent.Controls.Add(Me.CheckBoxTab)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonDemo)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonSearch)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonReset)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonOK)
        Me.GroupBoxComponent.Controls.Add(Me.PanelComponent1)
        Me.GroupBoxComponent.Controls.Add(Me.PanelComponent2)
        Me.GroupBoxComponent.Controls.Add(Me.LabelCalcValue)
        Me.GroupBoxComponent.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxComponent.Name = "GroupBoxComponent"
        Me.GroupBoxComponent.Size = New System.Drawing.Size(248, 312)
        Me.GroupBoxComponent.TabIndex = 0
        Me.GroupBoxComponent.TabStop = False
        Me.GroupBoxComponent.Text = "Component Data"
        '
        'CheckBoxTab
        '
        Me.CheckBoxTab.Checked = True
        Me.CheckBoxTab.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxTab.Location = New System.Drawing.Point(168, 216)
        Me.CheckBoxTab.Name = "CheckBoxTab"
        Me.CheckBoxTab.Size = New System.Drawing.Size(72, 32)
        Me.CheckBoxTab.TabIndex = 21
        Me.CheckBoxTab.TabStop = False
        Me.CheckBoxTab.Text = "Thermal Tab"
        '
        'ButtonDemo
        '
        Me.ButtonDemo.Location = New System.Drawing.Point(176, 104)
        Me.ButtonDemo.Name = "ButtonDemo"
        Me.ButtonDemo.Size = New System.Drawing.Size(64, 24)
        Me.ButtonDemo.TabIndex = 28
        Me.ButtonDemo.TabStop = False
        Me.ButtonDemo.Text = "Demo"
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(176, 152)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(64, 24)
        Me.ButtonSearch.TabIndex = 30
        Me.ButtonSearch.TabStop = False
        Me.ButtonSearch.Text = "Search"
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(176, 128)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(64, 24)
        Me.ButtonReset.TabIndex = 29
        Me.ButtonReset.TabStop = False
        Me.ButtonReset.Text = "Reset"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(176, 256)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 31
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        '
        'PanelComponent1
        '
        Me.PanelComponent1.Controls.Add(Me.PanelCompPullback)
        Me.PanelComponent1.Controls.Add(Me.LabelPullback)
        Me.PanelComponent1.Controls.Add(Me.TextBoxPullback)
        Me.PanelComponent1.Controls.Add(Me.LabelUnits)
        Me.PanelComponent1.Location = New System.Drawing.Point(8, 104)
        Me.PanelComponent1.Name = "PanelComponent1"
        Me.PanelComponent1.Size = New System.Drawing.Size(152, 192)
        Me.PanelComponent1.TabIndex = 8
        '
        'PanelCompPullback
        '
        Me.PanelCompPullback.Controls.Add(Me.TextBoxAmax)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxAmin)
        Me.PanelCompPullback.Controls.Add(Me.LabelA)
        Me.PanelCompPullback.Controls.Add(Me.txtS2max)
        Me.PanelCompPullback.Controls.Add(Me.LabelMin)
        Me.PanelCompPullback.Controls.Add(Me.LabelW1)
        Me.PanelCompPullback.Controls.Add(Me.txtS2min)
        Me.PanelCompPullback.Controls.Add(Me.txtS1max)
        Me.PanelCompPullback.Controls.Add(Me.txtS1min)
        Me.PanelCompPullback.Controls.Add(Me.txtHmin)
        Me.PanelCompPullback.Controls.Add(Me.LabelS2)
        Me.PanelCompPullback.Controls.Add(Me.LabelS1)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxW1max)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxW1min)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxBmax)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxT2max)
        Me.PanelCompPullback.Controls.Add(Me.LabelT2)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxBmin)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxT2min)
        Me.PanelCompPullback.Controls.Add(Me.LabelB)
        Me.PanelCompPullback.Controls.Add(Me.LabelH)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxHmax)
        Me.PanelCompPullback.Controls.Add(Me.LabelW2)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxW2max)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxT1min)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxW2min)
        Me.PanelCompPullback.Controls.Add(Me.TextBoxT1max)
        Me.PanelCompPullback.Controls.Add(Me.LabelT1)
        Me.PanelCompPullback.Controls.Add(Me.LabelMax)
        Me.PanelCompPullback.Location = New System.Drawing.Point(0, 0)
        Me.PanelCompPullback.Name = "PanelCompPullback"
        Me.PanelCompPullback.Size = New System.Drawing.Size(144, 160)
        Me.PanelCompPullback.TabIndex = 634
        '
        'TextBoxAmax
        '
        Me.TextBoxAmax.AutoSize = False
        Me.TextBoxAmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAmax.Location = New System.Drawing.Point(96, 16)
        Me.TextBoxAmax.Name = "TextBoxAmax"
        Me.TextBoxAmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxAmax.TabIndex = 10
        Me.TextBoxAmax.Text = ""
        Me.TextBoxAmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxAmax.WordWrap = False
        '
        'TextBoxAmin
        '
        Me.TextBoxAmin.AutoSize = False
        Me.TextBoxAmin.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAmin.Location = New System.Drawing.Point(40, 16)
        Me.TextBoxAmin.Name = "TextBoxAmin"
        Me.TextBoxAmin.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxAmin.TabIndex = 9
        Me.TextBoxAmin.Text = ""
        Me.TextBoxAmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelA
        '
        Me.LabelA.Location = New System.Drawing.Point(0, 16)
        Me.LabelA.Name = "LabelA"
        Me.LabelA.Size = New System.Drawing.Size(32, 16)
        Me.LabelA.TabIndex = 58
        Me.LabelA.Text = "A"
        Me.LabelA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtS2max
        '
        Me.txtS2max.BackColor = System.Drawing.SystemColors.Info
        Me.txtS2max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtS2max.Location = New System.Drawing.Point(96, 64)
        Me.txtS2max.Name = "txtS2max"
        Me.txtS2max.Size = New System.Drawing.Size(48, 16)
        Me.txtS2max.TabIndex = 16
        Me.txtS2max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelMin
        '
        Me.LabelMin.Location = New System.Drawing.Point(48, 0)
        Me.LabelMin.Name = "LabelMin"
        Me.LabelMin.Size = New System.Drawing.Size(32, 16)
        Me.LabelMin.TabIndex = 56
        Me.LabelMin.Text = "Min"
        Me.LabelMin.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelW1
        '
        Me.LabelW1.Location = New System.Drawing.Point(0, 96)
        Me.LabelW1.Name = "LabelW1"
        Me.LabelW1.Size = New System.Drawing.Size(32, 16)
        Me.LabelW1.TabIndex = 63
        Me.LabelW1.Text = "W1"
        Me.LabelW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtS2min
        '
        Me.txtS2min.BackColor = System.Drawing.SystemColors.Info
        Me.txtS2min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtS2min.Location = New System.Drawing.Point(40, 64)
        Me.txtS2min.Name = "txtS2min"
        Me.txtS2min.Size = New System.Drawing.Size(48, 16)
        Me.txtS2min.TabIndex = 15
        Me.txtS2min.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtS1max
        '
        Me.txtS1max.BackColor = System.Drawing.SystemColors.Info
        Me.txtS1max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtS1max.Location = New System.Drawing.Point(96, 48)
        Me.txtS1max.Name = "txtS1max"
        Me.txtS1max.Size = New System.Drawing.Size(48, 16)
        Me.txtS1max.TabIndex = 14
        Me.txtS1max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtS1min
        '
        Me.txtS1min.BackColor = System.Drawing.SystemColors.Info
        Me.txtS1min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtS1min.Location = New System.Drawing.Point(40, 48)
        Me.txtS1min.Name = "txtS1min"
        Me.txtS1min.Size = New System.Drawing.Size(48, 16)
        Me.txtS1min.TabIndex = 13
        Me.txtS1min.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHmin
        '
        Me.txtHmin.BackColor = System.Drawing.SystemColors.Control
        Me.txtHmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHmin.Location = New System.Drawing.Point(40, 144)
        Me.txtHmin.Name = "txtHmin"
        Me.txtHmin.Size = New System.Drawing.Size(48, 16)
        Me.txtHmin.TabIndex = 26
        Me.txtHmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelS2
        '
        Me.LabelS2.Location = New System.Drawing.Point(8, 64)
        Me.LabelS2.Name = "LabelS2"
        Me.LabelS2.Size = New System.Drawing.Size(24, 16)
        Me.LabelS2.TabIndex = 61
        Me.LabelS2.Text = "*S2"
        Me.LabelS2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelS1
        '
        Me.LabelS1.Location = New System.Drawing.Point(8, 48)
        Me.LabelS1.Name = "LabelS1"
        Me.LabelS1.Size = New System.Drawing.Size(24, 16)
        Me.LabelS1.TabIndex = 60
        Me.LabelS1.Text = "*S1"
        Me.LabelS1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxW1max
        '
        Me.TextBoxW1max.AutoSize = False
        Me.TextBoxW1max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW1max.Location = New System.Drawing.Point(96, 96)
        Me.TextBoxW1max.Name = "TextBoxW1max"
        Me.TextBoxW1max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW1max.TabIndex = 20
        Me.TextBoxW1max.Text = ""
        Me.TextBoxW1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxW1min
        '
        Me.TextBoxW1min.AutoSize = False
        Me.TextBoxW1min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW1min.Location = New System.Drawing.Point(40, 96)
        Me.TextBoxW1min.Name = "TextBoxW1min"
        Me.TextBoxW1min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW1min.TabIndex = 19
        Me.TextBoxW1min.Text = ""
        Me.TextBoxW1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxBmax
        '
        Me.TextBoxBmax.AutoSize = False
        Me.TextBoxBmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBmax.Location = New System.Drawing.Point(96, 32)
        Me.TextBoxBmax.Name = "TextBoxBmax"
        Me.TextBoxBmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxBmax.TabIndex = 12
        Me.TextBoxBmax.Text = ""
        Me.TextBoxBmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxT2max
        '
        Me.TextBoxT2max.AutoSize = False
        Me.TextBoxT2max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT2max.Location = New System.Drawing.Point(96, 112)
        Me.TextBoxT2max.Name = "TextBoxT2max"
        Me.TextBoxT2max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT2max.TabIndex = 23
        Me.TextBoxT2max.Text = ""
        Me.TextBoxT2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelT2
        '
        Me.LabelT2.Location = New System.Drawing.Point(0, 112)
        Me.LabelT2.Name = "LabelT2"
        Me.LabelT2.Size = New System.Drawing.Size(32, 16)
        Me.LabelT2.TabIndex = 65
        Me.LabelT2.Text = "T2"
        Me.LabelT2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxBmin
        '
        Me.TextBoxBmin.AutoSize = False
        Me.TextBoxBmin.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBmin.Location = New System.Drawing.Point(40, 32)
        Me.TextBoxBmin.Name = "TextBoxBmin"
        Me.TextBoxBmin.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxBmin.TabIndex = 11
        Me.TextBoxBmin.Text = ""
        Me.TextBoxBmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxT2min
        '
        Me.TextBoxT2min.AutoSize = False
        Me.TextBoxT2min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT2min.Location = New System.Drawing.Point(40, 112)
        Me.TextBoxT2min.Name = "TextBoxT2min"
        Me.TextBoxT2min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT2min.TabIndex = 22
        Me.TextBoxT2min.Text = ""
        Me.TextBoxT2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelB
        '
        Me.LabelB.Location = New System.Drawing.Point(0, 32)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(32, 16)
        Me.LabelB.TabIndex = 59
        Me.LabelB.Text = "B"
        Me.LabelB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelH
        '
        Me.LabelH.Location = New System.Drawing.Point(0, 144)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(32, 16)
        Me.LabelH.TabIndex = 66
        Me.LabelH.Text = "H"
        Me.LabelH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxHmax
        '
        Me.TextBoxHmax.AutoSize = False
        Me.TextBoxHmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHmax.Location = New System.Drawing.Point(96, 144)
        Me.TextBoxHmax.Name = "TextBoxHmax"
        Me.TextBoxHmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxHmax.TabIndex = 27
        Me.TextBoxHmax.Text = ""
        Me.TextBoxHmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelW2
        '
        Me.LabelW2.Location = New System.Drawing.Point(0, 128)
        Me.LabelW2.Name = "LabelW2"
        Me.LabelW2.Size = New System.Drawing.Size(32, 16)
        Me.LabelW2.TabIndex = 64
        Me.LabelW2.Text = "W2"
        Me.LabelW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxW2max
        '
        Me.TextBoxW2max.AutoSize = False
        Me.TextBoxW2max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW2max.Location = New System.Drawing.Point(96, 128)
        Me.TextBoxW2max.Name = "TextBoxW2max"
        Me.TextBoxW2max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW2max.TabIndex = 25
        Me.TextBoxW2max.Text = ""
        Me.TextBoxW2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxT1min
        '
        Me.TextBoxT1min.AutoSize = False
        Me.TextBoxT1min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT1min.Location = New System.Drawing.Point(40, 80)
        Me.TextBoxT1min.Name = "TextBoxT1min"
        Me.TextBoxT1min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT1min.TabIndex = 17
        Me.TextBoxT1min.Text = ""
        Me.TextBoxT1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxW2min
        '
        Me.TextBoxW2min.AutoSize = False
        Me.TextBoxW2min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW2min.Location = New System.Drawing.Point(40, 128)
        Me.TextBoxW2min.Name = "TextBoxW2min"
        Me.TextBoxW2min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW2min.TabIndex = 24
        Me.TextBoxW2min.Text = ""
        Me.TextBoxW2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxT1max
        '
        Me.TextBoxT1max.AutoSize = False
        Me.TextBoxT1max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT1max.Location = New System.Drawing.Point(96, 80)
        Me.TextBoxT1max.Name = "TextBoxT1max"
        Me.TextBoxT1max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT1max.TabIndex = 18
        Me.TextBoxT1max.Text = ""
        Me.TextBoxT1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelT1
        '
        Me.LabelT1.Location = New System.Drawing.Point(0, 80)
        Me.LabelT1.Name = "LabelT1"
        Me.LabelT1.Size = New System.Drawing.Size(32, 16)
        Me.LabelT1.TabIndex = 62
        Me.LabelT1.Text = "T1"
        Me.LabelT1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMax
        '
        Me.LabelMax.Location = New System.Drawing.Point(104, 0)
        Me.LabelMax.Name = "LabelMax"
        Me.LabelMax.Size = New System.Drawing.Size(32, 16)
        Me.LabelMax.TabIndex = 57
        Me.LabelMax.Text = "Max"
        Me.LabelMax.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelPullback
        '
        Me.LabelPullback.Location = New System.Drawing.Point(-8, 0)
        Me.LabelPullback.Name = "LabelPullback"
        Me.LabelPullback.Size = New System.Drawing.Size(96, 16)
        Me.LabelPullback.TabIndex = 637
        Me.LabelPullback.Text = "Pullback (nom)"
        Me.LabelPullback.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxPullback
        '
        Me.TextBoxPullback.AutoSize = False
        Me.TextBoxPullback.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPullback.Location = New System.Drawing.Point(96, 0)
        Me.TextBoxPullback.Name = "TextBoxPullback"
        Me.TextBoxPullback.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxPullback.TabIndex = 8
        Me.TextBoxPullback.Text = ""
        Me.TextBoxPullback.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelUnits
        '
        Me.LabelUnits.Location = New System.Drawing.Point(40, 168)
        Me.LabelUnits.Name = "LabelUnits"
        Me.LabelUnits.Size = New System.Drawing.Size(96, 16)
        Me.LabelUnits.TabIndex = 638
        Me.LabelUnits.Text = "(Units are in mm)"
        Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelComponent2
        '
        Me.PanelComponent2.Controls.Add(Me.CheckBoxPullback)
        Me.PanelComponent2.Controls.Add(Me.RadioButtonPin1Top)
        Me.PanelComponent2.Controls.Add(Me.LabelPin1)
        Me.PanelComponent2.Controls.Add(Me.TextBoxPitch)
        Me.PanelComponent2.Controls.Add(Me.LabelPinsTotal)
        Me.PanelComponent2.Controls.Add(Me.TextBoxPinsB)
        Me.PanelComponent2.Controls.Add(Me.LabelPins)
        Me.PanelComponent2.Controls.Add(Me.TextBoxPinsA)
        Me.PanelComponent2.Controls.Add(Me.LabelExcludeTab)
        Me.PanelComponent2.Controls.Add(Me.LabelPitch)
        Me.PanelComponent2.Controls.Add(Me.RadioButtonPin1Side)
        Me.PanelComponent2.Controls.Add(Me.txtPinsTotal)
        Me.PanelComponent2.Controls.Add(Me.TextBoxPinsTotal)
        Me.PanelComponent2.Controls.Add(Me.Label2)
        Me.PanelComponent2.Controls.Add(Me.Label3)
        Me.PanelComponent2.Location = New System.Drawing.Point(8, 16)
        Me.PanelComponent2.Name = "PanelComponent2"
        Me.PanelComponent2.Size = New System.Drawing.Size(232, 88)
        Me.PanelComponent2.TabIndex = 0
        '
        'CheckBoxPullback
        '
        Me.CheckBoxPullback.Checked = True
        Me.CheckBoxPullback.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPullback.Location = New System.Drawing.Point(40, 8)
        Me.CheckBoxPullback.Name = "CheckBoxPullback"
        Me.CheckBoxPullback.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxPullback.TabIndex = 1
        Me.CheckBoxPullback.Text = "Pullback Leads"
        '
        'RadioButtonPin1Top
        '
        Me.RadioButtonPin1Top.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadioButtonPin1Top.Enabled = False
        Me.RadioButtonPin1Top.Location = New System.Drawing.Point(64, 64)
        Me.RadioButtonPin1Top.Name = "RadioButtonPin1Top"
        Me.RadioButtonPin1Top.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonPin1Top.TabIndex = 6
        Me.RadioButtonPin1Top.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPin1
        '
        Me.LabelPin1.Location = New System.Drawing.Point(0, 64)
        Me.LabelPin1.Name = "LabelPin1"
        Me.LabelPin1.Size = New System.Drawing.Size(40, 16)
        Me.LabelPin1.TabIndex = 632
        Me.LabelPin1.Text = "Pin 1"
        Me.LabelPin1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxPitch
        '
        Me.TextBoxPitch.AutoSize = False
        Me.TextBoxPitch.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitch.Location = New System.Drawing.Point(40, 32)
        Me.TextBoxPitch.Name = "TextBoxPitch"
        Me.TextBoxPitch.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxPitch.TabIndex = 2
        Me.TextBoxPitch.Text = ""
        Me.TextBoxPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPinsTotal
        '
        Me.LabelPinsTotal.Location = New System.Drawing.Point(160, 32)
        Me.LabelPinsTotal.Name = "LabelPinsTotal"
        Me.LabelPinsTotal.Size = New System.Drawing.Size(72, 16)
        Me.LabelPinsTotal.TabIndex = 54
        Me.LabelPinsTotal.Text = "Search Total"
        Me.LabelPinsTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxPinsB
        '
        Me.TextBoxPinsB.AutoSize = False
        Me.TextBoxPinsB.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPinsB.Location = New System.Drawing.Point(96, 48)
        Me.TextBoxPinsB.Name = "TextBoxPinsB"
        Me.TextBoxPinsB.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxPinsB.TabIndex = 4
        Me.TextBoxPinsB.Text = ""
        Me.TextBoxPinsB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPins
        '
        Me.LabelPins.Location = New System.Drawing.Point(0, 48)
        Me.LabelPins.Name = "LabelPins"
        Me.LabelPins.Size = New System.Drawing.Size(32, 16)
        Me.LabelPins.TabIndex = 55
        Me.LabelPins.Text = "Pins"
        Me.LabelPins.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxPinsA
        '
        Me.TextBoxPinsA.AutoSize = False
        Me.TextBoxPinsA.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPinsA.Location = New System.Drawing.Point(40, 48)
        Me.TextBoxPinsA.Name = "TextBoxPinsA"
        Me.TextBoxPinsA.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxPinsA.TabIndex = 3
        Me.TextBoxPinsA.Text = ""
        Me.TextBoxPinsA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelExcludeTab
        '
        Me.LabelExcludeTab.Location = New System.Drawing.Point(152, 64)
        Me.LabelExcludeTab.Name = "LabelExcludeTab"
        Me.LabelExcludeTab.Size = New System.Drawing.Size(80, 16)
        Me.LabelExcludeTab.TabIndex = 69
        Me.LabelExcludeTab.Text = "(exclude tab)"
        Me.LabelExcludeTab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPitch
        '
        Me.LabelPitch.Location = New System.Drawing.Point(0, 32)
        Me.LabelPitch.Name = "LabelPitch"
        Me.LabelPitch.Size = New System.Drawing.Size(32, 16)
        Me.LabelPitch.TabIndex = 51
        Me.LabelPitch.Text = "Pitch"
        Me.LabelPitch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButtonPin1Side
        '
        Me.RadioButtonPin1Side.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RadioButtonPin1Side.Checked = True
        Me.RadioButtonPin1Side.Enabled = False
        Me.RadioButtonPin1Side.Location = New System.Drawing.Point(120, 64)
        Me.RadioButtonPin1Side.Name = "RadioButtonPin1Side"
        Me.RadioButtonPin1Side.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonPin1Side.TabIndex = 7
        Me.RadioButtonPin1Side.TabStop = True
        Me.RadioButtonPin1Side.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPinsTotal
        '
        Me.txtPinsTotal.BackColor = System.Drawing.SystemColors.Info
        Me.txtPinsTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPinsTotal.Location = New System.Drawing.Point(168, 48)
        Me.txtPinsTotal.Name = "txtPinsTotal"
        Me.txtPinsTotal.Size = New System.Drawing.Size(48, 16)
        Me.txtPinsTotal.TabIndex = 5
        Me.txtPinsTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxPinsTotal
        '
        Me.TextBoxPinsTotal.AutoSize = False
        Me.TextBoxPinsTotal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPinsTotal.Location = New System.Drawing.Point(168, 48)
        Me.TextBoxPinsTotal.Name = "TextBoxPinsTotal"
        Me.TextBoxPinsTotal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxPinsTotal.TabIndex = 5
        Me.TextBoxPinsTotal.TabStop = False
        Me.TextBoxPinsTotal.Text = ""
        Me.TextBoxPinsTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 639
        Me.Label2.Text = "B"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 640
        Me.Label3.Text = "A"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelCalcValue
        '
        Me.LabelCalcValue.Location = New System.Drawing.Point(168, 184)
        Me.LabelCalcValue.Name = "LabelCalcValue"
        Me.LabelCalcValue.Size = New System.Drawing.Size(72, 32)
        Me.LabelCalcValue.TabIndex = 67
        Me.LabelCalcValue.Text = "*Calculated values"
        Me.LabelCalcValue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxViewer
        '
        Me.PictureBoxViewer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxViewer.BackColor = System.Drawing.SystemColors.ControlText
        Me.PictureBoxViewer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBoxViewer.ContextMenu = Me.ContextMenu1
        Me.PictureBoxViewer.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PictureBoxViewer.Location = New System.Drawing.Point(128, 16)
        Me.PictureBoxViewer.Name = "PictureBoxViewer"
        Me.PictureBoxViewer.Size = New System.Drawing.Size(552, 552)
        Me.PictureBoxViewer.TabIndex = 374
        Me.PictureBoxViewer.TabStop = False
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemHome, Me.MenuItemZoomIn, Me.MenuItemZoomOut, Me.MenuItemPanUp, Me.MenuItemPanDown, Me.MenuItemPanLeft, Me.MenuItemPanRight, Me.MenuItem2, Me.MenuItem1})
        '
        'MenuItemHome
        '
        Me.MenuItemHome.Index = 0
        Me.MenuItemHome.Text = "Maximize (*Home)"
        '
        'MenuItemZoomIn
        '
        Me.MenuItemZoomIn.Index = 1
        Me.MenuItemZoomIn.Text = "Zoom in (*Page Up)"
        '
        'MenuItemZoomOut
        '
        Me.MenuItemZoomOut.Index = 2
        Me.MenuItemZoomOut.Text = "Zoom Out (*Page Down)"
        '
        'MenuItemPanUp
        '
        Me.MenuItemPanUp.Index = 3
        Me.MenuItemPanUp.Text = "Pan Up (*Up Arrow)"
        '
        'MenuItemPanDown
        '
        Me.MenuItemPanDown.Index = 4
        Me.MenuItemPanDown.Text = "Pan Down (*Down Arrow)"
        '
        'MenuItemPanLeft
        '
        Me.MenuItemPanLeft.Index = 5
        Me.MenuItemPanLeft.Text = "Pan Left (*Left arrow)"
        '
        'MenuItemPanRight
        '
        Me.MenuItemPanRight.Index = 6
        Me.MenuItemPanRight.Text = "Pan Right (*Right Arrow)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 7
        Me.MenuItem2.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 8
        Me.MenuItem1.Text = "*'NumLock' must be on"
        '
        'GroupBoxVeiwer
        '
        Me.GroupBoxVeiwer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxVeiwer.Controls.Add(Me.PanelMsgbox)
        Me.GroupBoxVeiwer.Controls.Add(Me.PanelViewControl)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.txtGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxGridOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.PictureBoxWarn)
        Me.GroupBoxVeiwer.Controls.Add(Me.PictureBoxViewer)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxPinNoOn)
        Me.GroupBoxVeiwer.Location = New System.Drawing.Point(288, 32)
        Me.GroupBoxVeiwer.Name = "GroupBoxVeiwer"
        Me.GroupBoxVeiwer.Size = New System.Drawing.Size(688, 608)
        Me.GroupBoxVeiwer.TabIndex = 375
        Me.GroupBoxVeiwer.TabStop = False
        Me.GroupBoxVeiwer.Text = "Viewer"
        '
        'PanelMsgbox
        '
        Me.PanelMsgbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top), System.Windows.Forms.AnchorStyles)
        Me.PanelMsgbox.BackColor = System.Drawing.SystemColors.Desktop
        Me.PanelMsgbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMsgbox.Controls.Add(Me.TextBoxWarnHeader)
        Me.PanelMsgbox.Controls.Add(Me.ButtonMsgboxSize)
        Me.PanelMsgbox.Controls.Add(Me.TextBoxMessage)
        Me.PanelMsgbox.Location = New System.Drawing.Point(8, 240)
        Me.PanelMsgbox.Name = "PanelMsgbox"
        Me.PanelMsgbox.Size = New System.Drawing.Size(120, 328)
        Me.PanelMsgbox.TabIndex = 633
        '
        'TextBoxWarnHeader
        '
        Me.TextBoxWarnHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxWarnHeader.BackColor = System.Drawing.SystemColors.Desktop
        Me.TextBoxWarnHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxWarnHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxWarnHeader.ForeColor = System.Drawing.Color.White
        Me.TextBoxWarnHeader.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxWarnHeader.Name = "TextBoxWarnHeader"
        Me.TextBoxWarnHeader.Size = New System.Drawing.Size(96, 13)
        Me.TextBoxWarnHeader.TabIndex = 2
        Me.TextBoxWarnHeader.Text = "Warning"
        Me.TextBoxWarnHeader.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButtonMsgboxSize
        '
        Me.ButtonMsgboxSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMsgboxSize.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonMsgboxSize.ImageIndex = 1
        Me.ButtonMsgboxSize.ImageList = Me.ImageList2
        Me.ButtonMsgboxSize.Location = New System.Drawing.Point(104, 0)
        Me.ButtonMsgboxSize.Name = "ButtonMsgboxSize"
        Me.ButtonMsgboxSize.Size = New System.Drawing.Size(16, 16)
        Me.ButtonMsgboxSize.TabIndex = 1
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'TextBoxMessage
        '
        Me.TextBoxMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxMessage.BackColor = System.Drawing.Color.White
        Me.TextBoxMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxMessage.Location = New System.Drawing.Point(0, 16)
        Me.TextBoxMessage.Multiline = True
        Me.TextBoxMessage.Name = "TextBoxMessage"
        Me.TextBoxMessage.ReadOnly = True
        Me.TextBoxMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMessage.Size = New System.Drawing.Size(120, 312)
        Me.TextBoxMessage.TabIndex = 0
        Me.TextBoxMessage.Text = "Warning"
        '
        'PanelViewControl
        '
        Me.PanelViewControl.Controls.Add(Me.CheckBoxDimensOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonLandTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCYTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonSilkTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonAsyTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonGoalsTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCompTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCompOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCYOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxSilkOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxAsyOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxGoalsOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxLandOn)
        Me.PanelViewControl.Location = New System.Drawing.Point(8, 32)
        Me.PanelViewControl.Name = "PanelViewControl"
        Me.PanelViewControl.Size = New System.Drawing.Size(112, 120)
        Me.PanelViewControl.TabIndex = 501
        '
        'CheckBoxDimensOn
        '
        Me.CheckBoxDimensOn.BackColor = System.Drawing.Color.Cyan
        Me.CheckBoxDimensOn.Checked = True
        Me.CheckBoxDimensOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDimensOn.Location = New System.Drawing.Point(0, 104)
        Me.CheckBoxDimensOn.Name = "CheckBoxDimensOn"
        Me.CheckBoxDimensOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxDimensOn.TabIndex = 513
        Me.CheckBoxDimensOn.TabStop = False
        Me.CheckBoxDimensOn.Text = "Dimensions"
        '
        'RadioButtonLandTop
        '
        Me.RadioButtonLandTop.Location = New System.Drawing.Point(88, 80)
        Me.RadioButtonLandTop.Name = "RadioButtonLandTop"
        Me.RadioButtonLandTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonLandTop.TabIndex = 512
        '
        'RadioButtonCYTop
        '
        Me.RadioButtonCYTop.Location = New System.Drawing.Point(88, 64)
        Me.RadioButtonCYTop.Name = "RadioButtonCYTop"
        Me.RadioButtonCYTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCYTop.TabIndex = 510
        '
        'RadioButtonSilkTop
        '
        Me.RadioButtonSilkTop.Location = New System.Drawing.Point(88, 48)
        Me.RadioButtonSilkTop.Name = "RadioButtonSilkTop"
        Me.RadioButtonSilkTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonSilkTop.TabIndex = 508
        '
        'RadioButtonAsyTop
        '
        Me.RadioButtonAsyTop.Location = New System.Drawing.Point(88, 32)
        Me.RadioButtonAsyTop.Name = "RadioButtonAsyTop"
        Me.RadioButtonAsyTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonAsyTop.TabIndex = 506
        '
        'RadioButtonGoalsTop
        '
        Me.RadioButtonGoalsTop.Location = New System.Drawing.Point(88, 16)
        Me.RadioButtonGoalsTop.Name = "RadioButtonGoalsTop"
        Me.RadioButtonGoalsTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonGoalsTop.TabIndex = 504
        '
        'RadioButtonCompTop
        '
        Me.RadioButtonCompTop.Checked = True
        Me.RadioButtonCompTop.Location = New System.Drawing.Point(88, 0)
        Me.RadioButtonCompTop.Name = "RadioButtonCompTop"
        Me.RadioButtonCompTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCompTop.TabIndex = 502
        Me.RadioButtonCompTop.TabStop = True
        '
        'CheckBoxCompOn
        '
        Me.CheckBoxCompOn.BackColor = System.Drawing.Color.LightGray
        Me.CheckBoxCompOn.Checked = True
        Me.CheckBoxCompOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCompOn.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxCompOn.Name = "CheckBoxCompOn"
        Me.CheckBoxCompOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxCompOn.TabIndex = 501
        Me.CheckBoxCompOn.TabStop = False
        Me.CheckBoxCompOn.Text = "Component"
        '
        'CheckBoxCYOn
        '
        Me.CheckBoxCYOn.BackColor = System.Drawing.Color.Magenta
        Me.CheckBoxCYOn.Checked = True
        Me.CheckBoxCYOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCYOn.Location = New System.Drawing.Point(0, 64)
        Me.CheckBoxCYOn.Name = "CheckBoxCYOn"
        Me.CheckBoxCYOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxCYOn.TabIndex = 509
        Me.CheckBoxCYOn.TabStop = False
        Me.CheckBoxCYOn.Text = "Courtyard"
        '
        'CheckBoxSilkOn
        '
        Me.CheckBoxSilkOn.BackColor = System.Drawing.Color.White
        Me.CheckBoxSilkOn.Location = New System.Drawing.Point(0, 48)
        Me.CheckBoxSilkOn.Name = "CheckBoxSilkOn"
        Me.CheckBoxSilkOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxSilkOn.TabIndex = 507
        Me.CheckBoxSilkOn.TabStop = False
        Me.CheckBoxSilkOn.Text = "Silkscreen"
        '
        'CheckBoxAsyOn
        '
        Me.CheckBoxAsyOn.BackColor = System.Drawing.Color.Gold
        Me.CheckBoxAsyOn.Location = New System.Drawing.Point(0, 32)
        Me.CheckBoxAsyOn.Name = "CheckBoxAsyOn"
        Me.CheckBoxAsyOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxAsyOn.TabIndex = 505
        Me.CheckBoxAsyOn.TabStop = False
        Me.CheckBoxAsyOn.Text = "Assembly"
        '
        'CheckBoxGoalsOn
        '
        Me.CheckBoxGoalsOn.BackColor = System.Drawing.Color.White
        Me.CheckBoxGoalsOn.Location = New System.Drawing.Point(0, 16)
        Me.CheckBoxGoalsOn.Name = "CheckBoxGoalsOn"
        Me.CheckBoxGoalsOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxGoalsOn.TabIndex = 503
        Me.CheckBoxGoalsOn.TabStop = False
        Me.CheckBoxGoalsOn.Text = "Goals"
        '
        'CheckBoxLandOn
        '
        Me.CheckBoxLandOn.BackColor = System.Drawing.Color.Blue
        Me.CheckBoxLandOn.Checked = True
        Me.CheckBoxLandOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxLandOn.ForeColor = System.Drawing.Color.White
        Me.CheckBoxLandOn.Location = New System.Drawing.Point(0, 80)
        Me.CheckBoxLandOn.Name = "CheckBoxLandOn"
        Me.CheckBoxLandOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxLandOn.TabIndex = 511
        Me.CheckBoxLandOn.TabStop = False
        Me.CheckBoxLandOn.Text = "Land Pattern"
        '
        'LabelGrid
        '
        Me.LabelGrid.Location = New System.Drawing.Point(96, 168)
        Me.LabelGrid.Name = "LabelGrid"
        Me.LabelGrid.Size = New System.Drawing.Size(24, 16)
        Me.LabelGrid.TabIndex = 630
        Me.LabelGrid.Text = "mm"
        Me.LabelGrid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGrid.Visible = False
        '
        'txtGrid
        '
        Me.txtGrid.BackColor = System.Drawing.SystemColors.Control
        Me.txtGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGrid.Location = New System.Drawing.Point(56, 168)
        Me.txtGrid.Name = "txtGrid"
        Me.txtGrid.Size = New System.Drawing.Size(40, 16)
        Me.txtGrid.TabIndex = 629
        Me.txtGrid.Visible = False
        '
        'CheckBoxGridOn
        '
        Me.CheckBoxGridOn.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxGridOn.Location = New System.Drawing.Point(8, 168)
        Me.CheckBoxGridOn.Name = "CheckBoxGridOn"
        Me.CheckBoxGridOn.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxGridOn.TabIndex = 628
        Me.CheckBoxGridOn.TabStop = False
        Me.CheckBoxGridOn.Text = "Grid"
        '
        'PictureBoxWarn
        '
        Me.PictureBoxWarn.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBoxWarn.Enabled = False
        Me.PictureBoxWarn.Image = CType(resources.GetObject("PictureBoxWarn.Image"), System.Drawing.Image)
        Me.PictureBoxWarn.Location = New System.Drawing.Point(40, 200)
        Me.PictureBoxWarn.Name = "PictureBoxWarn"
        Me.PictureBoxWarn.Size = New System.Drawing.Size(40, 32)
        Me.PictureBoxWarn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxWarn.TabIndex = 626
        Me.PictureBoxWarn.TabStop = False
        '
        'LabelTop
        '
        Me.LabelTop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTop.Location = New System.Drawing.Point(88, 16)
        Me.LabelTop.Name = "LabelTop"
        Me.LabelTop.Size = New System.Drawing.Size(24, 16)
        Me.LabelTop.TabIndex = 0
        Me.LabelTop.Text = "Top"
        Me.LabelTop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelOn
        '
        Me.LabelOn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelOn.Location = New System.Drawing.Point(8, 16)
        Me.LabelOn.Name = "LabelOn"
        Me.LabelOn.Size = New System.Drawing.Size(24, 16)
        Me.LabelOn.TabIndex = 0
        Me.LabelOn.Text = "On"
        Me.LabelOn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxPinNoOn
        '
        Me.CheckBoxPinNoOn.BackColor = System.Drawing.Color.LightGray
        Me.CheckBoxPinNoOn.Checked = True
        Me.CheckBoxPinNoOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPinNoOn.Location = New System.Drawing.Point(8, 152)
        Me.CheckBoxPinNoOn.Name = "CheckBoxPinNoOn"
        Me.CheckBoxPinNoOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxPinNoOn.TabIndex = 514
        Me.CheckBoxPinNoOn.TabStop = False
        Me.CheckBoxPinNoOn.Text = "Pin No's"
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxSettings)
        Me.GroupBoxSettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxSettings.Enabled = False
        Me.GroupBoxSettings.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.Size = New System.Drawing.Size(248, 216)
        Me.GroupBoxSettings.TabIndex = 100
        Me.GroupBoxSettings.TabStop = False
        Me.GroupBoxSettings.Text = "Tolerance and Settings"
        '
        'CheckBoxHinName
        '
        Me.CheckBoxHinName.Checked = True
        Me.CheckBoxHinName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHinName.Location = New System.Drawing.Point(24, 192)
        Me.CheckBoxHinName.Name = "CheckBoxHinName"
        Me.CheckBoxHinName.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxHinName.TabIndex = 169
        Me.CheckBoxHinName.Text = "Include Height in land pattern name"
        '
        'CheckBoxSettings
        '
        Me.CheckBoxSettings.Location = New System.Drawing.Point(8, 16)
        Me.CheckBoxSettings.Name = "CheckBoxSettings"
        Me.CheckBoxSettings.Size = New System.Drawing.Size(112, 24)
        Me.CheckBoxSettings.TabIndex = 101
        Me.CheckBoxSettings.Text = "use my settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelSpaceMin)
        Me.PanelSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelSettings.Controls.Add(Me.LabelTol)
        Me.PanelSettings.Controls.Add(Me.LabelMinGx)
        Me.PanelSettings.Controls.Add(Me.LabelMinGy)
        Me.PanelSettings.Controls.Add(Me.TextBoxFabTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxZGRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelRoundoff)
        Me.PanelSettings.Controls.Add(Me.TextBoxXRnd)
        Me.PanelSettings.Controls.Add(Me.LabelXRnd)
        Me.PanelSettings.Controls.Add(Me.LabelZG)
        Me.PanelSettings.Controls.Add(Me.TextBoxMinGy)
        Me.PanelSettings.Controls.Add(Me.TextBoxMinGx)
        Me.PanelSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelSettings.Controls.Add(Me.TextBoxMinG)
        Me.PanelSettings.Controls.Add(Me.LabelMinG)
        Me.PanelSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelSettings.Controls.Add(Me.LabelFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelDfltAsyTol)
        Me.PanelSettings.Location = New System.Drawing.Point(8, 40)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Size = New System.Drawing.Size(232, 152)
        Me.PanelSettings.TabIndex = 102
        '
        'LabelSpaceMin
        '
        Me.LabelSpaceMin.Location = New System.Drawing.Point(8, 88)
        Me.LabelSpaceMin.Name = "LabelSpaceMin"
        Me.LabelSpaceMin.Size = New System.Drawing.Size(56, 32)
        Me.LabelSpaceMin.TabIndex = 160
        Me.LabelSpaceMin.Text = "Spacing Minimums"
        Me.LabelSpaceMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPadShape
        '
        Me.LabelPadShape.Location = New System.Drawing.Point(56, 128)
        Me.LabelPadShape.Name = "LabelPadShape"
        Me.LabelPadShape.Size = New System.Drawing.Size(64, 16)
        Me.LabelPadShape.TabIndex = 519
        Me.LabelPadShape.Text = "Pad Shape"
        Me.LabelPadShape.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelTol
        '
        Me.LabelTol.Location = New System.Drawing.Point(80, 16)
        Me.LabelTol.Name = "LabelTol"
        Me.LabelTol.Size = New System.Drawing.Size(40, 16)
        Me.LabelTol.TabIndex = 163
        Me.LabelTol.Text = "Tol. (±)"
        Me.LabelTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMinGx
        '
        Me.LabelMinGx.Location = New System.Drawing.Point(136, 80)
        Me.LabelMinGx.Name = "LabelMinGx"
        Me.LabelMinGx.Size = New System.Drawing.Size(32, 16)
        Me.LabelMinGx.TabIndex = 162
        Me.LabelMinGx.Text = "GX"
        Me.LabelMinGx.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelMinGy
        '
        Me.LabelMinGy.Location = New System.Drawing.Point(80, 80)
        Me.LabelMinGy.Name = "LabelMinGy"
        Me.LabelMinGy.Size = New System.Drawing.Size(32, 16)
        Me.LabelMinGy.TabIndex = 161
        Me.LabelMinGy.Text = "GY"
        Me.LabelMinGy.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxFabTol
        '
        Me.TextBoxFabTol.AutoSize = False
        Me.TextBoxFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFabTol.Location = New System.Drawing.Point(128, 16)
        Me.TextBoxFabTol.Name = "TextBoxFabTol"
        Me.TextBoxFabTol.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxFabTol.TabIndex = 102
        Me.TextBoxFabTol.Text = ""
        Me.TextBoxFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxZGRnd
        '
        Me.TextBoxZGRnd.AutoSize = False
        Me.TextBoxZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxZGRnd.Location = New System.Drawing.Point(128, 56)
        Me.TextBoxZGRnd.Name = "TextBoxZGRnd"
        Me.TextBoxZGRnd.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxZGRnd.TabIndex = 104
        Me.TextBoxZGRnd.Text = ""
        Me.TextBoxZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxAsyTol
        '
        Me.TextBoxAsyTol.AutoSize = False
        Me.TextBoxAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAsyTol.Location = New System.Drawing.Point(184, 16)
        Me.TextBoxAsyTol.Name = "TextBoxAsyTol"
        Me.TextBoxAsyTol.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxAsyTol.TabIndex = 103
        Me.TextBoxAsyTol.Text = ""
        Me.TextBoxAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelRoundoff
        '
        Me.LabelRoundoff.Location = New System.Drawing.Point(64, 56)
        Me.LabelRoundoff.Name = "LabelRoundoff"
        Me.LabelRoundoff.Size = New System.Drawing.Size(56, 16)
        Me.LabelRoundoff.TabIndex = 156
        Me.LabelRoundoff.Text = "Roundoff"
        Me.LabelRoundoff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxXRnd
        '
        Me.TextBoxXRnd.AutoSize = False
        Me.TextBoxXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxXRnd.Location = New System.Drawing.Point(184, 56)
        Me.TextBoxXRnd.Name = "TextBoxXRnd"
        Me.TextBoxXRnd.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxXRnd.TabIndex = 105
        Me.TextBoxXRnd.Text = ""
        Me.TextBoxXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelXRnd
        '
        Me.LabelXRnd.Location = New System.Drawing.Point(192, 40)
        Me.LabelXRnd.Name = "LabelXRnd"
        Me.LabelXRnd.Size = New System.Drawing.Size(32, 16)
        Me.LabelXRnd.TabIndex = 155
        Me.LabelXRnd.Text = "X/Y"
        Me.LabelXRnd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelZG
        '
        Me.LabelZG.Location = New System.Drawing.Point(128, 40)
        Me.LabelZG.Name = "LabelZG"
        Me.LabelZG.Size = New System.Drawing.Size(48, 16)
        Me.LabelZG.TabIndex = 154
        Me.LabelZG.Text = "C"
        Me.LabelZG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxMinGy
        '
        Me.TextBoxMinGy.AutoSize = False
        Me.TextBoxMinGy.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinGy.Location = New System.Drawing.Point(72, 96)
        Me.TextBoxMinGy.Name = "TextBoxMinGy"
        Me.TextBoxMinGy.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinGy.TabIndex = 106
        Me.TextBoxMinGy.Text = ""
        Me.TextBoxMinGy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMinGx
        '
        Me.TextBoxMinGx.AutoSize = False
        Me.TextBoxMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinGx.Location = New System.Drawing.Point(128, 96)
        Me.TextBoxMinGx.Name = "TextBoxMinGx"
        Me.TextBoxMinGx.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinGx.TabIndex = 107
        Me.TextBoxMinGx.Text = ""
        Me.TextBoxMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RadioButtonRect
        '
        Me.RadioButtonRect.Location = New System.Drawing.Point(184, 128)
        Me.RadioButtonRect.Name = "RadioButtonRect"
        Me.RadioButtonRect.Size = New System.Drawing.Size(48, 16)
        Me.RadioButtonRect.TabIndex = 110
        Me.RadioButtonRect.Text = "Rect."
        '
        'TextBoxMinG
        '
        Me.TextBoxMinG.AutoSize = False
        Me.TextBoxMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinG.Location = New System.Drawing.Point(184, 96)
        Me.TextBoxMinG.Name = "TextBoxMinG"
        Me.TextBoxMinG.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinG.TabIndex = 108
        Me.TextBoxMinG.Text = ""
        Me.TextBoxMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMinG
        '
        Me.LabelMinG.Location = New System.Drawing.Point(192, 80)
        Me.LabelMinG.Name = "LabelMinG"
        Me.LabelMinG.Size = New System.Drawing.Size(32, 16)
        Me.LabelMinG.TabIndex = 159
        Me.LabelMinG.Text = "G"
        Me.LabelMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'RadioButtonOval
        '
        Me.RadioButtonOval.Checked = True
        Me.RadioButtonOval.Location = New System.Drawing.Point(128, 128)
        Me.RadioButtonOval.Name = "RadioButtonOval"
        Me.RadioButtonOval.Size = New System.Drawing.Size(48, 16)
        Me.RadioButtonOval.TabIndex = 109
        Me.RadioButtonOval.TabStop = True
        Me.RadioButtonOval.Text = "Oval"
        '
        'LabelFabTol
        '
        Me.LabelFabTol.Location = New System.Drawing.Point(128, 0)
        Me.LabelFabTol.Name = "LabelFabTol"
        Me.LabelFabTol.Size = New System.Drawing.Size(48, 16)
        Me.LabelFabTol.TabIndex = 151
        Me.LabelFabTol.Text = "Fab."
        Me.LabelFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelDfltAsyTol
        '
        Me.LabelDfltAsyTol.Location = New System.Drawing.Point(184, 0)
        Me.LabelDfltAsyTol.Name = "LabelDfltAsyTol"
        Me.LabelDfltAsyTol.Size = New System.Drawing.Size(48, 16)
        Me.LabelDfltAsyTol.TabIndex = 152
        Me.LabelDfltAsyTol.Text = "Assy."
        Me.LabelDfltAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxEnvironment
        '
        Me.GroupBoxEnvironment.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.ComboBoxEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.PanelEnvironment)
        Me.GroupBoxEnvironment.Enabled = False
        Me.GroupBoxEnvironment.Location = New System.Drawing.Point(8, 232)
        Me.GroupBoxEnvironment.Name = "GroupBoxEnvironment"
        Me.GroupBoxEnvironment.Size = New System.Drawing.Size(248, 120)
        Me.GroupBoxEnvironment.TabIndex = 300
        Me.GroupBoxEnvironment.TabStop = False
        Me.GroupBoxEnvironment.Text = "Environmental Variables"
        '
        'LabelEnvironment
        '
        Me.LabelEnvironment.Location = New System.Drawing.Point(8, 16)
        Me.LabelEnvironment.Name = "LabelEnvironment"
        Me.LabelEnvironment.Size = New System.Drawing.Size(120, 16)
        Me.LabelEnvironment.TabIndex = 430
        Me.LabelEnvironment.Text = "Environment (is global)"
        Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ComboBoxEnvironment
        '
        Me.ComboBoxEnvironment.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxEnvironment.ItemHeight = 13
        Me.ComboBoxEnvironment.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxEnvironment.Location = New System.Drawing.Point(136, 16)
        Me.ComboBoxEnvironment.Name = "ComboBoxEnvironment"
        Me.ComboBoxEnvironment.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxEnvironment.TabIndex = 301
        '
        'PanelEnvironment
        '
        Me.PanelEnvironment.Controls.Add(Me.PanelEnvironToeHeel)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxHeelGoal)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxToeGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelGoal)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.LabelDfltCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.LabelSide)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxSideGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelHeel)
        Me.PanelEnvironment.Controls.Add(Me.LabelToe)
        Me.PanelEnvironment.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnvironment.Name = "PanelEnvironment"
        Me.PanelEnvironment.Size = New System.Drawing.Size(232, 64)
        Me.PanelEnvironment.TabIndex = 302
        '
        'PanelEnvironToeHeel
        '
        Me.PanelEnvironToeHeel.Controls.Add(Me.Label17)
        Me.PanelEnvironToeHeel.Location = New System.Drawing.Point(0, 24)
        Me.PanelEnvironToeHeel.Name = "PanelEnvironToeHeel"
        Me.PanelEnvironToeHeel.Size = New System.Drawing.Size(176, 32)
        Me.PanelEnvironToeHeel.TabIndex = 635
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(112, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 254
        Me.Label17.Text = "Goal"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxHeelGoal
        '
        Me.TextBoxHeelGoal.AutoSize = False
        Me.TextBoxHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHeelGoal.Location = New System.Drawing.Point(120, 40)
        Me.TextBoxHeelGoal.Name = "TextBoxHeelGoal"
        Me.TextBoxHeelGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxHeelGoal.TabIndex = 304
        Me.TextBoxHeelGoal.Text = ""
        Me.TextBoxHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxToeGoal
        '
        Me.TextBoxToeGoal.AutoSize = False
        Me.TextBoxToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxToeGoal.Location = New System.Drawing.Point(56, 40)
        Me.TextBoxToeGoal.Name = "TextBoxToeGoal"
        Me.TextBoxToeGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxToeGoal.TabIndex = 303
        Me.TextBoxToeGoal.Text = ""
        Me.TextBoxToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelGoal
        '
        Me.LabelGoal.Location = New System.Drawing.Point(8, 40)
        Me.LabelGoal.Name = "LabelGoal"
        Me.LabelGoal.Size = New System.Drawing.Size(48, 16)
        Me.LabelGoal.TabIndex = 253
        Me.LabelGoal.Text = "Goal"
        Me.LabelGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCYExcess
        '
        Me.TextBoxCYExcess.AutoSize = False
        Me.TextBoxCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCYExcess.Location = New System.Drawing.Point(184, 0)
        Me.TextBoxCYExcess.Name = "TextBoxCYExcess"
        Me.TextBoxCYExcess.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCYExcess.TabIndex = 302
        Me.TextBoxCYExcess.Text = ""
        Me.TextBoxCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelDfltCYExcess
        '
        Me.LabelDfltCYExcess.Location = New System.Drawing.Point(80, 0)
        Me.LabelDfltCYExcess.Name = "LabelDfltCYExcess"
        Me.LabelDfltCYExcess.Size = New System.Drawing.Size(96, 16)
        Me.LabelDfltCYExcess.TabIndex = 153
        Me.LabelDfltCYExcess.Text = "Courtyard Excess"
        Me.LabelDfltCYExcess.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelSide
        '
        Me.LabelSide.Location = New System.Drawing.Point(176, 24)
        Me.LabelSide.Name = "LabelSide"
        Me.LabelSide.Size = New System.Drawing.Size(56, 16)
        Me.LabelSide.TabIndex = 274
        Me.LabelSide.Text = "Periphery"
        Me.LabelSide.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxSideGoal
        '
        Me.TextBoxSideGoal.AutoSize = False
        Me.TextBoxSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSideGoal.Location = New System.Drawing.Point(184, 40)
        Me.TextBoxSideGoal.Name = "TextBoxSideGoal"
        Me.TextBoxSideGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSideGoal.TabIndex = 305
        Me.TextBoxSideGoal.Text = ""
        Me.TextBoxSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelHeel
        '
        Me.LabelHeel.Location = New System.Drawing.Point(120, 24)
        Me.LabelHeel.Name = "LabelHeel"
        Me.LabelHeel.Size = New System.Drawing.Size(48, 16)
        Me.LabelHeel.TabIndex = 273
        Me.LabelHeel.Text = "Heel"
        Me.LabelHeel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelToe
        '
        Me.LabelToe.Location = New System.Drawing.Point(56, 24)
        Me.LabelToe.Name = "LabelToe"
        Me.LabelToe.Size = New System.Drawing.Size(48, 16)
        Me.LabelToe.TabIndex = 272
        Me.LabelToe.Text = "Toe"
        Me.LabelToe.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSideMin
        '
        Me.txtSideMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtSideMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSideMin.Location = New System.Drawing.Point(128, 128)
        Me.txtSideMin.Name = "txtSideMin"
        Me.txtSideMin.Size = New System.Drawing.Size(48, 16)
        Me.txtSideMin.TabIndex = 309
        Me.txtSideMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSideMax
        '
        Me.txtSideMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtSideMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSideMax.Location = New System.Drawing.Point(128, 144)
        Me.txtSideMax.Name = "txtSideMax"
        Me.txtSideMax.Size = New System.Drawing.Size(48, 16)
        Me.txtSideMax.TabIndex = 310
        Me.txtSideMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHeelMax
        '
        Me.txtHeelMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtHeelMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHeelMax.Location = New System.Drawing.Point(128, 96)
        Me.txtHeelMax.Name = "txtHeelMax"
        Me.txtHeelMax.Size = New System.Drawing.Size(48, 16)
        Me.txtHeelMax.TabIndex = 307
        Me.txtHeelMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHeelMin
        '
        Me.txtHeelMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtHeelMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHeelMin.Location = New System.Drawing.Point(128, 80)
        Me.txtHeelMin.Name = "txtHeelMin"
        Me.txtHeelMin.Size = New System.Drawing.Size(48, 16)
        Me.txtHeelMin.TabIndex = 306
        Me.txtHeelMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtToeMin
        '
        Me.txtToeMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtToeMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtToeMin.Location = New System.Drawing.Point(128, 32)
        Me.txtToeMin.Name = "txtToeMin"
        Me.txtToeMin.Size = New System.Drawing.Size(48, 16)
        Me.txtToeMin.TabIndex = 303
        Me.txtToeMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtToeMax
        '
        Me.txtToeMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtToeMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtToeMax.Location = New System.Drawing.Point(128, 48)
        Me.txtToeMax.Name = "txtToeMax"
        Me.txtToeMax.Size = New System.Drawing.Size(48, 16)
        Me.txtToeMax.TabIndex = 304
        Me.txtToeMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxSearch
        '
        Me.GroupBoxSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSearch.Controls.Add(Me.ButtonCloseSearch)
        Me.GroupBoxSearch.Controls.Add(Me.ListView1)
        Me.GroupBoxSearch.Controls.Add(Me.ButtonlibList)
        Me.GroupBoxSearch.Controls.Add(Me.LabelLibrary)
        Me.GroupBoxSearch.Controls.Add(Me.ComboBoxLibrary)
        Me.GroupBoxSearch.Location = New System.Drawing.Point(288, 32)
        Me.GroupBoxSearch.Name = "GroupBoxSearch"
        Me.GroupBoxSearch.Size = New System.Drawing.Size(688, 608)
        Me.GroupBoxSearch.TabIndex = 600
        Me.GroupBoxSearch.TabStop = False
        Me.GroupBoxSearch.Text = "Search"
        Me.GroupBoxSearch.Visible = False
        '
        'ButtonCloseSearch
        '
        Me.ButtonCloseSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCloseSearch.ImageIndex = 2
        Me.ButtonCloseSearch.ImageList = Me.ImageList2
        Me.ButtonCloseSearch.Location = New System.Drawing.Point(669, 8)
        Me.ButtonCloseSearch.Name = "ButtonCloseSearch"
        Me.ButtonCloseSearch.Size = New System.Drawing.Size(16, 16)
        Me.ButtonCloseSearch.TabIndex = 606
        Me.ButtonCloseSearch.TabStop = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(8, 56)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(672, 544)
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListView1.TabIndex = 603
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ButtonlibList
        '
        Me.ButtonlibList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonlibList.Location = New System.Drawing.Point(616, 28)
        Me.ButtonlibList.Name = "ButtonlibList"
        Me.ButtonlibList.Size = New System.Drawing.Size(64, 20)
        Me.ButtonlibList.TabIndex = 602
        Me.ButtonlibList.Text = "Lib List..."
        '
        'LabelLibrary
        '
        Me.LabelLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelLibrary.Location = New System.Drawing.Point(8, 12)
        Me.LabelLibrary.Name = "LabelLibrary"
        Me.LabelLibrary.Size = New System.Drawing.Size(656, 16)
        Me.LabelLibrary.TabIndex = 11
        Me.LabelLibrary.Text = "Library:"
        '
        'ComboBoxLibrary
        '
        Me.ComboBoxLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLibrary.ItemHeight = 13
        Me.ComboBoxLibrary.Location = New System.Drawing.Point(8, 28)
        Me.ComboBoxLibrary.Name = "ComboBoxLibrary"
        Me.ComboBoxLibrary.Size = New System.Drawing.Size(608, 21)
        Me.ComboBoxLibrary.TabIndex = 601
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageComp)
        Me.TabControl1.Controls.Add(Me.TabPageSettings)
        Me.TabControl1.Controls.Add(Me.TabPageLand)
        Me.TabControl1.Location = New System.Drawing.Point(8, 32)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(272, 608)
        Me.TabControl1.TabIndex = 28
        Me.TabControl1.TabStop = False
        '
        'TabPageComp
        '
        Me.TabPageComp.Controls.Add(Me.GroupBoxComponent)
        Me.TabPageComp.Controls.Add(Me.PictureBoxPreview)
        Me.TabPageComp.Location = New System.Drawing.Point(4, 22)
        Me.TabPageComp.Name = "TabPageComp"
        Me.TabPageComp.Size = New System.Drawing.Size(264, 582)
        Me.TabPageComp.TabIndex = 0
        Me.TabPageComp.Text = "Component"
        '
        'PictureBoxPreview
        '
        Me.PictureBoxPreview.BackColor = System.Drawing.Color.Black
        Me.PictureBoxPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBoxPreview.Location = New System.Drawing.Point(8, 328)
        Me.PictureBoxPreview.Name = "PictureBoxPreview"
        Me.PictureBoxPreview.Size = New System.Drawing.Size(248, 248)
        Me.PictureBoxPreview.TabIndex = 503
        Me.PictureBoxPreview.TabStop = False
        '
        'TabPageSettings
        '
        Me.TabPageSettings.Controls.Add(Me.ButtonCalculate)
        Me.TabPageSettings.Controls.Add(Me.GroupBoxEnvironment)
        Me.TabPageSettings.Controls.Add(Me.GroupBoxSettings)
        Me.TabPageSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSettings.Name = "TabPageSettings"
        Me.TabPageSettings.Size = New System.Drawing.Size(264, 582)
        Me.TabPageSettings.TabIndex = 2
        Me.TabPageSettings.Text = "Settings"
        '
        'TabPageLand
        '
        Me.TabPageLand.Controls.Add(Me.TextBoxlandName)
        Me.TabPageLand.Controls.Add(Me.GroupBoxJoint)
        Me.TabPageLand.Controls.Add(Me.GroupBoxLandPattern)
        Me.TabPageLand.Controls.Add(Me.LabelLandName)
        Me.TabPageLand.Controls.Add(Me.GroupBoxSatistics)
        Me.TabPageLand.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLand.Name = "TabPageLand"
        Me.TabPageLand.Size = New System.Drawing.Size(264, 582)
        Me.TabPageLand.TabIndex = 1
        Me.TabPageLand.Text = "Land Pattern & Statistics"
        '
        'TextBoxlandName
        '
        Me.TextBoxlandName.AutoSize = False
        Me.TextBoxlandName.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxlandName.Location = New System.Drawing.Point(8, 24)
        Me.TextBoxlandName.Name = "TextBoxlandName"
        Me.TextBoxlandName.ReadOnly = True
        Me.TextBoxlandName.Size = New System.Drawing.Size(248, 16)
        Me.TextBoxlandName.TabIndex = 503
        Me.TextBoxlandName.TabStop = False
        Me.TextBoxlandName.Text = ""
        Me.TextBoxlandName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxJoint
        '
        Me.GroupBoxJoint.Controls.Add(Me.PanelSolderJointToeHeel1)
        Me.GroupBoxJoint.Controls.Add(Me.PanelSolderJointPeriphery)
        Me.GroupBoxJoint.Controls.Add(Me.LabelToeGoal)
        Me.GroupBoxJoint.Controls.Add(Me.LabelToeMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelHeelMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelToeMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelHeelGoal)
        Me.GroupBoxJoint.Controls.Add(Me.LabelHeelMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtHeelGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtHeelMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtHeelMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtToeGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtToeMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtToeMax)
        Me.GroupBoxJoint.Location = New System.Drawing.Point(16, 256)
        Me.GroupBoxJoint.Name = "GroupBoxJoint"
        Me.GroupBoxJoint.Size = New System.Drawing.Size(232, 168)
        Me.GroupBoxJoint.TabIndex = 488
        Me.GroupBoxJoint.TabStop = False
        Me.GroupBoxJoint.Text = "Solder Joint"
        '
        'PanelSolderJointToeHeel1
        '
        Me.PanelSolderJointToeHeel1.Controls.Add(Me.Label10)
        Me.PanelSolderJointToeHeel1.Controls.Add(Me.Label9)
        Me.PanelSolderJointToeHeel1.Controls.Add(Me.Label8)
        Me.PanelSolderJointToeHeel1.Controls.Add(Me.Label7)
        Me.PanelSolderJointToeHeel1.Controls.Add(Me.Label6)
        Me.PanelSolderJointToeHeel1.Controls.Add(Me.Label5)
        Me.PanelSolderJointToeHeel1.Controls.Add(Me.Label4)
        Me.PanelSolderJointToeHeel1.Location = New System.Drawing.Point(128, 16)
        Me.PanelSolderJointToeHeel1.Name = "PanelSolderJointToeHeel1"
        Me.PanelSolderJointToeHeel1.Size = New System.Drawing.Size(48, 96)
        Me.PanelSolderJointToeHeel1.TabIndex = 634
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(0, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 14)
        Me.Label10.TabIndex = 506
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(0, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 14)
        Me.Label9.TabIndex = 505
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(0, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 14)
        Me.Label8.TabIndex = 504
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(0, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 14)
        Me.Label7.TabIndex = 503
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(0, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 14)
        Me.Label6.TabIndex = 502
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(0, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 14)
        Me.Label5.TabIndex = 501
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 14)
        Me.Label4.TabIndex = 500
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelSolderJointPeriphery
        '
        Me.PanelSolderJointPeriphery.Controls.Add(Me.LabelOuterGoal)
        Me.PanelSolderJointPeriphery.Controls.Add(Me.LabelOuterMin)
        Me.PanelSolderJointPeriphery.Controls.Add(Me.LabelouterMax)
        Me.PanelSolderJointPeriphery.Location = New System.Drawing.Point(32, 16)
        Me.PanelSolderJointPeriphery.Name = "PanelSolderJointPeriphery"
        Me.PanelSolderJointPeriphery.Size = New System.Drawing.Size(88, 144)
        Me.PanelSolderJointPeriphery.TabIndex = 635
        '
        'LabelOuterGoal
        '
        Me.LabelOuterGoal.Location = New System.Drawing.Point(0, 96)
        Me.LabelOuterGoal.Name = "LabelOuterGoal"
        Me.LabelOuterGoal.Size = New System.Drawing.Size(88, 16)
        Me.LabelOuterGoal.TabIndex = 481
        Me.LabelOuterGoal.Text = "Periphery Goal"
        Me.LabelOuterGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelOuterMin
        '
        Me.LabelOuterMin.Location = New System.Drawing.Point(0, 112)
        Me.LabelOuterMin.Name = "LabelOuterMin"
        Me.LabelOuterMin.Size = New System.Drawing.Size(88, 16)
        Me.LabelOuterMin.TabIndex = 470
        Me.LabelOuterMin.Text = "Periphery Min"
        Me.LabelOuterMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelouterMax
        '
        Me.LabelouterMax.Location = New System.Drawing.Point(0, 128)
        Me.LabelouterMax.Name = "LabelouterMax"
        Me.LabelouterMax.Size = New System.Drawing.Size(88, 16)
        Me.LabelouterMax.TabIndex = 471
        Me.LabelouterMax.Text = "Periphery Max"
        Me.LabelouterMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelToeGoal
        '
        Me.LabelToeGoal.Location = New System.Drawing.Point(56, 16)
        Me.LabelToeGoal.Name = "LabelToeGoal"
        Me.LabelToeGoal.Size = New System.Drawing.Size(64, 16)
        Me.LabelToeGoal.TabIndex = 481
        Me.LabelToeGoal.Text = "Toe Goal"
        Me.LabelToeGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelToeMin
        '
        Me.LabelToeMin.Location = New System.Drawing.Point(56, 32)
        Me.LabelToeMin.Name = "LabelToeMin"
        Me.LabelToeMin.Size = New System.Drawing.Size(64, 16)
        Me.LabelToeMin.TabIndex = 470
        Me.LabelToeMin.Text = "Toe Min"
        Me.LabelToeMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeelMax
        '
        Me.LabelHeelMax.Location = New System.Drawing.Point(56, 96)
        Me.LabelHeelMax.Name = "LabelHeelMax"
        Me.LabelHeelMax.Size = New System.Drawing.Size(64, 16)
        Me.LabelHeelMax.TabIndex = 473
        Me.LabelHeelMax.Text = "Heel Max"
        Me.LabelHeelMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelToeMax
        '
        Me.LabelToeMax.Location = New System.Drawing.Point(56, 48)
        Me.LabelToeMax.Name = "LabelToeMax"
        Me.LabelToeMax.Size = New System.Drawing.Size(64, 16)
        Me.LabelToeMax.TabIndex = 471
        Me.LabelToeMax.Text = "Toe Max"
        Me.LabelToeMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeelGoal
        '
        Me.LabelHeelGoal.Location = New System.Drawing.Point(56, 64)
        Me.LabelHeelGoal.Name = "LabelHeelGoal"
        Me.LabelHeelGoal.Size = New System.Drawing.Size(64, 16)
        Me.LabelHeelGoal.TabIndex = 479
        Me.LabelHeelGoal.Text = "Heel Goal"
        Me.LabelHeelGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeelMin
        '
        Me.LabelHeelMin.Location = New System.Drawing.Point(56, 80)
        Me.LabelHeelMin.Name = "LabelHeelMin"
        Me.LabelHeelMin.Size = New System.Drawing.Size(64, 16)
        Me.LabelHeelMin.TabIndex = 472
        Me.LabelHeelMin.Text = "Heel Min"
        Me.LabelHeelMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSideMax
        '
        Me.LabelSideMax.Location = New System.Drawing.Point(64, 144)
        Me.LabelSideMax.Name = "LabelSideMax"
        Me.LabelSideMax.Size = New System.Drawing.Size(56, 16)
        Me.LabelSideMax.TabIndex = 475
        Me.LabelSideMax.Text = "Side Max"
        Me.LabelSideMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSideMin
        '
        Me.LabelSideMin.Location = New System.Drawing.Point(64, 128)
        Me.LabelSideMin.Name = "LabelSideMin"
        Me.LabelSideMin.Size = New System.Drawing.Size(56, 16)
        Me.LabelSideMin.TabIndex = 474
        Me.LabelSideMin.Text = "Side Min"
        Me.LabelSideMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSideGoal
        '
        Me.LabelSideGoal.Location = New System.Drawing.Point(64, 112)
        Me.LabelSideGoal.Name = "LabelSideGoal"
        Me.LabelSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSideGoal.TabIndex = 477
        Me.LabelSideGoal.Text = "Side Goal"
        Me.LabelSideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHeelGoal
        '
        Me.txtHeelGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtHeelGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHeelGoal.Location = New System.Drawing.Point(128, 64)
        Me.txtHeelGoal.Name = "txtHeelGoal"
        Me.txtHeelGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtHeelGoal.TabIndex = 478
        Me.txtHeelGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtToeGoal
        '
        Me.txtToeGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtToeGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtToeGoal.Location = New System.Drawing.Point(128, 16)
        Me.txtToeGoal.Name = "txtToeGoal"
        Me.txtToeGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtToeGoal.TabIndex = 480
        Me.txtToeGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSideGoal
        '
        Me.txtSideGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtSideGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSideGoal.Location = New System.Drawing.Point(128, 112)
        Me.txtSideGoal.Name = "txtSideGoal"
        Me.txtSideGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtSideGoal.TabIndex = 476
        Me.txtSideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxLandPattern
        '
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelX2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelE)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelC1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelY1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelX1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelC2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelY2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelV1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelV2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelR1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelR2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtR1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtY2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtX2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtC2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtV2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtE)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtC1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtY1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtV1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtR2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtX1)
        Me.GroupBoxLandPattern.Location = New System.Drawing.Point(16, 48)
        Me.GroupBoxLandPattern.Name = "GroupBoxLandPattern"
        Me.GroupBoxLandPattern.Size = New System.Drawing.Size(232, 200)
        Me.GroupBoxLandPattern.TabIndex = 0
        Me.GroupBoxLandPattern.TabStop = False
        Me.GroupBoxLandPattern.Text = "Land Pattern"
        '
        'GroupBoxSatistics
        '
        Me.GroupBoxSatistics.Controls.Add(Me.LabelZ1max)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelG1min)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelZ2max)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelG2min)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelGYmin)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelGXmin)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelGmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtGXmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtG2min)
        Me.GroupBoxSatistics.Controls.Add(Me.txtG1min)
        Me.GroupBoxSatistics.Controls.Add(Me.txtZ1max)
        Me.GroupBoxSatistics.Controls.Add(Me.txtZ2max)
        Me.GroupBoxSatistics.Controls.Add(Me.txtGYmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtGmin)
        Me.GroupBoxSatistics.Location = New System.Drawing.Point(16, 432)
        Me.GroupBoxSatistics.Name = "GroupBoxSatistics"
        Me.GroupBoxSatistics.Size = New System.Drawing.Size(232, 136)
        Me.GroupBoxSatistics.TabIndex = 486
        Me.GroupBoxSatistics.TabStop = False
        Me.GroupBoxSatistics.Text = "Statistics"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(288, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(688, 16)
        Me.ProgressBar1.TabIndex = 609
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(140, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonPrint, Me.ToolBarSeparator1, Me.ToolBarButtonWizard, Me.ToolBarButtonWeb, Me.ToolBarSeparator2, Me.ToolBarButtonPref})
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(984, 26)
        Me.ToolBar1.TabIndex = 633
        '
        'ToolBarButtonPrint
        '
        Me.ToolBarButtonPrint.ImageIndex = 0
        Me.ToolBarButtonPrint.ToolTipText = "Print"
        '
        'ToolBarSeparator1
        '
        Me.ToolBarSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonWizard
        '
        Me.ToolBarButtonWizard.ImageIndex = 1
        Me.ToolBarButtonWizard.ToolTipText = "Construction Wizard"
        '
        'ToolBarButtonWeb
        '
        Me.ToolBarButtonWeb.ImageIndex = 2
        Me.ToolBarButtonWeb.ToolTipText = "Open Web Link"
        '
        'ToolBarSeparator2
        '
        Me.ToolBarSeparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonPref
        '
        Me.ToolBarButtonPref.ImageIndex = 3
        Me.ToolBarButtonPref.ToolTipText = "Preferences"
        '
        'QFN
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(984, 653)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxVeiwer)
        Me.Controls.Add(Me.GroupBoxSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(772, 440)
        Me.Name = "QFN"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QFN Component Viewer/Calculator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBoxComponent.ResumeLayout(False)
        Me.PanelComponent1.ResumeLayout(False)
        Me.PanelCompPullback.ResumeLayout(False)
        Me.PanelComponent2.ResumeLayout(False)
        Me.GroupBoxVeiwer.ResumeLayout(False)
        Me.PanelMsgbox.ResumeLayout(False)
        Me.PanelViewControl.ResumeLayout(False)
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.GroupBoxEnvironment.ResumeLayout(False)
        Me.PanelEnvironment.ResumeLayout(False)
        Me.PanelEnvironToeHeel.ResumeLayout(False)
        Me.GroupBoxSearch.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageComp.ResumeLayout(False)
        Me.TabPageSettings.ResumeLayout(False)
        Me.TabPageLand.ResumeLayout(False)
        Me.GroupBoxJoint.ResumeLayout(False)
        Me.PanelSolderJointToeHeel1.ResumeLayout(False)
        Me.PanelSolderJointPeriphery.ResumeLayout(False)
        Me.GroupBoxLandPattern.ResumeLayout(False)
        Me.GroupBoxSatistics.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
