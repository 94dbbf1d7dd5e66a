Partial Class OSC
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OSC))
        Me.LabelLandName = New System.Windows.Forms.Label
        Me.LabelGXmin = New System.Windows.Forms.Label
        Me.txtGXmin = New System.Windows.Forms.Label
        Me.LabelE = New System.Windows.Forms.Label
        Me.txtE = New System.Windows.Forms.Label
        Me.txtR2 = New System.Windows.Forms.Label
        Me.txtR1 = New System.Windows.Forms.Label
        Me.txtV2 = New System.Windows.Forms.Label
        Me.txtV1 = New System.Windows.Forms.Label
        Me.txtC1 = New System.Windows.Forms.Label
        Me.txtY1 = New System.Windows.Forms.Label
        Me.txtX1 = New System.Windows.Forms.Label
        Me.txtZ1max = New System.Windows.Forms.Label
        Me.txtG1min = New System.Windows.Forms.Label
        Me.ButtonCalculate = New System.Windows.Forms.Button
        Me.LabelZ1max = New System.Windows.Forms.Label
        Me.LabelG1min = New System.Windows.Forms.Label
        Me.LabelR2 = New System.Windows.Forms.Label
        Me.LabelR1 = New System.Windows.Forms.Label
        Me.LabelV2 = New System.Windows.Forms.Label
        Me.LabelV1 = New System.Windows.Forms.Label
        Me.LabelC1 = New System.Windows.Forms.Label
        Me.LabelY1 = New System.Windows.Forms.Label
        Me.LabelX1 = New System.Windows.Forms.Label
        Me.GroupBoxComponent = New System.Windows.Forms.GroupBox
        Me.ButtonDemo = New System.Windows.Forms.Button
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonReset = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.PanelComponent1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxPins = New System.Windows.Forms.ComboBox
        Me.ComboBoxLeadStyle = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelPins = New System.Windows.Forms.Label
        Me.PanelCompSide2 = New System.Windows.Forms.Panel
        Me.TextBoxSL2Tol = New System.Windows.Forms.TextBox
        Me.LabelSTolerance = New System.Windows.Forms.Label
        Me.TextBoxSWTol = New System.Windows.Forms.TextBox
        Me.TextBoxSTTol = New System.Windows.Forms.TextBox
        Me.TextBoxSL1Tol = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.LabelSL2nom = New System.Windows.Forms.Label
        Me.LabelSWnom = New System.Windows.Forms.Label
        Me.LabelSL1nom = New System.Windows.Forms.Label
        Me.LabelSTnom = New System.Windows.Forms.Label
        Me.TextBoxSL2nom = New System.Windows.Forms.TextBox
        Me.TextBoxSPitch = New System.Windows.Forms.TextBox
        Me.LabelSPitch = New System.Windows.Forms.Label
        Me.LabelSHmax = New System.Windows.Forms.Label
        Me.TextBoxSHmax = New System.Windows.Forms.TextBox
        Me.TextBoxSWnom = New System.Windows.Forms.TextBox
        Me.TextBoxSL1nom = New System.Windows.Forms.TextBox
        Me.TextBoxSTnom = New System.Windows.Forms.TextBox
        Me.PanelCompCorner2 = New System.Windows.Forms.Panel
        Me.TextBoxCS2Tol = New System.Windows.Forms.TextBox
        Me.TextBoxCL2Tol = New System.Windows.Forms.TextBox
        Me.LabelCTolerance = New System.Windows.Forms.Label
        Me.TextBoxCS1Tol = New System.Windows.Forms.TextBox
        Me.TextBoxCL1Tol = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBoxCS2nom = New System.Windows.Forms.TextBox
        Me.TextBoxCS1nom = New System.Windows.Forms.TextBox
        Me.LabelCS2nom = New System.Windows.Forms.Label
        Me.LabelCL2nom = New System.Windows.Forms.Label
        Me.TextBoxCL2nom = New System.Windows.Forms.TextBox
        Me.txtCHmax = New System.Windows.Forms.Label
        Me.TextBoxCHmax = New System.Windows.Forms.TextBox
        Me.LabelCS1nom = New System.Windows.Forms.Label
        Me.LabelCL1nom = New System.Windows.Forms.Label
        Me.TextBoxCL1nom = New System.Windows.Forms.TextBox
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.PanelCompJL2 = New System.Windows.Forms.Panel
        Me.LabelJLTolerance = New System.Windows.Forms.Label
        Me.TextBoxJLWTol = New System.Windows.Forms.TextBox
        Me.TextBoxJLLTol = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelJLTCnom = New System.Windows.Forms.Label
        Me.LabelJLWnom = New System.Windows.Forms.Label
        Me.LabelJLLnom = New System.Windows.Forms.Label
        Me.TextBoxJLAmax = New System.Windows.Forms.TextBox
        Me.LabelJLHmax = New System.Windows.Forms.Label
        Me.TextBoxJLHmax = New System.Windows.Forms.TextBox
        Me.TextBoxJLWnom = New System.Windows.Forms.TextBox
        Me.TextBoxJLLnom = New System.Windows.Forms.TextBox
        Me.LabelJLBmax = New System.Windows.Forms.Label
        Me.TextBoxJLBmax = New System.Windows.Forms.TextBox
        Me.LabelJLAmax = New System.Windows.Forms.Label
        Me.TextBoxJLPitch = New System.Windows.Forms.TextBox
        Me.LabelJLPitch = New System.Windows.Forms.Label
        Me.TextBoxJLTCnom = New System.Windows.Forms.TextBox
        Me.PictureBoxViewer = New System.Windows.Forms.PictureBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItemHome = New System.Windows.Forms.MenuItem
        Me.MenuItemZoomIn = New System.Windows.Forms.MenuItem
        Me.MenuItemZoomOut = New System.Windows.Forms.MenuItem
        Me.MenuItemPanUp = New System.Windows.Forms.MenuItem
        Me.MenuItemPanDown = New System.Windows.Forms.MenuItem
        Me.MenuItemPanLeft = New System.Windows.Forms.MenuItem
        Me.MenuItemPanRight = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.GroupBoxVeiwer = New System.Windows.Forms.GroupBox
        Me.PanelMsgbox = New System.Windows.Forms.Panel
        Me.TextBoxWarnHeader = New System.Windows.Forms.TextBox
        Me.ButtonMsgboxSize = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxMessage = New System.Windows.Forms.TextBox
        Me.PanelViewControl = New System.Windows.Forms.Panel
        Me.CheckBoxCompOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxCYOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxSilkOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxAsyOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonLandTop = New System.Windows.Forms.RadioButton
        Me.CheckBoxLandOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonCYTop = New System.Windows.Forms.RadioButton
        Me.CheckBoxDimensOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonSilkTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonAsyTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonGoalsTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonCompTop = New System.Windows.Forms.RadioButton
        Me.CheckBoxGoalsOn = New System.Windows.Forms.CheckBox
        Me.PictureBoxWarn = New System.Windows.Forms.PictureBox
        Me.LabelGrid = New System.Windows.Forms.Label
        Me.txtGrid = New System.Windows.Forms.Label
        Me.CheckBoxGridOn = New System.Windows.Forms.CheckBox
        Me.LabelTop = New System.Windows.Forms.Label
        Me.LabelOn = New System.Windows.Forms.Label
        Me.CheckBoxPinNoOn = New System.Windows.Forms.CheckBox
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxSettings = New System.Windows.Forms.CheckBox
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.LabelMinGx = New System.Windows.Forms.Label
        Me.TextBoxAsyTol = New System.Windows.Forms.TextBox
        Me.LabelMinG = New System.Windows.Forms.Label
        Me.LabelFabTol = New System.Windows.Forms.Label
        Me.LabelSpaceMin = New System.Windows.Forms.Label
        Me.TextBoxZGRnd = New System.Windows.Forms.TextBox
        Me.LabelRoundoff = New System.Windows.Forms.Label
        Me.LabelDfltAsyTol = New System.Windows.Forms.Label
        Me.LabelXRnd = New System.Windows.Forms.Label
        Me.LabelTol = New System.Windows.Forms.Label
        Me.TextBoxXRnd = New System.Windows.Forms.TextBox
        Me.TextBoxMinGx = New System.Windows.Forms.TextBox
        Me.TextBoxMinG = New System.Windows.Forms.TextBox
        Me.TextBoxFabTol = New System.Windows.Forms.TextBox
        Me.LabelZG = New System.Windows.Forms.Label
        Me.GroupBoxEnvironment = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.PanelEnvironment = New System.Windows.Forms.Panel
        Me.PanelEnvironInnerOuter = New System.Windows.Forms.Panel
        Me.LabelInner = New System.Windows.Forms.Label
        Me.LabelOuter = New System.Windows.Forms.Label
        Me.TextBoxCYExcess = New System.Windows.Forms.TextBox
        Me.TextBoxInsideGoal = New System.Windows.Forms.TextBox
        Me.LabelGoal = New System.Windows.Forms.Label
        Me.LabelDfltCYExcess = New System.Windows.Forms.Label
        Me.TextBoxSideGoal = New System.Windows.Forms.TextBox
        Me.LabelOutside = New System.Windows.Forms.Label
        Me.txtOutside = New System.Windows.Forms.Label
        Me.TextBoxOutsideGoal = New System.Windows.Forms.TextBox
        Me.LabelSide = New System.Windows.Forms.Label
        Me.LabelInside = New System.Windows.Forms.Label
        Me.ComboBoxEnvironment = New System.Windows.Forms.ComboBox
        Me.txtSideMin = New System.Windows.Forms.Label
        Me.txtSideMax = New System.Windows.Forms.Label
        Me.txtInsideMax = New System.Windows.Forms.Label
        Me.txtInsideMin = New System.Windows.Forms.Label
        Me.txtOutsideMin = New System.Windows.Forms.Label
        Me.txtoutsideMax = New System.Windows.Forms.Label
        Me.GroupBoxSearch = New System.Windows.Forms.GroupBox
        Me.ButtonCloseSearch = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ButtonlibList = New System.Windows.Forms.Button
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageComp = New System.Windows.Forms.TabPage
        Me.PictureBoxPreview = New System.Windows.Forms.PictureBox
        Me.TabPageSettings = New System.Windows.Forms.TabPage
        Me.TabPageLand = New System.Windows.Forms.TabPage
        Me.TextBoxlandName = New System.Windows.Forms.TextBox
        Me.GroupBoxJoint = New System.Windows.Forms.GroupBox
        Me.PanelSolderJointOuterInner = New System.Windows.Forms.Panel
        Me.LabelOuterGoal = New System.Windows.Forms.Label
        Me.LabelOuterMin = New System.Windows.Forms.Label
        Me.LabelouterMax = New System.Windows.Forms.Label
        Me.LabelInnerMax = New System.Windows.Forms.Label
        Me.LabelInnerGoal = New System.Windows.Forms.Label
        Me.LabelInnerMin = New System.Windows.Forms.Label
        Me.LabelOutsideMax = New System.Windows.Forms.Label
        Me.LabelOutsideGoal = New System.Windows.Forms.Label
        Me.LabelOutsideMin = New System.Windows.Forms.Label
        Me.LabelInsideGoal = New System.Windows.Forms.Label
        Me.LabelInsideMin = New System.Windows.Forms.Label
        Me.LabelInsideMax = New System.Windows.Forms.Label
        Me.LabelSideGoal = New System.Windows.Forms.Label
        Me.LabelSideMax = New System.Windows.Forms.Label
        Me.LabelSideMin = New System.Windows.Forms.Label
        Me.txtInsideGoal = New System.Windows.Forms.Label
        Me.txtSideGoal = New System.Windows.Forms.Label
        Me.txtOutsideGoal = New System.Windows.Forms.Label
        Me.PanelSolderJointOutside2 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBoxLandPattern = New System.Windows.Forms.GroupBox
        Me.GroupBoxSatistics = New System.Windows.Forms.GroupBox
        Me.LabelZ2max = New System.Windows.Forms.Label
        Me.LabelG2min = New System.Windows.Forms.Label
        Me.txtG2min = New System.Windows.Forms.Label
        Me.txtZ2max = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonWizard = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonWeb = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparator2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPref = New System.Windows.Forms.ToolBarButton
        Me.GroupBoxComponent.SuspendLayout()
        Me.PanelComponent1.SuspendLayout()
        Me.PanelCompSide2.SuspendLayout()
        Me.PanelCompCorner2.SuspendLayout()
        Me.PanelCompJL2.SuspendLayout()
        Me.GroupBoxVeiwer.SuspendLayout()
        Me.PanelMsgbox.SuspendLayout()
        Me.PanelViewControl.SuspendLayout()
        Me.GroupBoxSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.GroupBoxEnvironment.SuspendLayout()
        Me.PanelEnvironment.SuspendLayout()
        Me.PanelEnvironInnerOuter.SuspendLayout()
        Me.GroupBoxSearch.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageComp.SuspendLayout()
        Me.TabPageSettings.SuspendLayout()
        Me.TabPageLand.SuspendLayout()
        Me.GroupBoxJoint.SuspendLayout()
        Me.PanelSolderJointOuterInner.SuspendLayout()
        Me.PanelSolderJointOutside2.SuspendLayout()
        Me.GroupBoxLandPattern.SuspendLayout()
        Me.GroupBoxSatistics.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelLandName
        '
        Me.LabelLandName.Location = New System.Drawing.Point(24, 8)
        Me.LabelLandName.Name = "LabelLandName"
        Me.LabelLandName.Size = New System.Drawing.Size(224, 16)
        Me.LabelLandName.TabIndex = 469
        Me.LabelLandName.Text = "Name:"
        Me.LabelLandName.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LabelGXmin
        '
        Me.LabelGXmin.Location = New System.Drawing.Point(80, 80)
        Me.LabelGXmin.Name = "LabelGXmin"
        Me.LabelGXmin.Size = New System.Drawing.Size(40, 16)
        Me.LabelGXmin.TabIndex = 452
        Me.LabelGXmin.Text = "GXmin"
        Me.LabelGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGXmin
        '
        Me.txtGXmin.BackColor = System.Drawing.SystemColors.Info
        Me.txtGXmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGXmin.Location = New System.Drawing.Point(128, 80)
        Me.txtGXmin.Name = "txtGXmin"
        Me.txtGXmin.Size = New System.Drawing.Size(48, 16)
        Me.txtGXmin.TabIndex = 402
        Me.txtGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelE
        '
        Me.LabelE.Location = New System.Drawing.Point(32, 16)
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
        Me.txtR2.Location = New System.Drawing.Point(128, 128)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(48, 16)
        Me.txtR2.TabIndex = 417
        Me.txtR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR1
        '
        Me.txtR1.BackColor = System.Drawing.SystemColors.Info
        Me.txtR1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR1.Location = New System.Drawing.Point(128, 112)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(48, 16)
        Me.txtR1.TabIndex = 416
        Me.txtR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV2
        '
        Me.txtV2.BackColor = System.Drawing.SystemColors.Info
        Me.txtV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV2.Location = New System.Drawing.Point(128, 96)
        Me.txtV2.Name = "txtV2"
        Me.txtV2.Size = New System.Drawing.Size(48, 16)
        Me.txtV2.TabIndex = 415
        Me.txtV2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV1
        '
        Me.txtV1.BackColor = System.Drawing.SystemColors.Info
        Me.txtV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV1.Location = New System.Drawing.Point(128, 80)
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
        Me.ButtonCalculate.Location = New System.Drawing.Point(8, 312)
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
        Me.LabelR2.Location = New System.Drawing.Point(40, 128)
        Me.LabelR2.Name = "LabelR2"
        Me.LabelR2.Size = New System.Drawing.Size(80, 16)
        Me.LabelR2.TabIndex = 467
        Me.LabelR2.Text = "Silkscreen R2"
        Me.LabelR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR1
        '
        Me.LabelR1.Location = New System.Drawing.Point(32, 112)
        Me.LabelR1.Name = "LabelR1"
        Me.LabelR1.Size = New System.Drawing.Size(88, 16)
        Me.LabelR1.TabIndex = 466
        Me.LabelR1.Text = "Silkscreen R1"
        Me.LabelR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV2
        '
        Me.LabelV2.Location = New System.Drawing.Point(32, 96)
        Me.LabelV2.Name = "LabelV2"
        Me.LabelV2.Size = New System.Drawing.Size(88, 16)
        Me.LabelV2.TabIndex = 465
        Me.LabelV2.Text = "Courtyard V2"
        Me.LabelV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV1
        '
        Me.LabelV1.Location = New System.Drawing.Point(32, 80)
        Me.LabelV1.Name = "LabelV1"
        Me.LabelV1.Size = New System.Drawing.Size(88, 16)
        Me.LabelV1.TabIndex = 464
        Me.LabelV1.Text = "Courtyard V1"
        Me.LabelV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelC1
        '
        Me.LabelC1.Location = New System.Drawing.Point(32, 64)
        Me.LabelC1.Name = "LabelC1"
        Me.LabelC1.Size = New System.Drawing.Size(88, 16)
        Me.LabelC1.TabIndex = 462
        Me.LabelC1.Text = "Pad Space C1"
        Me.LabelC1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelY1
        '
        Me.LabelY1.Location = New System.Drawing.Point(32, 48)
        Me.LabelY1.Name = "LabelY1"
        Me.LabelY1.Size = New System.Drawing.Size(88, 16)
        Me.LabelY1.TabIndex = 460
        Me.LabelY1.Text = "Pad Y1"
        Me.LabelY1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(32, 32)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(88, 16)
        Me.LabelX1.TabIndex = 458
        Me.LabelX1.Text = "Pad X1"
        Me.LabelX1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxComponent
        '
        Me.GroupBoxComponent.Controls.Add(Me.ButtonDemo)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonSearch)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonReset)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonOK)
        Me.GroupBoxComponent.Controls.Add(Me.PanelComponent1)
        Me.GroupBoxComponent.Controls.Add(Me.PanelCompSide2)
        Me.GroupBoxComponent.Controls.Add(Me.PanelCompCorner2)
        Me.GroupBoxComponent.Controls.Add(Me.PanelCompJL2)
        Me.GroupBoxComponent.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxComponent.Name = "GroupBoxComponent"
        Me.GroupBoxComponent.Size = New System.Drawing.Size(248, 312)
        Me.GroupBoxComponent.TabIndex = 0
        Me.GroupBoxComponent.TabStop = False
        Me.GroupBoxComponent.Text = "Component Data"
        '
        'ButtonDemo
        '
        Me.ButtonDemo.Location = New System.Drawing.Point(176, 88)
        Me.ButtonDemo.Name = "ButtonDemo"
        Me.ButtonDemo.Size = New System.Drawing.Size(64, 24)
        Me.ButtonDemo.TabIndex = 17
        Me.ButtonDemo.TabStop = False
        Me.ButtonDemo.Text = "Demo"
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(176, 136)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(64, 24)
        Me.ButtonSearch.TabIndex = 19
        Me.ButtonSearch.TabStop = False
        Me.ButtonSearch.Text = "Search"
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(176, 112)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(64, 24)
        Me.ButtonReset.TabIndex = 18
        Me.ButtonReset.TabStop = False
        Me.ButtonReset.Text = "Reset"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(176, 176)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 20
        Me.ButtonOK.TabStop = False
        Me.ButtonOK.Text = "OK"
        '
        'PanelComponent1
        '
        Me.PanelComponent1.Controls.Add(Me.Label2)
        Me.PanelComponent1.Controls.Add(Me.ComboBoxPins)
        Me.PanelComponent1.Controls.Add(Me.ComboBoxLeadStyle)
        Me.PanelComponent1.Controls.Add(Me.Label1)
        Me.PanelComponent1.Controls.Add(Me.LabelPins)
        Me.PanelComponent1.Location = New System.Drawing.Point(8, 16)
        Me.PanelComponent1.Name = "PanelComponent1"
        Me.PanelComponent1.Size = New System.Drawing.Size(232, 72)
        Me.PanelComponent1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(104, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 32)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "(Pins and Tol. are not search options)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxPins
        '
        Me.ComboBoxPins.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxPins.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPins.DropDownWidth = 56
        Me.ComboBoxPins.ItemHeight = 13
        Me.ComboBoxPins.Items.AddRange(New Object() {"4", "6"})
        Me.ComboBoxPins.Location = New System.Drawing.Point(48, 48)
        Me.ComboBoxPins.MaxDropDownItems = 10
        Me.ComboBoxPins.Name = "ComboBoxPins"
        Me.ComboBoxPins.Size = New System.Drawing.Size(48, 21)
        Me.ComboBoxPins.TabIndex = 3
        '
        'ComboBoxLeadStyle
        '
        Me.ComboBoxLeadStyle.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxLeadStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLeadStyle.DropDownWidth = 104
        Me.ComboBoxLeadStyle.ItemHeight = 13
        Me.ComboBoxLeadStyle.Items.AddRange(New Object() {"Corner concave", "Side flat/concave", "J lead", "L bend"})
        Me.ComboBoxLeadStyle.Location = New System.Drawing.Point(72, 8)
        Me.ComboBoxLeadStyle.MaxDropDownItems = 10
        Me.ComboBoxLeadStyle.Name = "ComboBoxLeadStyle"
        Me.ComboBoxLeadStyle.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxLeadStyle.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Lead Style"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelPins
        '
        Me.LabelPins.Location = New System.Drawing.Point(8, 48)
        Me.LabelPins.Name = "LabelPins"
        Me.LabelPins.Size = New System.Drawing.Size(32, 16)
        Me.LabelPins.TabIndex = 51
        Me.LabelPins.Text = "Pins"
        Me.LabelPins.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PanelCompSide2
        '
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSL2Tol)
        Me.PanelCompSide2.Controls.Add(Me.LabelSTolerance)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSWTol)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSTTol)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSL1Tol)
        Me.PanelCompSide2.Controls.Add(Me.Label17)
        Me.PanelCompSide2.Controls.Add(Me.Label15)
        Me.PanelCompSide2.Controls.Add(Me.Label14)
        Me.PanelCompSide2.Controls.Add(Me.Label13)
        Me.PanelCompSide2.Controls.Add(Me.LabelSL2nom)
        Me.PanelCompSide2.Controls.Add(Me.LabelSWnom)
        Me.PanelCompSide2.Controls.Add(Me.LabelSL1nom)
        Me.PanelCompSide2.Controls.Add(Me.LabelSTnom)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSL2nom)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSPitch)
        Me.PanelCompSide2.Controls.Add(Me.LabelSPitch)
        Me.PanelCompSide2.Controls.Add(Me.LabelSHmax)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSHmax)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSWnom)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSL1nom)
        Me.PanelCompSide2.Controls.Add(Me.TextBoxSTnom)
        Me.PanelCompSide2.Location = New System.Drawing.Point(8, 88)
        Me.PanelCompSide2.Name = "PanelCompSide2"
        Me.PanelCompSide2.Size = New System.Drawing.Size(160, 176)
        Me.PanelCompSide2.TabIndex = 4
        '
        'TextBoxSL2Tol
        '
        Me.TextBoxSL2Tol.AutoSize = False
        Me.TextBoxSL2Tol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSL2Tol.Location = New System.Drawing.Point(112, 32)
        Me.TextBoxSL2Tol.Name = "TextBoxSL2Tol"
        Me.TextBoxSL2Tol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxSL2Tol.TabIndex = 8
        Me.TextBoxSL2Tol.Text = ".2"
        Me.TextBoxSL2Tol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSTolerance
        '
        Me.LabelSTolerance.Location = New System.Drawing.Point(112, 0)
        Me.LabelSTolerance.Name = "LabelSTolerance"
        Me.LabelSTolerance.Size = New System.Drawing.Size(40, 16)
        Me.LabelSTolerance.TabIndex = 101
        Me.LabelSTolerance.Text = "Tol."
        Me.LabelSTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxSWTol
        '
        Me.TextBoxSWTol.AutoSize = False
        Me.TextBoxSWTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSWTol.Location = New System.Drawing.Point(112, 64)
        Me.TextBoxSWTol.Name = "TextBoxSWTol"
        Me.TextBoxSWTol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxSWTol.TabIndex = 14
        Me.TextBoxSWTol.Text = ".1"
        Me.TextBoxSWTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSTTol
        '
        Me.TextBoxSTTol.AutoSize = False
        Me.TextBoxSTTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSTTol.Location = New System.Drawing.Point(112, 48)
        Me.TextBoxSTTol.Name = "TextBoxSTTol"
        Me.TextBoxSTTol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxSTTol.TabIndex = 12
        Me.TextBoxSTTol.Text = ".1"
        Me.TextBoxSTTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSL1Tol
        '
        Me.TextBoxSL1Tol.AutoSize = False
        Me.TextBoxSL1Tol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSL1Tol.Location = New System.Drawing.Point(112, 16)
        Me.TextBoxSL1Tol.Name = "TextBoxSL1Tol"
        Me.TextBoxSL1Tol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxSL1Tol.TabIndex = 6
        Me.TextBoxSL1Tol.Text = ".2"
        Me.TextBoxSL1Tol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 16)
        Me.Label17.TabIndex = 99
        Me.Label17.Text = "±"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(96, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 97
        Me.Label15.Text = "±"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(96, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 16)
        Me.Label14.TabIndex = 96
        Me.Label14.Text = "±"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(96, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 95
        Me.Label13.Text = "±"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSL2nom
        '
        Me.LabelSL2nom.Location = New System.Drawing.Point(0, 32)
        Me.LabelSL2nom.Name = "LabelSL2nom"
        Me.LabelSL2nom.Size = New System.Drawing.Size(40, 16)
        Me.LabelSL2nom.TabIndex = 88
        Me.LabelSL2nom.Text = "L2nom"
        Me.LabelSL2nom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSWnom
        '
        Me.LabelSWnom.Location = New System.Drawing.Point(0, 64)
        Me.LabelSWnom.Name = "LabelSWnom"
        Me.LabelSWnom.Size = New System.Drawing.Size(40, 16)
        Me.LabelSWnom.TabIndex = 86
        Me.LabelSWnom.Text = "Wnom"
        Me.LabelSWnom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSL1nom
        '
        Me.LabelSL1nom.Location = New System.Drawing.Point(0, 16)
        Me.LabelSL1nom.Name = "LabelSL1nom"
        Me.LabelSL1nom.Size = New System.Drawing.Size(40, 16)
        Me.LabelSL1nom.TabIndex = 84
        Me.LabelSL1nom.Text = "L1nom"
        Me.LabelSL1nom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSTnom
        '
        Me.LabelSTnom.Location = New System.Drawing.Point(0, 48)
        Me.LabelSTnom.Name = "LabelSTnom"
        Me.LabelSTnom.Size = New System.Drawing.Size(40, 16)
        Me.LabelSTnom.TabIndex = 87
        Me.LabelSTnom.Text = "Tnom"
        Me.LabelSTnom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSL2nom
        '
        Me.TextBoxSL2nom.AutoSize = False
        Me.TextBoxSL2nom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSL2nom.Location = New System.Drawing.Point(48, 32)
        Me.TextBoxSL2nom.Name = "TextBoxSL2nom"
        Me.TextBoxSL2nom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSL2nom.TabIndex = 7
        Me.TextBoxSL2nom.Text = ""
        Me.TextBoxSL2nom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSPitch
        '
        Me.TextBoxSPitch.AutoSize = False
        Me.TextBoxSPitch.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSPitch.Location = New System.Drawing.Point(48, 0)
        Me.TextBoxSPitch.Name = "TextBoxSPitch"
        Me.TextBoxSPitch.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSPitch.TabIndex = 4
        Me.TextBoxSPitch.Text = ""
        Me.TextBoxSPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSPitch
        '
        Me.LabelSPitch.Location = New System.Drawing.Point(0, 0)
        Me.LabelSPitch.Name = "LabelSPitch"
        Me.LabelSPitch.Size = New System.Drawing.Size(40, 16)
        Me.LabelSPitch.TabIndex = 82
        Me.LabelSPitch.Text = "Pitch"
        Me.LabelSPitch.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSHmax
        '
        Me.LabelSHmax.Location = New System.Drawing.Point(0, 80)
        Me.LabelSHmax.Name = "LabelSHmax"
        Me.LabelSHmax.Size = New System.Drawing.Size(40, 16)
        Me.LabelSHmax.TabIndex = 61
        Me.LabelSHmax.Text = "Hmax"
        Me.LabelSHmax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSHmax
        '
        Me.TextBoxSHmax.AutoSize = False
        Me.TextBoxSHmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSHmax.Location = New System.Drawing.Point(48, 80)
        Me.TextBoxSHmax.Name = "TextBoxSHmax"
        Me.TextBoxSHmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSHmax.TabIndex = 15
        Me.TextBoxSHmax.Text = ""
        Me.TextBoxSHmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSWnom
        '
        Me.TextBoxSWnom.AutoSize = False
        Me.TextBoxSWnom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSWnom.Location = New System.Drawing.Point(48, 64)
        Me.TextBoxSWnom.Name = "TextBoxSWnom"
        Me.TextBoxSWnom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSWnom.TabIndex = 13
        Me.TextBoxSWnom.Text = ""
        Me.TextBoxSWnom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSL1nom
        '
        Me.TextBoxSL1nom.AutoSize = False
        Me.TextBoxSL1nom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSL1nom.Location = New System.Drawing.Point(48, 16)
        Me.TextBoxSL1nom.Name = "TextBoxSL1nom"
        Me.TextBoxSL1nom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSL1nom.TabIndex = 5
        Me.TextBoxSL1nom.Text = ""
        Me.TextBoxSL1nom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSTnom
        '
        Me.TextBoxSTnom.AutoSize = False
        Me.TextBoxSTnom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSTnom.Location = New System.Drawing.Point(48, 48)
        Me.TextBoxSTnom.Name = "TextBoxSTnom"
        Me.TextBoxSTnom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSTnom.TabIndex = 11
        Me.TextBoxSTnom.Text = ""
        Me.TextBoxSTnom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PanelCompCorner2
        '
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCS2Tol)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCL2Tol)
        Me.PanelCompCorner2.Controls.Add(Me.LabelCTolerance)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCS1Tol)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCL1Tol)
        Me.PanelCompCorner2.Controls.Add(Me.Label20)
        Me.PanelCompCorner2.Controls.Add(Me.Label21)
        Me.PanelCompCorner2.Controls.Add(Me.Label22)
        Me.PanelCompCorner2.Controls.Add(Me.Label23)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCS2nom)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCS1nom)
        Me.PanelCompCorner2.Controls.Add(Me.LabelCS2nom)
        Me.PanelCompCorner2.Controls.Add(Me.LabelCL2nom)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCL2nom)
        Me.PanelCompCorner2.Controls.Add(Me.txtCHmax)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCHmax)
        Me.PanelCompCorner2.Controls.Add(Me.LabelCS1nom)
        Me.PanelCompCorner2.Controls.Add(Me.LabelCL1nom)
        Me.PanelCompCorner2.Controls.Add(Me.TextBoxCL1nom)
        Me.PanelCompCorner2.Controls.Add(Me.LabelUnits)
        Me.PanelCompCorner2.Location = New System.Drawing.Point(8, 88)
        Me.PanelCompCorner2.Name = "PanelCompCorner2"
        Me.PanelCompCorner2.Size = New System.Drawing.Size(160, 176)
        Me.PanelCompCorner2.TabIndex = 4
        '
        'TextBoxCS2Tol
        '
        Me.TextBoxCS2Tol.AutoSize = False
        Me.TextBoxCS2Tol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCS2Tol.Location = New System.Drawing.Point(112, 64)
        Me.TextBoxCS2Tol.Name = "TextBoxCS2Tol"
        Me.TextBoxCS2Tol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxCS2Tol.TabIndex = 11
        Me.TextBoxCS2Tol.Text = ".15"
        Me.TextBoxCS2Tol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCL2Tol
        '
        Me.TextBoxCL2Tol.AutoSize = False
        Me.TextBoxCL2Tol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCL2Tol.Location = New System.Drawing.Point(112, 32)
        Me.TextBoxCL2Tol.Name = "TextBoxCL2Tol"
        Me.TextBoxCL2Tol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxCL2Tol.TabIndex = 7
        Me.TextBoxCL2Tol.Text = ".2"
        Me.TextBoxCL2Tol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCTolerance
        '
        Me.LabelCTolerance.Location = New System.Drawing.Point(112, 0)
        Me.LabelCTolerance.Name = "LabelCTolerance"
        Me.LabelCTolerance.Size = New System.Drawing.Size(40, 16)
        Me.LabelCTolerance.TabIndex = 112
        Me.LabelCTolerance.Text = "Tol."
        Me.LabelCTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxCS1Tol
        '
        Me.TextBoxCS1Tol.AutoSize = False
        Me.TextBoxCS1Tol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCS1Tol.Location = New System.Drawing.Point(112, 48)
        Me.TextBoxCS1Tol.Name = "TextBoxCS1Tol"
        Me.TextBoxCS1Tol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxCS1Tol.TabIndex = 9
        Me.TextBoxCS1Tol.Text = ".15"
        Me.TextBoxCS1Tol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCL1Tol
        '
        Me.TextBoxCL1Tol.AutoSize = False
        Me.TextBoxCL1Tol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCL1Tol.Location = New System.Drawing.Point(112, 16)
        Me.TextBoxCL1Tol.Name = "TextBoxCL1Tol"
        Me.TextBoxCL1Tol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxCL1Tol.TabIndex = 5
        Me.TextBoxCL1Tol.Text = ".2"
        Me.TextBoxCL1Tol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(96, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 16)
        Me.Label20.TabIndex = 109
        Me.Label20.Text = "±"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(96, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(16, 16)
        Me.Label21.TabIndex = 108
        Me.Label21.Text = "±"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(96, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(16, 16)
        Me.Label22.TabIndex = 107
        Me.Label22.Text = "±"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(96, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(16, 16)
        Me.Label23.TabIndex = 106
        Me.Label23.Text = "±"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxCS2nom
        '
        Me.TextBoxCS2nom.AutoSize = False
        Me.TextBoxCS2nom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCS2nom.Location = New System.Drawing.Point(48, 64)
        Me.TextBoxCS2nom.Name = "TextBoxCS2nom"
        Me.TextBoxCS2nom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCS2nom.TabIndex = 10
        Me.TextBoxCS2nom.Text = ""
        Me.TextBoxCS2nom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCS1nom
        '
        Me.TextBoxCS1nom.AutoSize = False
        Me.TextBoxCS1nom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCS1nom.Location = New System.Drawing.Point(48, 48)
        Me.TextBoxCS1nom.Name = "TextBoxCS1nom"
        Me.TextBoxCS1nom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCS1nom.TabIndex = 8
        Me.TextBoxCS1nom.Text = ""
        Me.TextBoxCS1nom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCS2nom
        '
        Me.LabelCS2nom.Location = New System.Drawing.Point(0, 64)
        Me.LabelCS2nom.Name = "LabelCS2nom"
        Me.LabelCS2nom.Size = New System.Drawing.Size(40, 16)
        Me.LabelCS2nom.TabIndex = 86
        Me.LabelCS2nom.Text = "S2nom"
        Me.LabelCS2nom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelCL2nom
        '
        Me.LabelCL2nom.Location = New System.Drawing.Point(0, 32)
        Me.LabelCL2nom.Name = "LabelCL2nom"
        Me.LabelCL2nom.Size = New System.Drawing.Size(40, 16)
        Me.LabelCL2nom.TabIndex = 83
        Me.LabelCL2nom.Text = "L2nom"
        Me.LabelCL2nom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCL2nom
        '
        Me.TextBoxCL2nom.AutoSize = False
        Me.TextBoxCL2nom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCL2nom.Location = New System.Drawing.Point(48, 32)
        Me.TextBoxCL2nom.Name = "TextBoxCL2nom"
        Me.TextBoxCL2nom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCL2nom.TabIndex = 6
        Me.TextBoxCL2nom.Text = ""
        Me.TextBoxCL2nom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCHmax
        '
        Me.txtCHmax.Location = New System.Drawing.Point(0, 80)
        Me.txtCHmax.Name = "txtCHmax"
        Me.txtCHmax.Size = New System.Drawing.Size(40, 16)
        Me.txtCHmax.TabIndex = 61
        Me.txtCHmax.Text = "Hmax"
        Me.txtCHmax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCHmax
        '
        Me.TextBoxCHmax.AutoSize = False
        Me.TextBoxCHmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHmax.Location = New System.Drawing.Point(48, 80)
        Me.TextBoxCHmax.Name = "TextBoxCHmax"
        Me.TextBoxCHmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCHmax.TabIndex = 16
        Me.TextBoxCHmax.Text = ""
        Me.TextBoxCHmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCS1nom
        '
        Me.LabelCS1nom.Location = New System.Drawing.Point(0, 48)
        Me.LabelCS1nom.Name = "LabelCS1nom"
        Me.LabelCS1nom.Size = New System.Drawing.Size(40, 16)
        Me.LabelCS1nom.TabIndex = 56
        Me.LabelCS1nom.Text = "S1nom"
        Me.LabelCS1nom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelCL1nom
        '
        Me.LabelCL1nom.Location = New System.Drawing.Point(0, 16)
        Me.LabelCL1nom.Name = "LabelCL1nom"
        Me.LabelCL1nom.Size = New System.Drawing.Size(40, 16)
        Me.LabelCL1nom.TabIndex = 55
        Me.LabelCL1nom.Text = "L1nom"
        Me.LabelCL1nom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCL1nom
        '
        Me.TextBoxCL1nom.AutoSize = False
        Me.TextBoxCL1nom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCL1nom.Location = New System.Drawing.Point(48, 16)
        Me.TextBoxCL1nom.Name = "TextBoxCL1nom"
        Me.TextBoxCL1nom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCL1nom.TabIndex = 4
        Me.TextBoxCL1nom.Text = ""
        Me.TextBoxCL1nom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelUnits
        '
        Me.LabelUnits.Location = New System.Drawing.Point(24, 104)
        Me.LabelUnits.Name = "LabelUnits"
        Me.LabelUnits.Size = New System.Drawing.Size(96, 16)
        Me.LabelUnits.TabIndex = 637
        Me.LabelUnits.Text = "(Units are in mm)"
        Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelCompJL2
        '
        Me.PanelCompJL2.Controls.Add(Me.LabelJLTolerance)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLWTol)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLLTol)
        Me.PanelCompJL2.Controls.Add(Me.Label10)
        Me.PanelCompJL2.Controls.Add(Me.Label9)
        Me.PanelCompJL2.Controls.Add(Me.Label6)
        Me.PanelCompJL2.Controls.Add(Me.LabelJLTCnom)
        Me.PanelCompJL2.Controls.Add(Me.LabelJLWnom)
        Me.PanelCompJL2.Controls.Add(Me.LabelJLLnom)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLAmax)
        Me.PanelCompJL2.Controls.Add(Me.LabelJLHmax)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLHmax)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLWnom)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLLnom)
        Me.PanelCompJL2.Controls.Add(Me.LabelJLBmax)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLBmax)
        Me.PanelCompJL2.Controls.Add(Me.LabelJLAmax)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLPitch)
        Me.PanelCompJL2.Controls.Add(Me.LabelJLPitch)
        Me.PanelCompJL2.Controls.Add(Me.TextBoxJLTCnom)
        Me.PanelCompJL2.Location = New System.Drawing.Point(8, 88)
        Me.PanelCompJL2.Name = "PanelCompJL2"
        Me.PanelCompJL2.Size = New System.Drawing.Size(160, 176)
        Me.PanelCompJL2.TabIndex = 4
        '
        'LabelJLTolerance
        '
        Me.LabelJLTolerance.Location = New System.Drawing.Point(112, 0)
        Me.LabelJLTolerance.Name = "LabelJLTolerance"
        Me.LabelJLTolerance.Size = New System.Drawing.Size(40, 16)
        Me.LabelJLTolerance.TabIndex = 95
        Me.LabelJLTolerance.Text = "Tol."
        Me.LabelJLTolerance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxJLWTol
        '
        Me.TextBoxJLWTol.AutoSize = False
        Me.TextBoxJLWTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLWTol.Location = New System.Drawing.Point(112, 48)
        Me.TextBoxJLWTol.Name = "TextBoxJLWTol"
        Me.TextBoxJLWTol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxJLWTol.TabIndex = 12
        Me.TextBoxJLWTol.Text = ".15"
        Me.TextBoxJLWTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxJLLTol
        '
        Me.TextBoxJLLTol.AutoSize = False
        Me.TextBoxJLLTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLLTol.Location = New System.Drawing.Point(112, 16)
        Me.TextBoxJLLTol.Name = "TextBoxJLLTol"
        Me.TextBoxJLLTol.Size = New System.Drawing.Size(40, 16)
        Me.TextBoxJLLTol.TabIndex = 6
        Me.TextBoxJLLTol.Text = ".2"
        Me.TextBoxJLLTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(96, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 94
        Me.Label10.Text = "±"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(96, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 16)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "±"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(96, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 16)
        Me.Label6.TabIndex = 90
        Me.Label6.Text = "±"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelJLTCnom
        '
        Me.LabelJLTCnom.Location = New System.Drawing.Point(-8, 32)
        Me.LabelJLTCnom.Name = "LabelJLTCnom"
        Me.LabelJLTCnom.Size = New System.Drawing.Size(48, 16)
        Me.LabelJLTCnom.TabIndex = 89
        Me.LabelJLTCnom.Text = "TCnom"
        Me.LabelJLTCnom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelJLWnom
        '
        Me.LabelJLWnom.Location = New System.Drawing.Point(0, 48)
        Me.LabelJLWnom.Name = "LabelJLWnom"
        Me.LabelJLWnom.Size = New System.Drawing.Size(40, 16)
        Me.LabelJLWnom.TabIndex = 86
        Me.LabelJLWnom.Text = "Wnom"
        Me.LabelJLWnom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelJLLnom
        '
        Me.LabelJLLnom.Location = New System.Drawing.Point(8, 16)
        Me.LabelJLLnom.Name = "LabelJLLnom"
        Me.LabelJLLnom.Size = New System.Drawing.Size(32, 16)
        Me.LabelJLLnom.TabIndex = 84
        Me.LabelJLLnom.Text = "Lnom"
        Me.LabelJLLnom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxJLAmax
        '
        Me.TextBoxJLAmax.AutoSize = False
        Me.TextBoxJLAmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLAmax.Location = New System.Drawing.Point(48, 64)
        Me.TextBoxJLAmax.Name = "TextBoxJLAmax"
        Me.TextBoxJLAmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxJLAmax.TabIndex = 13
        Me.TextBoxJLAmax.Text = ""
        Me.TextBoxJLAmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelJLHmax
        '
        Me.LabelJLHmax.Location = New System.Drawing.Point(-8, 96)
        Me.LabelJLHmax.Name = "LabelJLHmax"
        Me.LabelJLHmax.Size = New System.Drawing.Size(48, 16)
        Me.LabelJLHmax.TabIndex = 61
        Me.LabelJLHmax.Text = "Hmax"
        Me.LabelJLHmax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxJLHmax
        '
        Me.TextBoxJLHmax.AutoSize = False
        Me.TextBoxJLHmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLHmax.Location = New System.Drawing.Point(48, 96)
        Me.TextBoxJLHmax.Name = "TextBoxJLHmax"
        Me.TextBoxJLHmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxJLHmax.TabIndex = 15
        Me.TextBoxJLHmax.Text = ""
        Me.TextBoxJLHmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxJLWnom
        '
        Me.TextBoxJLWnom.AutoSize = False
        Me.TextBoxJLWnom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLWnom.Location = New System.Drawing.Point(48, 48)
        Me.TextBoxJLWnom.Name = "TextBoxJLWnom"
        Me.TextBoxJLWnom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxJLWnom.TabIndex = 11
        Me.TextBoxJLWnom.Text = ""
        Me.TextBoxJLWnom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxJLLnom
        '
        Me.TextBoxJLLnom.AutoSize = False
        Me.TextBoxJLLnom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLLnom.Location = New System.Drawing.Point(48, 16)
        Me.TextBoxJLLnom.Name = "TextBoxJLLnom"
        Me.TextBoxJLLnom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxJLLnom.TabIndex = 5
        Me.TextBoxJLLnom.Text = ""
        Me.TextBoxJLLnom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelJLBmax
        '
        Me.LabelJLBmax.Location = New System.Drawing.Point(-8, 80)
        Me.LabelJLBmax.Name = "LabelJLBmax"
        Me.LabelJLBmax.Size = New System.Drawing.Size(48, 16)
        Me.LabelJLBmax.TabIndex = 60
        Me.LabelJLBmax.Text = "Bmax"
        Me.LabelJLBmax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxJLBmax
        '
        Me.TextBoxJLBmax.AutoSize = False
        Me.TextBoxJLBmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLBmax.Location = New System.Drawing.Point(48, 80)
        Me.TextBoxJLBmax.Name = "TextBoxJLBmax"
        Me.TextBoxJLBmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxJLBmax.TabIndex = 14
        Me.TextBoxJLBmax.Text = ""
        Me.TextBoxJLBmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelJLAmax
        '
        Me.LabelJLAmax.Location = New System.Drawing.Point(-8, 64)
        Me.LabelJLAmax.Name = "LabelJLAmax"
        Me.LabelJLAmax.Size = New System.Drawing.Size(48, 16)
        Me.LabelJLAmax.TabIndex = 59
        Me.LabelJLAmax.Text = "Amax"
        Me.LabelJLAmax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxJLPitch
        '
        Me.TextBoxJLPitch.AutoSize = False
        Me.TextBoxJLPitch.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLPitch.Location = New System.Drawing.Point(48, 0)
        Me.TextBoxJLPitch.Name = "TextBoxJLPitch"
        Me.TextBoxJLPitch.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxJLPitch.TabIndex = 4
        Me.TextBoxJLPitch.Text = ""
        Me.TextBoxJLPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelJLPitch
        '
        Me.LabelJLPitch.Location = New System.Drawing.Point(0, 0)
        Me.LabelJLPitch.Name = "LabelJLPitch"
        Me.LabelJLPitch.Size = New System.Drawing.Size(40, 16)
        Me.LabelJLPitch.TabIndex = 52
        Me.LabelJLPitch.Text = "Pitch"
        Me.LabelJLPitch.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxJLTCnom
        '
        Me.TextBoxJLTCnom.AutoSize = False
        Me.TextBoxJLTCnom.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxJLTCnom.Location = New System.Drawing.Point(48, 32)
        Me.TextBoxJLTCnom.Name = "TextBoxJLTCnom"
        Me.TextBoxJLTCnom.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxJLTCnom.TabIndex = 7
        Me.TextBoxJLTCnom.Text = ""
        Me.TextBoxJLTCnom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.PictureBoxViewer.Size = New System.Drawing.Size(552, 584)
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
        Me.GroupBoxVeiwer.Controls.Add(Me.PictureBoxWarn)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.txtGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxGridOn)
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
        Me.PanelMsgbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelMsgbox.BackColor = System.Drawing.SystemColors.Desktop
        Me.PanelMsgbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMsgbox.Controls.Add(Me.TextBoxWarnHeader)
        Me.PanelMsgbox.Controls.Add(Me.ButtonMsgboxSize)
        Me.PanelMsgbox.Controls.Add(Me.TextBoxMessage)
        Me.PanelMsgbox.Location = New System.Drawing.Point(8, 240)
        Me.PanelMsgbox.Name = "PanelMsgbox"
        Me.PanelMsgbox.Size = New System.Drawing.Size(120, 360)
        Me.PanelMsgbox.TabIndex = 638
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
        Me.TextBoxMessage.Size = New System.Drawing.Size(120, 344)
        Me.TextBoxMessage.TabIndex = 0
        Me.TextBoxMessage.Text = "Warning"
        '
        'PanelViewControl
        '
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCompOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCYOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxSilkOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxAsyOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonLandTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxLandOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCYTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxDimensOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonSilkTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonAsyTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonGoalsTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCompTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxGoalsOn)
        Me.PanelViewControl.Location = New System.Drawing.Point(8, 32)
        Me.PanelViewControl.Name = "PanelViewControl"
        Me.PanelViewControl.Size = New System.Drawing.Size(112, 120)
        Me.PanelViewControl.TabIndex = 501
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
        'RadioButtonLandTop
        '
        Me.RadioButtonLandTop.Location = New System.Drawing.Point(96, 80)
        Me.RadioButtonLandTop.Name = "RadioButtonLandTop"
        Me.RadioButtonLandTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonLandTop.TabIndex = 512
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
        'RadioButtonCYTop
        '
        Me.RadioButtonCYTop.Location = New System.Drawing.Point(96, 64)
        Me.RadioButtonCYTop.Name = "RadioButtonCYTop"
        Me.RadioButtonCYTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCYTop.TabIndex = 510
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
        'RadioButtonSilkTop
        '
        Me.RadioButtonSilkTop.Location = New System.Drawing.Point(96, 48)
        Me.RadioButtonSilkTop.Name = "RadioButtonSilkTop"
        Me.RadioButtonSilkTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonSilkTop.TabIndex = 508
        '
        'RadioButtonAsyTop
        '
        Me.RadioButtonAsyTop.Location = New System.Drawing.Point(96, 32)
        Me.RadioButtonAsyTop.Name = "RadioButtonAsyTop"
        Me.RadioButtonAsyTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonAsyTop.TabIndex = 506
        '
        'RadioButtonGoalsTop
        '
        Me.RadioButtonGoalsTop.Location = New System.Drawing.Point(96, 16)
        Me.RadioButtonGoalsTop.Name = "RadioButtonGoalsTop"
        Me.RadioButtonGoalsTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonGoalsTop.TabIndex = 504
        '
        'RadioButtonCompTop
        '
        Me.RadioButtonCompTop.Checked = True
        Me.RadioButtonCompTop.Location = New System.Drawing.Point(96, 0)
        Me.RadioButtonCompTop.Name = "RadioButtonCompTop"
        Me.RadioButtonCompTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCompTop.TabIndex = 502
        Me.RadioButtonCompTop.TabStop = True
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
        'PictureBoxWarn
        '
        Me.PictureBoxWarn.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBoxWarn.Enabled = False
        Me.PictureBoxWarn.Image = CType(resources.GetObject("PictureBoxWarn.Image"), System.Drawing.Image)
        Me.PictureBoxWarn.Location = New System.Drawing.Point(40, 200)
        Me.PictureBoxWarn.Name = "PictureBoxWarn"
        Me.PictureBoxWarn.Size = New System.Drawing.Size(40, 32)
        Me.PictureBoxWarn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxWarn.TabIndex = 632
        Me.PictureBoxWarn.TabStop = False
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
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxSettings)
        Me.GroupBoxSettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxSettings.Enabled = False
        Me.GroupBoxSettings.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.Size = New System.Drawing.Size(248, 160)
        Me.GroupBoxSettings.TabIndex = 100
        Me.GroupBoxSettings.TabStop = False
        Me.GroupBoxSettings.Text = "Tolerance and Settings"
        '
        'CheckBoxSettings
        '
        Me.CheckBoxSettings.Location = New System.Drawing.Point(8, 16)
        Me.CheckBoxSettings.Name = "CheckBoxSettings"
        Me.CheckBoxSettings.Size = New System.Drawing.Size(112, 16)
        Me.CheckBoxSettings.TabIndex = 101
        Me.CheckBoxSettings.Text = "use my settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelMinGx)
        Me.PanelSettings.Controls.Add(Me.TextBoxAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelMinG)
        Me.PanelSettings.Controls.Add(Me.LabelFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelSpaceMin)
        Me.PanelSettings.Controls.Add(Me.TextBoxZGRnd)
        Me.PanelSettings.Controls.Add(Me.LabelRoundoff)
        Me.PanelSettings.Controls.Add(Me.LabelDfltAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelXRnd)
        Me.PanelSettings.Controls.Add(Me.LabelTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxXRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxMinGx)
        Me.PanelSettings.Controls.Add(Me.TextBoxMinG)
        Me.PanelSettings.Controls.Add(Me.TextBoxFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelZG)
        Me.PanelSettings.Location = New System.Drawing.Point(8, 32)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Size = New System.Drawing.Size(232, 120)
        Me.PanelSettings.TabIndex = 102
        '
        'LabelMinGx
        '
        Me.LabelMinGx.Location = New System.Drawing.Point(192, 80)
        Me.LabelMinGx.Name = "LabelMinGx"
        Me.LabelMinGx.Size = New System.Drawing.Size(32, 16)
        Me.LabelMinGx.TabIndex = 162
        Me.LabelMinGx.Text = "GX"
        Me.LabelMinGx.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        'LabelMinG
        '
        Me.LabelMinG.Location = New System.Drawing.Point(136, 80)
        Me.LabelMinG.Name = "LabelMinG"
        Me.LabelMinG.Size = New System.Drawing.Size(32, 16)
        Me.LabelMinG.TabIndex = 159
        Me.LabelMinG.Text = "G"
        Me.LabelMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelFabTol
        '
        Me.LabelFabTol.Location = New System.Drawing.Point(136, 0)
        Me.LabelFabTol.Name = "LabelFabTol"
        Me.LabelFabTol.Size = New System.Drawing.Size(32, 16)
        Me.LabelFabTol.TabIndex = 151
        Me.LabelFabTol.Text = "Fab."
        Me.LabelFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSpaceMin
        '
        Me.LabelSpaceMin.Location = New System.Drawing.Point(24, 96)
        Me.LabelSpaceMin.Name = "LabelSpaceMin"
        Me.LabelSpaceMin.Size = New System.Drawing.Size(104, 16)
        Me.LabelSpaceMin.TabIndex = 160
        Me.LabelSpaceMin.Text = "Spacing Minimums"
        Me.LabelSpaceMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'LabelRoundoff
        '
        Me.LabelRoundoff.Location = New System.Drawing.Point(64, 56)
        Me.LabelRoundoff.Name = "LabelRoundoff"
        Me.LabelRoundoff.Size = New System.Drawing.Size(56, 16)
        Me.LabelRoundoff.TabIndex = 156
        Me.LabelRoundoff.Text = "Roundoff"
        Me.LabelRoundoff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelDfltAsyTol
        '
        Me.LabelDfltAsyTol.Location = New System.Drawing.Point(192, 0)
        Me.LabelDfltAsyTol.Name = "LabelDfltAsyTol"
        Me.LabelDfltAsyTol.Size = New System.Drawing.Size(32, 16)
        Me.LabelDfltAsyTol.TabIndex = 152
        Me.LabelDfltAsyTol.Text = "Assy."
        Me.LabelDfltAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'LabelTol
        '
        Me.LabelTol.Location = New System.Drawing.Point(72, 16)
        Me.LabelTol.Name = "LabelTol"
        Me.LabelTol.Size = New System.Drawing.Size(48, 16)
        Me.LabelTol.TabIndex = 153
        Me.LabelTol.Text = "Tol. (±)"
        Me.LabelTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'TextBoxMinGx
        '
        Me.TextBoxMinGx.AutoSize = False
        Me.TextBoxMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinGx.Location = New System.Drawing.Point(184, 96)
        Me.TextBoxMinGx.Name = "TextBoxMinGx"
        Me.TextBoxMinGx.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinGx.TabIndex = 107
        Me.TextBoxMinGx.Text = ""
        Me.TextBoxMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMinG
        '
        Me.TextBoxMinG.AutoSize = False
        Me.TextBoxMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinG.Location = New System.Drawing.Point(128, 96)
        Me.TextBoxMinG.Name = "TextBoxMinG"
        Me.TextBoxMinG.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinG.TabIndex = 108
        Me.TextBoxMinG.Text = ""
        Me.TextBoxMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'LabelZG
        '
        Me.LabelZG.Location = New System.Drawing.Point(128, 40)
        Me.LabelZG.Name = "LabelZG"
        Me.LabelZG.Size = New System.Drawing.Size(48, 16)
        Me.LabelZG.TabIndex = 154
        Me.LabelZG.Text = "C"
        Me.LabelZG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBoxEnvironment
        '
        Me.GroupBoxEnvironment.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.PanelEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.ComboBoxEnvironment)
        Me.GroupBoxEnvironment.Enabled = False
        Me.GroupBoxEnvironment.Location = New System.Drawing.Point(8, 176)
        Me.GroupBoxEnvironment.Name = "GroupBoxEnvironment"
        Me.GroupBoxEnvironment.Size = New System.Drawing.Size(248, 128)
        Me.GroupBoxEnvironment.TabIndex = 300
        Me.GroupBoxEnvironment.TabStop = False
        Me.GroupBoxEnvironment.Text = "Environmental Variables"
        '
        'LabelEnvironment
        '
        Me.LabelEnvironment.Location = New System.Drawing.Point(8, 16)
        Me.LabelEnvironment.Name = "LabelEnvironment"
        Me.LabelEnvironment.Size = New System.Drawing.Size(120, 16)
        Me.LabelEnvironment.TabIndex = 634
        Me.LabelEnvironment.Text = "Environment (is global)"
        Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PanelEnvironment
        '
        Me.PanelEnvironment.Controls.Add(Me.PanelEnvironInnerOuter)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxInsideGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelDfltCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxSideGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelOutside)
        Me.PanelEnvironment.Controls.Add(Me.txtOutside)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxOutsideGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelSide)
        Me.PanelEnvironment.Controls.Add(Me.LabelInside)
        Me.PanelEnvironment.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnvironment.Name = "PanelEnvironment"
        Me.PanelEnvironment.Size = New System.Drawing.Size(232, 72)
        Me.PanelEnvironment.TabIndex = 633
        '
        'PanelEnvironInnerOuter
        '
        Me.PanelEnvironInnerOuter.Controls.Add(Me.LabelInner)
        Me.PanelEnvironInnerOuter.Controls.Add(Me.LabelOuter)
        Me.PanelEnvironInnerOuter.Location = New System.Drawing.Point(112, 24)
        Me.PanelEnvironInnerOuter.Name = "PanelEnvironInnerOuter"
        Me.PanelEnvironInnerOuter.Size = New System.Drawing.Size(120, 24)
        Me.PanelEnvironInnerOuter.TabIndex = 636
        '
        'LabelInner
        '
        Me.LabelInner.Location = New System.Drawing.Point(0, 0)
        Me.LabelInner.Name = "LabelInner"
        Me.LabelInner.Size = New System.Drawing.Size(56, 24)
        Me.LabelInner.TabIndex = 273
        Me.LabelInner.Text = "Inner Periphery"
        Me.LabelInner.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelOuter
        '
        Me.LabelOuter.Location = New System.Drawing.Point(64, 0)
        Me.LabelOuter.Name = "LabelOuter"
        Me.LabelOuter.Size = New System.Drawing.Size(56, 24)
        Me.LabelOuter.TabIndex = 272
        Me.LabelOuter.Text = "Outer Periphery"
        Me.LabelOuter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxCYExcess
        '
        Me.TextBoxCYExcess.AutoSize = False
        Me.TextBoxCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCYExcess.Location = New System.Drawing.Point(184, 0)
        Me.TextBoxCYExcess.Name = "TextBoxCYExcess"
        Me.TextBoxCYExcess.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCYExcess.TabIndex = 301
        Me.TextBoxCYExcess.Text = ""
        Me.TextBoxCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxInsideGoal
        '
        Me.TextBoxInsideGoal.AutoSize = False
        Me.TextBoxInsideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxInsideGoal.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxInsideGoal.Name = "TextBoxInsideGoal"
        Me.TextBoxInsideGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxInsideGoal.TabIndex = 305
        Me.TextBoxInsideGoal.Text = ""
        Me.TextBoxInsideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelGoal
        '
        Me.LabelGoal.Location = New System.Drawing.Point(8, 48)
        Me.LabelGoal.Name = "LabelGoal"
        Me.LabelGoal.Size = New System.Drawing.Size(48, 16)
        Me.LabelGoal.TabIndex = 253
        Me.LabelGoal.Text = "Goal"
        Me.LabelGoal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelDfltCYExcess
        '
        Me.LabelDfltCYExcess.Location = New System.Drawing.Point(80, 0)
        Me.LabelDfltCYExcess.Name = "LabelDfltCYExcess"
        Me.LabelDfltCYExcess.Size = New System.Drawing.Size(96, 16)
        Me.LabelDfltCYExcess.TabIndex = 153
        Me.LabelDfltCYExcess.Text = "Courtyard Excess"
        Me.LabelDfltCYExcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSideGoal
        '
        Me.TextBoxSideGoal.AutoSize = False
        Me.TextBoxSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSideGoal.Location = New System.Drawing.Point(184, 48)
        Me.TextBoxSideGoal.Name = "TextBoxSideGoal"
        Me.TextBoxSideGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSideGoal.TabIndex = 308
        Me.TextBoxSideGoal.Text = ""
        Me.TextBoxSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOutside
        '
        Me.LabelOutside.Location = New System.Drawing.Point(64, 32)
        Me.LabelOutside.Name = "LabelOutside"
        Me.LabelOutside.Size = New System.Drawing.Size(32, 16)
        Me.LabelOutside.TabIndex = 272
        Me.LabelOutside.Text = "Toe"
        Me.LabelOutside.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtOutside
        '
        Me.txtOutside.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutside.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtOutside.Location = New System.Drawing.Point(56, 48)
        Me.txtOutside.Name = "txtOutside"
        Me.txtOutside.Size = New System.Drawing.Size(48, 14)
        Me.txtOutside.TabIndex = 500
        Me.txtOutside.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxOutsideGoal
        '
        Me.TextBoxOutsideGoal.AutoSize = False
        Me.TextBoxOutsideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOutsideGoal.Location = New System.Drawing.Point(56, 48)
        Me.TextBoxOutsideGoal.Name = "TextBoxOutsideGoal"
        Me.TextBoxOutsideGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxOutsideGoal.TabIndex = 302
        Me.TextBoxOutsideGoal.Text = ""
        Me.TextBoxOutsideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSide
        '
        Me.LabelSide.Location = New System.Drawing.Point(192, 32)
        Me.LabelSide.Name = "LabelSide"
        Me.LabelSide.Size = New System.Drawing.Size(32, 16)
        Me.LabelSide.TabIndex = 274
        Me.LabelSide.Text = "Side"
        Me.LabelSide.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelInside
        '
        Me.LabelInside.Location = New System.Drawing.Point(136, 32)
        Me.LabelInside.Name = "LabelInside"
        Me.LabelInside.Size = New System.Drawing.Size(32, 16)
        Me.LabelInside.TabIndex = 273
        Me.LabelInside.Text = "Heel"
        Me.LabelInside.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ComboBoxEnvironment
        '
        Me.ComboBoxEnvironment.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxEnvironment.ItemHeight = 13
        Me.ComboBoxEnvironment.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxEnvironment.Location = New System.Drawing.Point(136, 16)
        Me.ComboBoxEnvironment.Name = "ComboBoxEnvironment"
        Me.ComboBoxEnvironment.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxEnvironment.TabIndex = 200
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
        'txtInsideMax
        '
        Me.txtInsideMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtInsideMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtInsideMax.Location = New System.Drawing.Point(128, 96)
        Me.txtInsideMax.Name = "txtInsideMax"
        Me.txtInsideMax.Size = New System.Drawing.Size(48, 16)
        Me.txtInsideMax.TabIndex = 307
        Me.txtInsideMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtInsideMin
        '
        Me.txtInsideMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtInsideMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtInsideMin.Location = New System.Drawing.Point(128, 80)
        Me.txtInsideMin.Name = "txtInsideMin"
        Me.txtInsideMin.Size = New System.Drawing.Size(48, 16)
        Me.txtInsideMin.TabIndex = 306
        Me.txtInsideMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOutsideMin
        '
        Me.txtOutsideMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtOutsideMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtOutsideMin.Location = New System.Drawing.Point(128, 32)
        Me.txtOutsideMin.Name = "txtOutsideMin"
        Me.txtOutsideMin.Size = New System.Drawing.Size(48, 16)
        Me.txtOutsideMin.TabIndex = 303
        Me.txtOutsideMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtoutsideMax
        '
        Me.txtoutsideMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtoutsideMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtoutsideMax.Location = New System.Drawing.Point(128, 48)
        Me.txtoutsideMax.Name = "txtoutsideMax"
        Me.txtoutsideMax.Size = New System.Drawing.Size(48, 16)
        Me.txtoutsideMax.TabIndex = 304
        Me.txtoutsideMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.TabControl1.TabIndex = 0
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
        Me.PictureBoxPreview.TabIndex = 504
        Me.PictureBoxPreview.TabStop = False
        '
        'TabPageSettings
        '
        Me.TabPageSettings.Controls.Add(Me.GroupBoxEnvironment)
        Me.TabPageSettings.Controls.Add(Me.ButtonCalculate)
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
        Me.TextBoxlandName.Location = New System.Drawing.Point(16, 24)
        Me.TextBoxlandName.Name = "TextBoxlandName"
        Me.TextBoxlandName.ReadOnly = True
        Me.TextBoxlandName.Size = New System.Drawing.Size(232, 16)
        Me.TextBoxlandName.TabIndex = 503
        Me.TextBoxlandName.TabStop = False
        Me.TextBoxlandName.Text = ""
        Me.TextBoxlandName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxJoint
        '
        Me.GroupBoxJoint.Controls.Add(Me.PanelSolderJointOuterInner)
        Me.GroupBoxJoint.Controls.Add(Me.LabelOutsideMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelOutsideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.LabelOutsideMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelInsideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.LabelInsideMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelInsideMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtInsideMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtInsideMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtOutsideMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtoutsideMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtInsideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtOutsideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.PanelSolderJointOutside2)
        Me.GroupBoxJoint.Location = New System.Drawing.Point(16, 208)
        Me.GroupBoxJoint.Name = "GroupBoxJoint"
        Me.GroupBoxJoint.Size = New System.Drawing.Size(232, 168)
        Me.GroupBoxJoint.TabIndex = 488
        Me.GroupBoxJoint.TabStop = False
        Me.GroupBoxJoint.Text = "Solder Joint"
        '
        'PanelSolderJointOuterInner
        '
        Me.PanelSolderJointOuterInner.Controls.Add(Me.LabelOuterGoal)
        Me.PanelSolderJointOuterInner.Controls.Add(Me.LabelOuterMin)
        Me.PanelSolderJointOuterInner.Controls.Add(Me.LabelouterMax)
        Me.PanelSolderJointOuterInner.Controls.Add(Me.LabelInnerMax)
        Me.PanelSolderJointOuterInner.Controls.Add(Me.LabelInnerGoal)
        Me.PanelSolderJointOuterInner.Controls.Add(Me.LabelInnerMin)
        Me.PanelSolderJointOuterInner.Location = New System.Drawing.Point(32, 64)
        Me.PanelSolderJointOuterInner.Name = "PanelSolderJointOuterInner"
        Me.PanelSolderJointOuterInner.Size = New System.Drawing.Size(88, 96)
        Me.PanelSolderJointOuterInner.TabIndex = 639
        '
        'LabelOuterGoal
        '
        Me.LabelOuterGoal.Location = New System.Drawing.Point(0, 48)
        Me.LabelOuterGoal.Name = "LabelOuterGoal"
        Me.LabelOuterGoal.Size = New System.Drawing.Size(88, 16)
        Me.LabelOuterGoal.TabIndex = 481
        Me.LabelOuterGoal.Text = "Otr Periph Goal"
        Me.LabelOuterGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelOuterMin
        '
        Me.LabelOuterMin.Location = New System.Drawing.Point(0, 64)
        Me.LabelOuterMin.Name = "LabelOuterMin"
        Me.LabelOuterMin.Size = New System.Drawing.Size(88, 16)
        Me.LabelOuterMin.TabIndex = 470
        Me.LabelOuterMin.Text = "Otr Periph Min"
        Me.LabelOuterMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelouterMax
        '
        Me.LabelouterMax.Location = New System.Drawing.Point(0, 80)
        Me.LabelouterMax.Name = "LabelouterMax"
        Me.LabelouterMax.Size = New System.Drawing.Size(88, 16)
        Me.LabelouterMax.TabIndex = 471
        Me.LabelouterMax.Text = "Otr Periph Max"
        Me.LabelouterMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInnerMax
        '
        Me.LabelInnerMax.Location = New System.Drawing.Point(0, 32)
        Me.LabelInnerMax.Name = "LabelInnerMax"
        Me.LabelInnerMax.Size = New System.Drawing.Size(88, 16)
        Me.LabelInnerMax.TabIndex = 473
        Me.LabelInnerMax.Text = "Inr Periph Max"
        Me.LabelInnerMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInnerGoal
        '
        Me.LabelInnerGoal.Location = New System.Drawing.Point(0, 0)
        Me.LabelInnerGoal.Name = "LabelInnerGoal"
        Me.LabelInnerGoal.Size = New System.Drawing.Size(88, 16)
        Me.LabelInnerGoal.TabIndex = 479
        Me.LabelInnerGoal.Text = "Inr Periph Goal"
        Me.LabelInnerGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInnerMin
        '
        Me.LabelInnerMin.Location = New System.Drawing.Point(0, 16)
        Me.LabelInnerMin.Name = "LabelInnerMin"
        Me.LabelInnerMin.Size = New System.Drawing.Size(88, 16)
        Me.LabelInnerMin.TabIndex = 472
        Me.LabelInnerMin.Text = "Inr Periph Min"
        Me.LabelInnerMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelOutsideMax
        '
        Me.LabelOutsideMax.Location = New System.Drawing.Point(64, 48)
        Me.LabelOutsideMax.Name = "LabelOutsideMax"
        Me.LabelOutsideMax.Size = New System.Drawing.Size(56, 16)
        Me.LabelOutsideMax.TabIndex = 471
        Me.LabelOutsideMax.Text = "Toe Max"
        Me.LabelOutsideMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelOutsideGoal
        '
        Me.LabelOutsideGoal.Location = New System.Drawing.Point(64, 16)
        Me.LabelOutsideGoal.Name = "LabelOutsideGoal"
        Me.LabelOutsideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelOutsideGoal.TabIndex = 481
        Me.LabelOutsideGoal.Text = "Toe Goal"
        Me.LabelOutsideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelOutsideMin
        '
        Me.LabelOutsideMin.Location = New System.Drawing.Point(64, 32)
        Me.LabelOutsideMin.Name = "LabelOutsideMin"
        Me.LabelOutsideMin.Size = New System.Drawing.Size(56, 16)
        Me.LabelOutsideMin.TabIndex = 470
        Me.LabelOutsideMin.Text = "Toe Min"
        Me.LabelOutsideMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInsideGoal
        '
        Me.LabelInsideGoal.Location = New System.Drawing.Point(64, 64)
        Me.LabelInsideGoal.Name = "LabelInsideGoal"
        Me.LabelInsideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelInsideGoal.TabIndex = 479
        Me.LabelInsideGoal.Text = "Heel Goal"
        Me.LabelInsideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInsideMin
        '
        Me.LabelInsideMin.Location = New System.Drawing.Point(64, 80)
        Me.LabelInsideMin.Name = "LabelInsideMin"
        Me.LabelInsideMin.Size = New System.Drawing.Size(56, 16)
        Me.LabelInsideMin.TabIndex = 472
        Me.LabelInsideMin.Text = "Heel Min"
        Me.LabelInsideMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelInsideMax
        '
        Me.LabelInsideMax.Location = New System.Drawing.Point(64, 96)
        Me.LabelInsideMax.Name = "LabelInsideMax"
        Me.LabelInsideMax.Size = New System.Drawing.Size(56, 16)
        Me.LabelInsideMax.TabIndex = 473
        Me.LabelInsideMax.Text = "Heel Max"
        Me.LabelInsideMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'txtInsideGoal
        '
        Me.txtInsideGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtInsideGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtInsideGoal.Location = New System.Drawing.Point(128, 64)
        Me.txtInsideGoal.Name = "txtInsideGoal"
        Me.txtInsideGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtInsideGoal.TabIndex = 478
        Me.txtInsideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'txtOutsideGoal
        '
        Me.txtOutsideGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtOutsideGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtOutsideGoal.Location = New System.Drawing.Point(128, 16)
        Me.txtOutsideGoal.Name = "txtOutsideGoal"
        Me.txtOutsideGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtOutsideGoal.TabIndex = 480
        Me.txtOutsideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelSolderJointOutside2
        '
        Me.PanelSolderJointOutside2.Controls.Add(Me.Label7)
        Me.PanelSolderJointOutside2.Controls.Add(Me.Label5)
        Me.PanelSolderJointOutside2.Controls.Add(Me.Label4)
        Me.PanelSolderJointOutside2.Location = New System.Drawing.Point(128, 16)
        Me.PanelSolderJointOutside2.Name = "PanelSolderJointOutside2"
        Me.PanelSolderJointOutside2.Size = New System.Drawing.Size(48, 48)
        Me.PanelSolderJointOutside2.TabIndex = 639
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(0, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 14)
        Me.Label7.TabIndex = 502
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'GroupBoxLandPattern
        '
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelE)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelC1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelY1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelX1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelV1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelV2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelR1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelR2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtX1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtE)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtR2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtR1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtV2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtV1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtC1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtY1)
        Me.GroupBoxLandPattern.Location = New System.Drawing.Point(16, 48)
        Me.GroupBoxLandPattern.Name = "GroupBoxLandPattern"
        Me.GroupBoxLandPattern.Size = New System.Drawing.Size(232, 152)
        Me.GroupBoxLandPattern.TabIndex = 0
        Me.GroupBoxLandPattern.TabStop = False
        Me.GroupBoxLandPattern.Text = "Land Pattern"
        '
        'GroupBoxSatistics
        '
        Me.GroupBoxSatistics.Controls.Add(Me.LabelZ2max)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelG2min)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelZ1max)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelG1min)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelGXmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtZ1max)
        Me.GroupBoxSatistics.Controls.Add(Me.txtG1min)
        Me.GroupBoxSatistics.Controls.Add(Me.txtGXmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtG2min)
        Me.GroupBoxSatistics.Controls.Add(Me.txtZ2max)
        Me.GroupBoxSatistics.Location = New System.Drawing.Point(16, 384)
        Me.GroupBoxSatistics.Name = "GroupBoxSatistics"
        Me.GroupBoxSatistics.Size = New System.Drawing.Size(232, 112)
        Me.GroupBoxSatistics.TabIndex = 486
        Me.GroupBoxSatistics.TabStop = False
        Me.GroupBoxSatistics.Text = "Statistics"
        '
        'LabelZ2max
        '
        Me.LabelZ2max.Location = New System.Drawing.Point(80, 64)
        Me.LabelZ2max.Name = "LabelZ2max"
        Me.LabelZ2max.Size = New System.Drawing.Size(40, 16)
        Me.LabelZ2max.TabIndex = 458
        Me.LabelZ2max.Text = "Z2max"
        Me.LabelZ2max.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelG2min
        '
        Me.LabelG2min.Location = New System.Drawing.Point(80, 48)
        Me.LabelG2min.Name = "LabelG2min"
        Me.LabelG2min.Size = New System.Drawing.Size(40, 16)
        Me.LabelG2min.TabIndex = 457
        Me.LabelG2min.Text = "G2min"
        Me.LabelG2min.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtG2min
        '
        Me.txtG2min.BackColor = System.Drawing.SystemColors.Info
        Me.txtG2min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtG2min.Location = New System.Drawing.Point(128, 48)
        Me.txtG2min.Name = "txtG2min"
        Me.txtG2min.Size = New System.Drawing.Size(48, 16)
        Me.txtG2min.TabIndex = 490
        Me.txtG2min.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtZ2max
        '
        Me.txtZ2max.BackColor = System.Drawing.SystemColors.Info
        Me.txtZ2max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZ2max.Location = New System.Drawing.Point(128, 64)
        Me.txtZ2max.Name = "txtZ2max"
        Me.txtZ2max.Size = New System.Drawing.Size(48, 16)
        Me.txtZ2max.TabIndex = 491
        Me.txtZ2max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(288, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(688, 16)
        Me.ProgressBar1.TabIndex = 631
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
        Me.ToolBar1.TabIndex = 632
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
        'OSC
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
        Me.MinimumSize = New System.Drawing.Size(752, 424)
        Me.Name = "OSC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "OSC Component Viewer/Calculator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBoxComponent.ResumeLayout(False)
        Me.PanelComponent1.ResumeLayout(False)
        Me.PanelCompSide2.ResumeLayout(False)
        Me.PanelCompCorner2.ResumeLayout(False)
        Me.PanelCompJL2.ResumeLayout(False)
        Me.GroupBoxVeiwer.ResumeLayout(False)
        Me.PanelMsgbox.ResumeLayout(False)
        Me.PanelViewControl.ResumeLayout(False)
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.GroupBoxEnvironment.ResumeLayout(False)
        Me.PanelEnvironment.ResumeLayout(False)
        Me.PanelEnvironInnerOuter.ResumeLayout(False)
        Me.GroupBoxSearch.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageComp.ResumeLayout(False)
        Me.TabPageSettings.ResumeLayout(False)
        Me.TabPageLand.ResumeLayout(False)
        Me.GroupBoxJoint.ResumeLayout(False)
        Me.PanelSolderJointOuterInner.ResumeLayout(False)
        Me.PanelSolderJointOutside2.ResumeLayout(False)
        Me.GroupBoxLandPattern.ResumeLayout(False)
        Me.GroupBoxSatistics.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
