Partial Class _TO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(_TO))
        Me.txtC2 = New System.Windows.Forms.Label
        Me.txtY2 = New System.Windows.Forms.Label
        Me.txtX2 = New System.Windows.Forms.Label
        Me.txtGXmin = New System.Windows.Forms.Label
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
        Me.GroupBoxComponent = New System.Windows.Forms.GroupBox
        Me.ButtonDemo = New System.Windows.Forms.Button
        Me.ButtonSearch = New System.Windows.Forms.Button
        Me.ButtonReset = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.PanelComponent = New System.Windows.Forms.Panel
        Me.LabelW2 = New System.Windows.Forms.Label
        Me.TextBoxW2max = New System.Windows.Forms.TextBox
        Me.TextBoxW2min = New System.Windows.Forms.TextBox
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.txtT3max = New System.Windows.Forms.Label
        Me.LabelT3 = New System.Windows.Forms.Label
        Me.TextBoxT3min = New System.Windows.Forms.TextBox
        Me.LabelPins = New System.Windows.Forms.Label
        Me.TextBoxLmax = New System.Windows.Forms.TextBox
        Me.LabelB = New System.Windows.Forms.Label
        Me.TextBoxBmax = New System.Windows.Forms.TextBox
        Me.TextBoxLmin = New System.Windows.Forms.TextBox
        Me.LabelA = New System.Windows.Forms.Label
        Me.LabelMax = New System.Windows.Forms.Label
        Me.TextBoxAmax = New System.Windows.Forms.TextBox
        Me.LabelH = New System.Windows.Forms.Label
        Me.TextBoxHmax = New System.Windows.Forms.TextBox
        Me.LabelT2 = New System.Windows.Forms.Label
        Me.TextBoxT2max = New System.Windows.Forms.TextBox
        Me.TextBoxT2min = New System.Windows.Forms.TextBox
        Me.LabelMin = New System.Windows.Forms.Label
        Me.TextBoxPins = New System.Windows.Forms.TextBox
        Me.LabelW1 = New System.Windows.Forms.Label
        Me.TextBoxW1max = New System.Windows.Forms.TextBox
        Me.TextBoxW1min = New System.Windows.Forms.TextBox
        Me.LabelL = New System.Windows.Forms.Label
        Me.txtHmin = New System.Windows.Forms.Label
        Me.txtBmin = New System.Windows.Forms.Label
        Me.TextBoxT1min = New System.Windows.Forms.TextBox
        Me.LabelT1 = New System.Windows.Forms.Label
        Me.TextBoxT1max = New System.Windows.Forms.TextBox
        Me.TextBoxPitch = New System.Windows.Forms.TextBox
        Me.LabelPitch_Body = New System.Windows.Forms.Label
        Me.txtAmin = New System.Windows.Forms.Label
        Me.PictureBoxViewer = New System.Windows.Forms.PictureBox
        Me.GroupBoxVeiwer = New System.Windows.Forms.GroupBox
        Me.PanelMsgbox = New System.Windows.Forms.Panel
        Me.TextBoxWarnHeader = New System.Windows.Forms.TextBox
        Me.ButtonMsgboxSize = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxMessage = New System.Windows.Forms.TextBox
        Me.PanelViewControl = New System.Windows.Forms.Panel
        Me.CheckBoxDimensOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonSilkTop = New System.Windows.Forms.RadioButton
        Me.CheckBoxGoalsOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonCYTop = New System.Windows.Forms.RadioButton
        Me.CheckBoxAsyOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonLandTop = New System.Windows.Forms.RadioButton
        Me.CheckBoxCYOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxCompOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxSilkOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonCompTop = New System.Windows.Forms.RadioButton
        Me.CheckBoxLandOn = New System.Windows.Forms.CheckBox
        Me.RadioButtonGoalsTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonAsyTop = New System.Windows.Forms.RadioButton
        Me.LabelGrid = New System.Windows.Forms.Label
        Me.txtGrid = New System.Windows.Forms.Label
        Me.CheckBoxGridOn = New System.Windows.Forms.CheckBox
        Me.PictureBoxWarn = New System.Windows.Forms.PictureBox
        Me.LabelOn = New System.Windows.Forms.Label
        Me.LabelTop = New System.Windows.Forms.Label
        Me.CheckBoxPinNoOn = New System.Windows.Forms.CheckBox
        Me.ComboBoxEnvironment = New System.Windows.Forms.ComboBox
        Me.GroupBoxEnvironment = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.PanelEnvironment = New System.Windows.Forms.Panel
        Me.TextBoxToeGoal = New System.Windows.Forms.TextBox
        Me.TextBoxCYExcess = New System.Windows.Forms.TextBox
        Me.LabelDfltCYExcess = New System.Windows.Forms.Label
        Me.LabelSide = New System.Windows.Forms.Label
        Me.LabelInside = New System.Windows.Forms.Label
        Me.LabelGoal = New System.Windows.Forms.Label
        Me.TextBoxSideGoal = New System.Windows.Forms.TextBox
        Me.LabelOutside = New System.Windows.Forms.Label
        Me.TextBoxHeelGoal = New System.Windows.Forms.TextBox
        Me.txtSideMax = New System.Windows.Forms.Label
        Me.txtSideMin = New System.Windows.Forms.Label
        Me.txtHeelMax = New System.Windows.Forms.Label
        Me.txtHeelMin = New System.Windows.Forms.Label
        Me.txtToeMin = New System.Windows.Forms.Label
        Me.txtToeMax = New System.Windows.Forms.Label
        Me.TextBoxXRnd = New System.Windows.Forms.TextBox
        Me.LabelXRnd = New System.Windows.Forms.Label
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelTol = New System.Windows.Forms.Label
        Me.CheckBoxSettings = New System.Windows.Forms.CheckBox
        Me.TextBoxFabTol = New System.Windows.Forms.TextBox
        Me.TextBoxAsyTol = New System.Windows.Forms.TextBox
        Me.LabelDfltAsyTol = New System.Windows.Forms.Label
        Me.LabelFabTol = New System.Windows.Forms.Label
        Me.TextBoxMinGx = New System.Windows.Forms.TextBox
        Me.TextBoxMinG = New System.Windows.Forms.TextBox
        Me.LabelMinG = New System.Windows.Forms.Label
        Me.LabelMinGx = New System.Windows.Forms.Label
        Me.TextBoxZGRnd = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelRoundoff = New System.Windows.Forms.Label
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
        Me.Label37 = New System.Windows.Forms.Label
        Me.GroupBoxJoint = New System.Windows.Forms.GroupBox
        Me.LabelToeGoal = New System.Windows.Forms.Label
        Me.LabelToeMin = New System.Windows.Forms.Label
        Me.LabelToeMax = New System.Windows.Forms.Label
        Me.LabelHeelGoal = New System.Windows.Forms.Label
        Me.LabelHeelMin = New System.Windows.Forms.Label
        Me.LabelHeelMax = New System.Windows.Forms.Label
        Me.LabelSideMax = New System.Windows.Forms.Label
        Me.LabelSideMin = New System.Windows.Forms.Label
        Me.LabelSideGoal = New System.Windows.Forms.Label
        Me.txtOutSideGoal = New System.Windows.Forms.Label
        Me.txtInsideGoal = New System.Windows.Forms.Label
        Me.txtSideGoal = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.LabelX2 = New System.Windows.Forms.Label
        Me.LabelPadY2 = New System.Windows.Forms.Label
        Me.LabelE = New System.Windows.Forms.Label
        Me.LabelC1 = New System.Windows.Forms.Label
        Me.LabelY1 = New System.Windows.Forms.Label
        Me.LabelX1 = New System.Windows.Forms.Label
        Me.LabelC2 = New System.Windows.Forms.Label
        Me.LabelV1 = New System.Windows.Forms.Label
        Me.LabelV2 = New System.Windows.Forms.Label
        Me.LabelR1 = New System.Windows.Forms.Label
        Me.LabelR2 = New System.Windows.Forms.Label
        Me.GroupBoxSatistics = New System.Windows.Forms.GroupBox
        Me.LabelZ1max = New System.Windows.Forms.Label
        Me.LabelG1min = New System.Windows.Forms.Label
        Me.LabelGXmin = New System.Windows.Forms.Label
        Me.TextBoxlandName = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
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
        Me.PanelComponent.SuspendLayout()
        Me.GroupBoxVeiwer.SuspendLayout()
        Me.PanelMsgbox.SuspendLayout()
        Me.PanelViewControl.SuspendLayout()
        Me.GroupBoxEnvironment.SuspendLayout()
        Me.PanelEnvironment.SuspendLayout()
        Me.GroupBoxSettings.SuspendLayout()
        Me.GroupBoxSearch.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageComp.SuspendLayout()
        Me.TabPageSettings.SuspendLayout()
        Me.TabPageLand.SuspendLayout()
        Me.GroupBoxJoint.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBoxSatistics.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtC2
        '
        Me.txtC2.BackColor = System.Drawing.SystemColors.Info
        Me.txtC2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtC2.Location = New System.Drawing.Point(128, 80)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(48, 16)
        Me.txtC2.TabIndex = 465
        Me.txtC2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtY2
        '
        Me.txtY2.BackColor = System.Drawing.SystemColors.Info
        Me.txtY2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtY2.Location = New System.Drawing.Point(128, 112)
        Me.txtY2.Name = "txtY2"
        Me.txtY2.Size = New System.Drawing.Size(48, 16)
        Me.txtY2.TabIndex = 464
        Me.txtY2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtX2
        '
        Me.txtX2.BackColor = System.Drawing.SystemColors.Info
        Me.txtX2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtX2.Location = New System.Drawing.Point(128, 96)
        Me.txtX2.Name = "txtX2"
        Me.txtX2.Size = New System.Drawing.Size(48, 16)
        Me.txtX2.TabIndex = 463
        Me.txtX2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtGXmin
        '
        Me.txtGXmin.BackColor = System.Drawing.SystemColors.Info
        Me.txtGXmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGXmin.Location = New System.Drawing.Point(128, 48)
        Me.txtGXmin.Name = "txtGXmin"
        Me.txtGXmin.Size = New System.Drawing.Size(48, 16)
        Me.txtGXmin.TabIndex = 401
        Me.txtGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtE
        '
        Me.txtE.BackColor = System.Drawing.SystemColors.Info
        Me.txtE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtE.Location = New System.Drawing.Point(128, 16)
        Me.txtE.Name = "txtE"
        Me.txtE.Size = New System.Drawing.Size(48, 16)
        Me.txtE.TabIndex = 411
        Me.txtE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR2
        '
        Me.txtR2.BackColor = System.Drawing.SystemColors.Info
        Me.txtR2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR2.Location = New System.Drawing.Point(128, 176)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(48, 16)
        Me.txtR2.TabIndex = 410
        Me.txtR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR1
        '
        Me.txtR1.BackColor = System.Drawing.SystemColors.Info
        Me.txtR1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR1.Location = New System.Drawing.Point(128, 160)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(48, 16)
        Me.txtR1.TabIndex = 409
        Me.txtR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV2
        '
        Me.txtV2.BackColor = System.Drawing.SystemColors.Info
        Me.txtV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV2.Location = New System.Drawing.Point(128, 144)
        Me.txtV2.Name = "txtV2"
        Me.txtV2.Size = New System.Drawing.Size(48, 16)
        Me.txtV2.TabIndex = 408
        Me.txtV2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV1
        '
        Me.txtV1.BackColor = System.Drawing.SystemColors.Info
        Me.txtV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV1.Location = New System.Drawing.Point(128, 128)
        Me.txtV1.Name = "txtV1"
        Me.txtV1.Size = New System.Drawing.Size(48, 16)
        Me.txtV1.TabIndex = 407
        Me.txtV1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtC1
        '
        Me.txtC1.BackColor = System.Drawing.SystemColors.Info
        Me.txtC1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtC1.Location = New System.Drawing.Point(128, 64)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(48, 16)
        Me.txtC1.TabIndex = 406
        Me.txtC1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtY1
        '
        Me.txtY1.BackColor = System.Drawing.SystemColors.Info
        Me.txtY1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtY1.Location = New System.Drawing.Point(128, 48)
        Me.txtY1.Name = "txtY1"
        Me.txtY1.Size = New System.Drawing.Size(48, 16)
        Me.txtY1.TabIndex = 405
        Me.txtY1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtX1
        '
        Me.txtX1.BackColor = System.Drawing.SystemColors.Info
        Me.txtX1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtX1.Location = New System.Drawing.Point(128, 32)
        Me.txtX1.Name = "txtX1"
        Me.txtX1.Size = New System.Drawing.Size(48, 16)
        Me.txtX1.TabIndex = 404
        Me.txtX1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtZ1max
        '
        Me.txtZ1max.BackColor = System.Drawing.SystemColors.Info
        Me.txtZ1max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZ1max.Location = New System.Drawing.Point(128, 32)
        Me.txtZ1max.Name = "txtZ1max"
        Me.txtZ1max.Size = New System.Drawing.Size(48, 16)
        Me.txtZ1max.TabIndex = 403
        Me.txtZ1max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtG1min
        '
        Me.txtG1min.BackColor = System.Drawing.SystemColors.Info
        Me.txtG1min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtG1min.Location = New System.Drawing.Point(128, 16)
        Me.txtG1min.Name = "txtG1min"
        Me.txtG1min.Size = New System.Drawing.Size(48, 16)
        Me.txtG1min.TabIndex = 402
        Me.txtG1min.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonCalculate
        '
        Me.ButtonCalculate.Enabled = False
        Me.ButtonCalculate.Location = New System.Drawing.Point(8, 272)
        Me.ButtonCalculate.Name = "ButtonCalculate"
        Me.ButtonCalculate.Size = New System.Drawing.Size(248, 24)
        Me.ButtonCalculate.TabIndex = 414
        Me.ButtonCalculate.Text = "Recalculate"
        '
        'GroupBoxComponent
        '
        Me.GroupBoxComponent.Controls.Add(Me.ButtonDemo)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonSearch)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonReset)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonOK)
        Me.GroupBoxComponent.Controls.Add(Me.PanelComponent)
        Me.GroupBoxComponent.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxComponent.Name = "GroupBoxComponent"
        Me.GroupBoxComponent.Size = New System.Drawing.Size(248, 312)
        Me.GroupBoxComponent.TabIndex = 0
        Me.GroupBoxComponent.TabStop = False
        Me.GroupBoxComponent.Text = "Component Data"
        '
        'ButtonDemo
        '
        Me.ButtonDemo.Location = New System.Drawing.Point(176, 24)
        Me.ButtonDemo.Name = "ButtonDemo"
        Me.ButtonDemo.Size = New System.Drawing.Size(64, 24)
        Me.ButtonDemo.TabIndex = 21
        Me.ButtonDemo.Text = "Demo"
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(176, 72)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(64, 24)
        Me.ButtonSearch.TabIndex = 23
        Me.ButtonSearch.Text = "Search"
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(176, 48)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(64, 24)
        Me.ButtonReset.TabIndex = 22
        Me.ButtonReset.Text = "Reset"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(176, 192)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 24
        Me.ButtonOK.Text = "OK"
        '
        'PanelComponent
        '
        Me.PanelComponent.Controls.Add(Me.LabelW2)
        Me.PanelComponent.Controls.Add(Me.TextBoxW2max)
        Me.PanelComponent.Controls.Add(Me.TextBoxW2min)
        Me.PanelComponent.Controls.Add(Me.LabelUnits)
        Me.PanelComponent.Controls.Add(Me.txtT3max)
        Me.PanelComponent.Controls.Add(Me.LabelT3)
        Me.PanelComponent.Controls.Add(Me.TextBoxT3min)
        Me.PanelComponent.Controls.Add(Me.LabelPins)
        Me.PanelComponent.Controls.Add(Me.TextBoxLmax)
        Me.PanelComponent.Controls.Add(Me.LabelB)
        Me.PanelComponent.Controls.Add(Me.TextBoxBmax)
        Me.PanelComponent.Controls.Add(Me.TextBoxLmin)
        Me.PanelComponent.Controls.Add(Me.LabelA)
        Me.PanelComponent.Controls.Add(Me.LabelMax)
        Me.PanelComponent.Controls.Add(Me.TextBoxAmax)
        Me.PanelComponent.Controls.Add(Me.LabelH)
        Me.PanelComponent.Controls.Add(Me.TextBoxHmax)
        Me.PanelComponent.Controls.Add(Me.LabelT2)
        Me.PanelComponent.Controls.Add(Me.TextBoxT2max)
        Me.PanelComponent.Controls.Add(Me.TextBoxT2min)
        Me.PanelComponent.Controls.Add(Me.LabelMin)
        Me.PanelComponent.Controls.Add(Me.TextBoxPins)
        Me.PanelComponent.Controls.Add(Me.LabelW1)
        Me.PanelComponent.Controls.Add(Me.TextBoxW1max)
        Me.PanelComponent.Controls.Add(Me.TextBoxW1min)
        Me.PanelComponent.Controls.Add(Me.LabelL)
        Me.PanelComponent.Controls.Add(Me.txtHmin)
        Me.PanelComponent.Controls.Add(Me.txtBmin)
        Me.PanelComponent.Controls.Add(Me.TextBoxT1min)
        Me.PanelComponent.Controls.Add(Me.LabelT1)
        Me.PanelComponent.Controls.Add(Me.TextBoxT1max)
        Me.PanelComponent.Controls.Add(Me.TextBoxPitch)
        Me.PanelComponent.Controls.Add(Me.LabelPitch_Body)
        Me.PanelComponent.Controls.Add(Me.txtAmin)
        Me.PanelComponent.Location = New System.Drawing.Point(8, 16)
        Me.PanelComponent.Name = "PanelComponent"
        Me.PanelComponent.Size = New System.Drawing.Size(160, 256)
        Me.PanelComponent.TabIndex = 0
        '
        'LabelW2
        '
        Me.LabelW2.Location = New System.Drawing.Point(8, 136)
        Me.LabelW2.Name = "LabelW2"
        Me.LabelW2.Size = New System.Drawing.Size(32, 16)
        Me.LabelW2.TabIndex = 641
        Me.LabelW2.Text = "W2"
        Me.LabelW2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxW2max
        '
        Me.TextBoxW2max.AutoSize = False
        Me.TextBoxW2max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW2max.Location = New System.Drawing.Point(104, 136)
        Me.TextBoxW2max.Name = "TextBoxW2max"
        Me.TextBoxW2max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW2max.TabIndex = 12
        Me.TextBoxW2max.Text = ""
        Me.TextBoxW2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxW2min
        '
        Me.TextBoxW2min.AutoSize = False
        Me.TextBoxW2min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW2min.Location = New System.Drawing.Point(48, 136)
        Me.TextBoxW2min.Name = "TextBoxW2min"
        Me.TextBoxW2min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW2min.TabIndex = 11
        Me.TextBoxW2min.Text = ""
        Me.TextBoxW2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelUnits
        '
        Me.LabelUnits.Location = New System.Drawing.Point(48, 224)
        Me.LabelUnits.Name = "LabelUnits"
        Me.LabelUnits.Size = New System.Drawing.Size(96, 16)
        Me.LabelUnits.TabIndex = 638
        Me.LabelUnits.Text = "(Units are in mm)"
        Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtT3max
        '
        Me.txtT3max.BackColor = System.Drawing.SystemColors.Control
        Me.txtT3max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtT3max.Location = New System.Drawing.Point(104, 152)
        Me.txtT3max.Name = "txtT3max"
        Me.txtT3max.Size = New System.Drawing.Size(48, 16)
        Me.txtT3max.TabIndex = 14
        Me.txtT3max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelT3
        '
        Me.LabelT3.Location = New System.Drawing.Point(8, 152)
        Me.LabelT3.Name = "LabelT3"
        Me.LabelT3.Size = New System.Drawing.Size(32, 16)
        Me.LabelT3.TabIndex = 70
        Me.LabelT3.Text = "T3"
        Me.LabelT3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxT3min
        '
        Me.TextBoxT3min.AutoSize = False
        Me.TextBoxT3min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT3min.Location = New System.Drawing.Point(48, 152)
        Me.TextBoxT3min.Name = "TextBoxT3min"
        Me.TextBoxT3min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT3min.TabIndex = 13
        Me.TextBoxT3min.Text = ""
        Me.TextBoxT3min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPins
        '
        Me.LabelPins.Location = New System.Drawing.Point(8, 32)
        Me.LabelPins.Name = "LabelPins"
        Me.LabelPins.Size = New System.Drawing.Size(96, 16)
        Me.LabelPins.TabIndex = 67
        Me.LabelPins.Text = "Pins (include tab)"
        Me.LabelPins.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxLmax
        '
        Me.TextBoxLmax.AutoSize = False
        Me.TextBoxLmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLmax.Location = New System.Drawing.Point(104, 72)
        Me.TextBoxLmax.Name = "TextBoxLmax"
        Me.TextBoxLmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxLmax.TabIndex = 4
        Me.TextBoxLmax.Text = ""
        Me.TextBoxLmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelB
        '
        Me.LabelB.Location = New System.Drawing.Point(8, 184)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(32, 16)
        Me.LabelB.TabIndex = 60
        Me.LabelB.Text = "B"
        Me.LabelB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxBmax
        '
        Me.TextBoxBmax.AutoSize = False
        Me.TextBoxBmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBmax.Location = New System.Drawing.Point(104, 184)
        Me.TextBoxBmax.Name = "TextBoxBmax"
        Me.TextBoxBmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxBmax.TabIndex = 18
        Me.TextBoxBmax.Text = ""
        Me.TextBoxBmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLmin
        '
        Me.TextBoxLmin.AutoSize = False
        Me.TextBoxLmin.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLmin.Location = New System.Drawing.Point(48, 72)
        Me.TextBoxLmin.Name = "TextBoxLmin"
        Me.TextBoxLmin.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxLmin.TabIndex = 3
        Me.TextBoxLmin.Text = ""
        Me.TextBoxLmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelA
        '
        Me.LabelA.Location = New System.Drawing.Point(8, 168)
        Me.LabelA.Name = "LabelA"
        Me.LabelA.Size = New System.Drawing.Size(32, 16)
        Me.LabelA.TabIndex = 59
        Me.LabelA.Text = "A"
        Me.LabelA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMax
        '
        Me.LabelMax.Location = New System.Drawing.Point(112, 56)
        Me.LabelMax.Name = "LabelMax"
        Me.LabelMax.Size = New System.Drawing.Size(32, 16)
        Me.LabelMax.TabIndex = 54
        Me.LabelMax.Text = "Max"
        Me.LabelMax.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxAmax
        '
        Me.TextBoxAmax.AutoSize = False
        Me.TextBoxAmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAmax.Location = New System.Drawing.Point(104, 168)
        Me.TextBoxAmax.Name = "TextBoxAmax"
        Me.TextBoxAmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxAmax.TabIndex = 16
        Me.TextBoxAmax.Text = ""
        Me.TextBoxAmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelH
        '
        Me.LabelH.Location = New System.Drawing.Point(8, 200)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(32, 16)
        Me.LabelH.TabIndex = 61
        Me.LabelH.Text = "H"
        Me.LabelH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxHmax
        '
        Me.TextBoxHmax.AllowDrop = True
        Me.TextBoxHmax.AutoSize = False
        Me.TextBoxHmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHmax.Location = New System.Drawing.Point(104, 200)
        Me.TextBoxHmax.Name = "TextBoxHmax"
        Me.TextBoxHmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxHmax.TabIndex = 20
        Me.TextBoxHmax.Text = ""
        Me.TextBoxHmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelT2
        '
        Me.LabelT2.Location = New System.Drawing.Point(8, 120)
        Me.LabelT2.Name = "LabelT2"
        Me.LabelT2.Size = New System.Drawing.Size(32, 16)
        Me.LabelT2.TabIndex = 65
        Me.LabelT2.Text = "T2"
        Me.LabelT2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxT2max
        '
        Me.TextBoxT2max.AutoSize = False
        Me.TextBoxT2max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT2max.Location = New System.Drawing.Point(104, 120)
        Me.TextBoxT2max.Name = "TextBoxT2max"
        Me.TextBoxT2max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT2max.TabIndex = 10
        Me.TextBoxT2max.Text = ""
        Me.TextBoxT2max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxT2min
        '
        Me.TextBoxT2min.AutoSize = False
        Me.TextBoxT2min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT2min.Location = New System.Drawing.Point(48, 120)
        Me.TextBoxT2min.Name = "TextBoxT2min"
        Me.TextBoxT2min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT2min.TabIndex = 9
        Me.TextBoxT2min.Text = ""
        Me.TextBoxT2min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMin
        '
        Me.LabelMin.Location = New System.Drawing.Point(56, 56)
        Me.LabelMin.Name = "LabelMin"
        Me.LabelMin.Size = New System.Drawing.Size(32, 16)
        Me.LabelMin.TabIndex = 53
        Me.LabelMin.Text = "Min"
        Me.LabelMin.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxPins
        '
        Me.TextBoxPins.AutoSize = False
        Me.TextBoxPins.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPins.Location = New System.Drawing.Point(104, 32)
        Me.TextBoxPins.Name = "TextBoxPins"
        Me.TextBoxPins.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxPins.TabIndex = 2
        Me.TextBoxPins.Text = ""
        Me.TextBoxPins.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelW1
        '
        Me.LabelW1.Location = New System.Drawing.Point(8, 104)
        Me.LabelW1.Name = "LabelW1"
        Me.LabelW1.Size = New System.Drawing.Size(32, 16)
        Me.LabelW1.TabIndex = 57
        Me.LabelW1.Text = "W1"
        Me.LabelW1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxW1max
        '
        Me.TextBoxW1max.AutoSize = False
        Me.TextBoxW1max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW1max.Location = New System.Drawing.Point(104, 104)
        Me.TextBoxW1max.Name = "TextBoxW1max"
        Me.TextBoxW1max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW1max.TabIndex = 8
        Me.TextBoxW1max.Text = ""
        Me.TextBoxW1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxW1min
        '
        Me.TextBoxW1min.AutoSize = False
        Me.TextBoxW1min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxW1min.Location = New System.Drawing.Point(48, 104)
        Me.TextBoxW1min.Name = "TextBoxW1min"
        Me.TextBoxW1min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxW1min.TabIndex = 7
        Me.TextBoxW1min.Text = ""
        Me.TextBoxW1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelL
        '
        Me.LabelL.Location = New System.Drawing.Point(8, 72)
        Me.LabelL.Name = "LabelL"
        Me.LabelL.Size = New System.Drawing.Size(32, 16)
        Me.LabelL.TabIndex = 55
        Me.LabelL.Text = "L"
        Me.LabelL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtHmin
        '
        Me.txtHmin.BackColor = System.Drawing.SystemColors.Control
        Me.txtHmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHmin.Location = New System.Drawing.Point(48, 200)
        Me.txtHmin.Name = "txtHmin"
        Me.txtHmin.Size = New System.Drawing.Size(48, 16)
        Me.txtHmin.TabIndex = 19
        Me.txtHmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBmin
        '
        Me.txtBmin.BackColor = System.Drawing.SystemColors.Control
        Me.txtBmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtBmin.Location = New System.Drawing.Point(48, 184)
        Me.txtBmin.Name = "txtBmin"
        Me.txtBmin.Size = New System.Drawing.Size(48, 16)
        Me.txtBmin.TabIndex = 17
        Me.txtBmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxT1min
        '
        Me.TextBoxT1min.AutoSize = False
        Me.TextBoxT1min.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT1min.Location = New System.Drawing.Point(48, 88)
        Me.TextBoxT1min.Name = "TextBoxT1min"
        Me.TextBoxT1min.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT1min.TabIndex = 5
        Me.TextBoxT1min.Text = ""
        Me.TextBoxT1min.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelT1
        '
        Me.LabelT1.Location = New System.Drawing.Point(8, 88)
        Me.LabelT1.Name = "LabelT1"
        Me.LabelT1.Size = New System.Drawing.Size(32, 16)
        Me.LabelT1.TabIndex = 58
        Me.LabelT1.Text = "T1"
        Me.LabelT1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxT1max
        '
        Me.TextBoxT1max.AutoSize = False
        Me.TextBoxT1max.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxT1max.Location = New System.Drawing.Point(104, 88)
        Me.TextBoxT1max.Name = "TextBoxT1max"
        Me.TextBoxT1max.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxT1max.TabIndex = 6
        Me.TextBoxT1max.Text = ""
        Me.TextBoxT1max.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxPitch
        '
        Me.TextBoxPitch.AutoSize = False
        Me.TextBoxPitch.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPitch.Location = New System.Drawing.Point(104, 8)
        Me.TextBoxPitch.Name = "TextBoxPitch"
        Me.TextBoxPitch.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxPitch.TabIndex = 1
        Me.TextBoxPitch.Text = ""
        Me.TextBoxPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPitch_Body
        '
        Me.LabelPitch_Body.Location = New System.Drawing.Point(56, 8)
        Me.LabelPitch_Body.Name = "LabelPitch_Body"
        Me.LabelPitch_Body.Size = New System.Drawing.Size(40, 16)
        Me.LabelPitch_Body.TabIndex = 52
        Me.LabelPitch_Body.Text = "Pitch"
        Me.LabelPitch_Body.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'txtAmin
        '
        Me.txtAmin.BackColor = System.Drawing.SystemColors.Control
        Me.txtAmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAmin.Location = New System.Drawing.Point(48, 168)
        Me.txtAmin.Name = "txtAmin"
        Me.txtAmin.Size = New System.Drawing.Size(48, 16)
        Me.txtAmin.TabIndex = 15
        Me.txtAmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxViewer
        '
        Me.PictureBoxViewer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PictureBoxViewer.BackColor = System.Drawing.SystemColors.ControlText
        Me.PictureBoxViewer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBoxViewer.Cursor = System.Windows.Forms.Cursors.Cross
        Me.PictureBoxViewer.Location = New System.Drawing.Point(128, 16)
        Me.PictureBoxViewer.Name = "PictureBoxViewer"
        Me.PictureBoxViewer.Size = New System.Drawing.Size(552, 584)
        Me.PictureBoxViewer.TabIndex = 374
        Me.PictureBoxViewer.TabStop = False
        '
        'GroupBoxVeiwer
        '
        Me.GroupBoxVeiwer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBoxVeiwer.Controls.Add(Me.PanelMsgbox)
        Me.GroupBoxVeiwer.Controls.Add(Me.PanelViewControl)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.txtGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxGridOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.PictureBoxWarn)
        Me.GroupBoxVeiwer.Controls.Add(Me.PictureBoxViewer)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxPinNoOn)
        Me.GroupBoxVeiwer.Location = New System.Drawing.Point(288, 40)
        Me.GroupBoxVeiwer.Name = "GroupBoxVeiwer"
        Me.GroupBoxVeiwer.Size = New System.Drawing.Size(688, 608)
        Me.GroupBoxVeiwer.TabIndex = 0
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
        Me.PanelMsgbox.TabIndex = 639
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
        Me.PanelViewControl.Controls.Add(Me.CheckBoxDimensOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonSilkTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxGoalsOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCYTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxAsyOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonLandTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCYOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCompOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxSilkOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCompTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxLandOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonGoalsTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonAsyTop)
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
        'RadioButtonSilkTop
        '
        Me.RadioButtonSilkTop.Location = New System.Drawing.Point(96, 48)
        Me.RadioButtonSilkTop.Name = "RadioButtonSilkTop"
        Me.RadioButtonSilkTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonSilkTop.TabIndex = 508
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
        'RadioButtonCYTop
        '
        Me.RadioButtonCYTop.Location = New System.Drawing.Point(96, 64)
        Me.RadioButtonCYTop.Name = "RadioButtonCYTop"
        Me.RadioButtonCYTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCYTop.TabIndex = 510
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
        'RadioButtonCompTop
        '
        Me.RadioButtonCompTop.Checked = True
        Me.RadioButtonCompTop.Location = New System.Drawing.Point(96, 0)
        Me.RadioButtonCompTop.Name = "RadioButtonCompTop"
        Me.RadioButtonCompTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCompTop.TabIndex = 502
        Me.RadioButtonCompTop.TabStop = True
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
        'RadioButtonGoalsTop
        '
        Me.RadioButtonGoalsTop.Location = New System.Drawing.Point(96, 16)
        Me.RadioButtonGoalsTop.Name = "RadioButtonGoalsTop"
        Me.RadioButtonGoalsTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonGoalsTop.TabIndex = 504
        '
        'RadioButtonAsyTop
        '
        Me.RadioButtonAsyTop.Location = New System.Drawing.Point(96, 32)
        Me.RadioButtonAsyTop.Name = "RadioButtonAsyTop"
        Me.RadioButtonAsyTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonAsyTop.TabIndex = 506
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
        'ComboBoxEnvironment
        '
        Me.ComboBoxEnvironment.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxEnvironment.Enabled = False
        Me.ComboBoxEnvironment.ItemHeight = 13
        Me.ComboBoxEnvironment.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxEnvironment.Location = New System.Drawing.Point(136, 16)
        Me.ComboBoxEnvironment.Name = "ComboBoxEnvironment"
        Me.ComboBoxEnvironment.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxEnvironment.TabIndex = 200
        '
        'GroupBoxEnvironment
        '
        Me.GroupBoxEnvironment.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.ComboBoxEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.PanelEnvironment)
        Me.GroupBoxEnvironment.Enabled = False
        Me.GroupBoxEnvironment.Location = New System.Drawing.Point(8, 160)
        Me.GroupBoxEnvironment.Name = "GroupBoxEnvironment"
        Me.GroupBoxEnvironment.Size = New System.Drawing.Size(248, 104)
        Me.GroupBoxEnvironment.TabIndex = 300
        Me.GroupBoxEnvironment.TabStop = False
        Me.GroupBoxEnvironment.Text = "Environmental Variables"
        '
        'LabelEnvironment
        '
        Me.LabelEnvironment.Location = New System.Drawing.Point(8, 16)
        Me.LabelEnvironment.Name = "LabelEnvironment"
        Me.LabelEnvironment.Size = New System.Drawing.Size(120, 16)
        Me.LabelEnvironment.TabIndex = 635
        Me.LabelEnvironment.Text = "Environment (is global)"
        Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PanelEnvironment
        '
        Me.PanelEnvironment.Controls.Add(Me.TextBoxToeGoal)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.LabelDfltCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.LabelSide)
        Me.PanelEnvironment.Controls.Add(Me.LabelInside)
        Me.PanelEnvironment.Controls.Add(Me.LabelGoal)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxSideGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelOutside)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxHeelGoal)
        Me.PanelEnvironment.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnvironment.Name = "PanelEnvironment"
        Me.PanelEnvironment.Size = New System.Drawing.Size(232, 48)
        Me.PanelEnvironment.TabIndex = 634
        '
        'TextBoxToeGoal
        '
        Me.TextBoxToeGoal.AutoSize = False
        Me.TextBoxToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxToeGoal.Location = New System.Drawing.Point(72, 32)
        Me.TextBoxToeGoal.Name = "TextBoxToeGoal"
        Me.TextBoxToeGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxToeGoal.TabIndex = 303
        Me.TextBoxToeGoal.Text = ""
        Me.TextBoxToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'LabelDfltCYExcess
        '
        Me.LabelDfltCYExcess.Location = New System.Drawing.Point(80, 0)
        Me.LabelDfltCYExcess.Name = "LabelDfltCYExcess"
        Me.LabelDfltCYExcess.Size = New System.Drawing.Size(96, 16)
        Me.LabelDfltCYExcess.TabIndex = 351
        Me.LabelDfltCYExcess.Text = "Courtyard Excess"
        Me.LabelDfltCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSide
        '
        Me.LabelSide.Location = New System.Drawing.Point(192, 16)
        Me.LabelSide.Name = "LabelSide"
        Me.LabelSide.Size = New System.Drawing.Size(32, 16)
        Me.LabelSide.TabIndex = 360
        Me.LabelSide.Text = "Side"
        Me.LabelSide.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelInside
        '
        Me.LabelInside.Location = New System.Drawing.Point(128, 16)
        Me.LabelInside.Name = "LabelInside"
        Me.LabelInside.Size = New System.Drawing.Size(48, 16)
        Me.LabelInside.TabIndex = 359
        Me.LabelInside.Text = "Heel"
        Me.LabelInside.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelGoal
        '
        Me.LabelGoal.Location = New System.Drawing.Point(24, 32)
        Me.LabelGoal.Name = "LabelGoal"
        Me.LabelGoal.Size = New System.Drawing.Size(48, 16)
        Me.LabelGoal.TabIndex = 357
        Me.LabelGoal.Text = "Goal"
        Me.LabelGoal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxSideGoal
        '
        Me.TextBoxSideGoal.AutoSize = False
        Me.TextBoxSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSideGoal.Location = New System.Drawing.Point(184, 32)
        Me.TextBoxSideGoal.Name = "TextBoxSideGoal"
        Me.TextBoxSideGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSideGoal.TabIndex = 309
        Me.TextBoxSideGoal.Text = ""
        Me.TextBoxSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOutside
        '
        Me.LabelOutside.Location = New System.Drawing.Point(72, 16)
        Me.LabelOutside.Name = "LabelOutside"
        Me.LabelOutside.Size = New System.Drawing.Size(48, 16)
        Me.LabelOutside.TabIndex = 358
        Me.LabelOutside.Text = "Toe"
        Me.LabelOutside.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxHeelGoal
        '
        Me.TextBoxHeelGoal.AutoSize = False
        Me.TextBoxHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHeelGoal.Location = New System.Drawing.Point(128, 32)
        Me.TextBoxHeelGoal.Name = "TextBoxHeelGoal"
        Me.TextBoxHeelGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxHeelGoal.TabIndex = 306
        Me.TextBoxHeelGoal.Text = ""
        Me.TextBoxHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSideMax
        '
        Me.txtSideMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtSideMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSideMax.Location = New System.Drawing.Point(128, 144)
        Me.txtSideMax.Name = "txtSideMax"
        Me.txtSideMax.Size = New System.Drawing.Size(48, 16)
        Me.txtSideMax.TabIndex = 311
        Me.txtSideMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSideMin
        '
        Me.txtSideMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtSideMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSideMin.Location = New System.Drawing.Point(128, 128)
        Me.txtSideMin.Name = "txtSideMin"
        Me.txtSideMin.Size = New System.Drawing.Size(48, 16)
        Me.txtSideMin.TabIndex = 310
        Me.txtSideMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHeelMax
        '
        Me.txtHeelMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtHeelMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHeelMax.Location = New System.Drawing.Point(128, 96)
        Me.txtHeelMax.Name = "txtHeelMax"
        Me.txtHeelMax.Size = New System.Drawing.Size(48, 16)
        Me.txtHeelMax.TabIndex = 308
        Me.txtHeelMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHeelMin
        '
        Me.txtHeelMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtHeelMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHeelMin.Location = New System.Drawing.Point(128, 80)
        Me.txtHeelMin.Name = "txtHeelMin"
        Me.txtHeelMin.Size = New System.Drawing.Size(48, 16)
        Me.txtHeelMin.TabIndex = 307
        Me.txtHeelMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtToeMin
        '
        Me.txtToeMin.BackColor = System.Drawing.SystemColors.Info
        Me.txtToeMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtToeMin.Location = New System.Drawing.Point(128, 32)
        Me.txtToeMin.Name = "txtToeMin"
        Me.txtToeMin.Size = New System.Drawing.Size(48, 16)
        Me.txtToeMin.TabIndex = 304
        Me.txtToeMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtToeMax
        '
        Me.txtToeMax.BackColor = System.Drawing.SystemColors.Info
        Me.txtToeMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtToeMax.Location = New System.Drawing.Point(128, 48)
        Me.txtToeMax.Name = "txtToeMax"
        Me.txtToeMax.Size = New System.Drawing.Size(48, 16)
        Me.txtToeMax.TabIndex = 305
        Me.txtToeMax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxXRnd
        '
        Me.TextBoxXRnd.AutoSize = False
        Me.TextBoxXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxXRnd.Location = New System.Drawing.Point(192, 56)
        Me.TextBoxXRnd.Name = "TextBoxXRnd"
        Me.TextBoxXRnd.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxXRnd.TabIndex = 302
        Me.TextBoxXRnd.Text = ""
        Me.TextBoxXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelXRnd
        '
        Me.LabelXRnd.Location = New System.Drawing.Point(192, 40)
        Me.LabelXRnd.Name = "LabelXRnd"
        Me.LabelXRnd.Size = New System.Drawing.Size(48, 16)
        Me.LabelXRnd.TabIndex = 352
        Me.LabelXRnd.Text = "X/Y"
        Me.LabelXRnd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxSettings.Controls.Add(Me.Label1)
        Me.GroupBoxSettings.Controls.Add(Me.LabelTol)
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxSettings)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxFabTol)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxAsyTol)
        Me.GroupBoxSettings.Controls.Add(Me.LabelDfltAsyTol)
        Me.GroupBoxSettings.Controls.Add(Me.LabelFabTol)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxMinGx)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxMinG)
        Me.GroupBoxSettings.Controls.Add(Me.LabelMinG)
        Me.GroupBoxSettings.Controls.Add(Me.LabelMinGx)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxXRnd)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxZGRnd)
        Me.GroupBoxSettings.Controls.Add(Me.Label3)
        Me.GroupBoxSettings.Controls.Add(Me.LabelRoundoff)
        Me.GroupBoxSettings.Controls.Add(Me.LabelXRnd)
        Me.GroupBoxSettings.Enabled = False
        Me.GroupBoxSettings.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.Size = New System.Drawing.Size(248, 144)
        Me.GroupBoxSettings.TabIndex = 100
        Me.GroupBoxSettings.TabStop = False
        Me.GroupBoxSettings.Text = "Tolerance and Settings"
        '
        'CheckBoxHinName
        '
        Me.CheckBoxHinName.Checked = True
        Me.CheckBoxHinName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHinName.Location = New System.Drawing.Point(24, 120)
        Me.CheckBoxHinName.Name = "CheckBoxHinName"
        Me.CheckBoxHinName.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxHinName.TabIndex = 354
        Me.CheckBoxHinName.Text = "Include Height in land pattern name"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 156
        Me.Label1.Text = "Spacing Minimums"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTol
        '
        Me.LabelTol.Location = New System.Drawing.Point(96, 24)
        Me.LabelTol.Name = "LabelTol"
        Me.LabelTol.Size = New System.Drawing.Size(40, 16)
        Me.LabelTol.TabIndex = 153
        Me.LabelTol.Text = "Tol. (±)"
        Me.LabelTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxSettings
        '
        Me.CheckBoxSettings.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CheckBoxSettings.Location = New System.Drawing.Point(8, 16)
        Me.CheckBoxSettings.Name = "CheckBoxSettings"
        Me.CheckBoxSettings.Size = New System.Drawing.Size(48, 48)
        Me.CheckBoxSettings.TabIndex = 101
        Me.CheckBoxSettings.Text = "use my settings"
        Me.CheckBoxSettings.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBoxFabTol
        '
        Me.TextBoxFabTol.AutoSize = False
        Me.TextBoxFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFabTol.Location = New System.Drawing.Point(136, 24)
        Me.TextBoxFabTol.Name = "TextBoxFabTol"
        Me.TextBoxFabTol.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxFabTol.TabIndex = 102
        Me.TextBoxFabTol.Text = ""
        Me.TextBoxFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxAsyTol
        '
        Me.TextBoxAsyTol.AutoSize = False
        Me.TextBoxAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAsyTol.Location = New System.Drawing.Point(192, 24)
        Me.TextBoxAsyTol.Name = "TextBoxAsyTol"
        Me.TextBoxAsyTol.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxAsyTol.TabIndex = 103
        Me.TextBoxAsyTol.Text = ""
        Me.TextBoxAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelDfltAsyTol
        '
        Me.LabelDfltAsyTol.Location = New System.Drawing.Point(192, 8)
        Me.LabelDfltAsyTol.Name = "LabelDfltAsyTol"
        Me.LabelDfltAsyTol.Size = New System.Drawing.Size(48, 16)
        Me.LabelDfltAsyTol.TabIndex = 152
        Me.LabelDfltAsyTol.Text = "Assy."
        Me.LabelDfltAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelFabTol
        '
        Me.LabelFabTol.Location = New System.Drawing.Point(136, 8)
        Me.LabelFabTol.Name = "LabelFabTol"
        Me.LabelFabTol.Size = New System.Drawing.Size(48, 16)
        Me.LabelFabTol.TabIndex = 151
        Me.LabelFabTol.Text = "Fab."
        Me.LabelFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxMinGx
        '
        Me.TextBoxMinGx.AutoSize = False
        Me.TextBoxMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinGx.Location = New System.Drawing.Point(136, 88)
        Me.TextBoxMinGx.Name = "TextBoxMinGx"
        Me.TextBoxMinGx.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinGx.TabIndex = 104
        Me.TextBoxMinGx.Text = ""
        Me.TextBoxMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMinG
        '
        Me.TextBoxMinG.AutoSize = False
        Me.TextBoxMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinG.Location = New System.Drawing.Point(192, 88)
        Me.TextBoxMinG.Name = "TextBoxMinG"
        Me.TextBoxMinG.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinG.TabIndex = 105
        Me.TextBoxMinG.Text = ""
        Me.TextBoxMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMinG
        '
        Me.LabelMinG.Location = New System.Drawing.Point(192, 72)
        Me.LabelMinG.Name = "LabelMinG"
        Me.LabelMinG.Size = New System.Drawing.Size(48, 16)
        Me.LabelMinG.TabIndex = 155
        Me.LabelMinG.Text = "G"
        Me.LabelMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelMinGx
        '
        Me.LabelMinGx.Location = New System.Drawing.Point(144, 72)
        Me.LabelMinGx.Name = "LabelMinGx"
        Me.LabelMinGx.Size = New System.Drawing.Size(32, 16)
        Me.LabelMinGx.TabIndex = 154
        Me.LabelMinGx.Text = "GX"
        Me.LabelMinGx.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxZGRnd
        '
        Me.TextBoxZGRnd.AutoSize = False
        Me.TextBoxZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxZGRnd.Location = New System.Drawing.Point(136, 56)
        Me.TextBoxZGRnd.Name = "TextBoxZGRnd"
        Me.TextBoxZGRnd.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxZGRnd.TabIndex = 106
        Me.TextBoxZGRnd.Text = ""
        Me.TextBoxZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(72, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 353
        Me.Label3.Text = "Roundoff"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelRoundoff
        '
        Me.LabelRoundoff.Location = New System.Drawing.Point(136, 40)
        Me.LabelRoundoff.Name = "LabelRoundoff"
        Me.LabelRoundoff.Size = New System.Drawing.Size(48, 16)
        Me.LabelRoundoff.TabIndex = 157
        Me.LabelRoundoff.Text = "C"
        Me.LabelRoundoff.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBoxSearch
        '
        Me.GroupBoxSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBoxSearch.Controls.Add(Me.ButtonCloseSearch)
        Me.GroupBoxSearch.Controls.Add(Me.ListView1)
        Me.GroupBoxSearch.Controls.Add(Me.ButtonlibList)
        Me.GroupBoxSearch.Controls.Add(Me.LabelLibrary)
        Me.GroupBoxSearch.Controls.Add(Me.ComboBoxLibrary)
        Me.GroupBoxSearch.Location = New System.Drawing.Point(288, 40)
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
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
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
        Me.LabelLibrary.TabIndex = 23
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
        Me.TabControl1.Location = New System.Drawing.Point(8, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(272, 608)
        Me.TabControl1.TabIndex = 630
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
        Me.TabPageLand.Controls.Add(Me.Label37)
        Me.TabPageLand.Controls.Add(Me.GroupBoxJoint)
        Me.TabPageLand.Controls.Add(Me.GroupBox4)
        Me.TabPageLand.Controls.Add(Me.GroupBoxSatistics)
        Me.TabPageLand.Controls.Add(Me.TextBoxlandName)
        Me.TabPageLand.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLand.Name = "TabPageLand"
        Me.TabPageLand.Size = New System.Drawing.Size(264, 582)
        Me.TabPageLand.TabIndex = 1
        Me.TabPageLand.Text = "Land Pattern & Statistics"
        Me.TabPageLand.Visible = False
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(24, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(224, 16)
        Me.Label37.TabIndex = 492
        Me.Label37.Text = "Name:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBoxJoint
        '
        Me.GroupBoxJoint.Controls.Add(Me.LabelToeGoal)
        Me.GroupBoxJoint.Controls.Add(Me.LabelToeMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelToeMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelHeelGoal)
        Me.GroupBoxJoint.Controls.Add(Me.LabelHeelMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelHeelMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideMax)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideMin)
        Me.GroupBoxJoint.Controls.Add(Me.LabelSideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtHeelMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtHeelMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtToeMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtToeMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtOutSideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtInsideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideGoal)
        Me.GroupBoxJoint.Location = New System.Drawing.Point(16, 256)
        Me.GroupBoxJoint.Name = "GroupBoxJoint"
        Me.GroupBoxJoint.Size = New System.Drawing.Size(232, 168)
        Me.GroupBoxJoint.TabIndex = 491
        Me.GroupBoxJoint.TabStop = False
        Me.GroupBoxJoint.Text = "Solder Joint"
        '
        'LabelToeGoal
        '
        Me.LabelToeGoal.Location = New System.Drawing.Point(32, 16)
        Me.LabelToeGoal.Name = "LabelToeGoal"
        Me.LabelToeGoal.Size = New System.Drawing.Size(88, 16)
        Me.LabelToeGoal.TabIndex = 481
        Me.LabelToeGoal.Text = "Toe Goal"
        Me.LabelToeGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelToeMin
        '
        Me.LabelToeMin.Location = New System.Drawing.Point(32, 32)
        Me.LabelToeMin.Name = "LabelToeMin"
        Me.LabelToeMin.Size = New System.Drawing.Size(88, 16)
        Me.LabelToeMin.TabIndex = 470
        Me.LabelToeMin.Text = "Toe Min"
        Me.LabelToeMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelToeMax
        '
        Me.LabelToeMax.Location = New System.Drawing.Point(32, 48)
        Me.LabelToeMax.Name = "LabelToeMax"
        Me.LabelToeMax.Size = New System.Drawing.Size(88, 16)
        Me.LabelToeMax.TabIndex = 471
        Me.LabelToeMax.Text = "Toe Max"
        Me.LabelToeMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeelGoal
        '
        Me.LabelHeelGoal.Location = New System.Drawing.Point(32, 64)
        Me.LabelHeelGoal.Name = "LabelHeelGoal"
        Me.LabelHeelGoal.Size = New System.Drawing.Size(88, 16)
        Me.LabelHeelGoal.TabIndex = 479
        Me.LabelHeelGoal.Text = "Heel Goal"
        Me.LabelHeelGoal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeelMin
        '
        Me.LabelHeelMin.Location = New System.Drawing.Point(32, 80)
        Me.LabelHeelMin.Name = "LabelHeelMin"
        Me.LabelHeelMin.Size = New System.Drawing.Size(88, 16)
        Me.LabelHeelMin.TabIndex = 472
        Me.LabelHeelMin.Text = "Heel Min"
        Me.LabelHeelMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeelMax
        '
        Me.LabelHeelMax.Location = New System.Drawing.Point(32, 96)
        Me.LabelHeelMax.Name = "LabelHeelMax"
        Me.LabelHeelMax.Size = New System.Drawing.Size(88, 16)
        Me.LabelHeelMax.TabIndex = 473
        Me.LabelHeelMax.Text = "Heel Max"
        Me.LabelHeelMax.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'txtOutSideGoal
        '
        Me.txtOutSideGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtOutSideGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtOutSideGoal.Location = New System.Drawing.Point(128, 16)
        Me.txtOutSideGoal.Name = "txtOutSideGoal"
        Me.txtOutSideGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtOutSideGoal.TabIndex = 497
        Me.txtOutSideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtInsideGoal
        '
        Me.txtInsideGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtInsideGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtInsideGoal.Location = New System.Drawing.Point(128, 64)
        Me.txtInsideGoal.Name = "txtInsideGoal"
        Me.txtInsideGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtInsideGoal.TabIndex = 496
        Me.txtInsideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSideGoal
        '
        Me.txtSideGoal.BackColor = System.Drawing.SystemColors.Info
        Me.txtSideGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSideGoal.Location = New System.Drawing.Point(128, 112)
        Me.txtSideGoal.Name = "txtSideGoal"
        Me.txtSideGoal.Size = New System.Drawing.Size(48, 16)
        Me.txtSideGoal.TabIndex = 495
        Me.txtSideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LabelX2)
        Me.GroupBox4.Controls.Add(Me.LabelPadY2)
        Me.GroupBox4.Controls.Add(Me.LabelE)
        Me.GroupBox4.Controls.Add(Me.LabelC1)
        Me.GroupBox4.Controls.Add(Me.LabelY1)
        Me.GroupBox4.Controls.Add(Me.LabelX1)
        Me.GroupBox4.Controls.Add(Me.LabelC2)
        Me.GroupBox4.Controls.Add(Me.LabelV1)
        Me.GroupBox4.Controls.Add(Me.LabelV2)
        Me.GroupBox4.Controls.Add(Me.LabelR1)
        Me.GroupBox4.Controls.Add(Me.LabelR2)
        Me.GroupBox4.Controls.Add(Me.txtC2)
        Me.GroupBox4.Controls.Add(Me.txtY2)
        Me.GroupBox4.Controls.Add(Me.txtX2)
        Me.GroupBox4.Controls.Add(Me.txtE)
        Me.GroupBox4.Controls.Add(Me.txtR2)
        Me.GroupBox4.Controls.Add(Me.txtR1)
        Me.GroupBox4.Controls.Add(Me.txtV2)
        Me.GroupBox4.Controls.Add(Me.txtV1)
        Me.GroupBox4.Controls.Add(Me.txtC1)
        Me.GroupBox4.Controls.Add(Me.txtY1)
        Me.GroupBox4.Controls.Add(Me.txtX1)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(232, 200)
        Me.GroupBox4.TabIndex = 489
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Land Pattern"
        '
        'LabelX2
        '
        Me.LabelX2.Location = New System.Drawing.Point(32, 96)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(88, 16)
        Me.LabelX2.TabIndex = 470
        Me.LabelX2.Text = "Pad X2"
        Me.LabelX2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPadY2
        '
        Me.LabelPadY2.Location = New System.Drawing.Point(32, 112)
        Me.LabelPadY2.Name = "LabelPadY2"
        Me.LabelPadY2.Size = New System.Drawing.Size(88, 16)
        Me.LabelPadY2.TabIndex = 469
        Me.LabelPadY2.Text = "Pad Y2"
        Me.LabelPadY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'LabelC2
        '
        Me.LabelC2.Location = New System.Drawing.Point(32, 80)
        Me.LabelC2.Name = "LabelC2"
        Me.LabelC2.Size = New System.Drawing.Size(88, 16)
        Me.LabelC2.TabIndex = 463
        Me.LabelC2.Text = "Pad Space C2"
        Me.LabelC2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV1
        '
        Me.LabelV1.Location = New System.Drawing.Point(32, 128)
        Me.LabelV1.Name = "LabelV1"
        Me.LabelV1.Size = New System.Drawing.Size(88, 16)
        Me.LabelV1.TabIndex = 464
        Me.LabelV1.Text = "Courtyard V1"
        Me.LabelV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV2
        '
        Me.LabelV2.Location = New System.Drawing.Point(32, 144)
        Me.LabelV2.Name = "LabelV2"
        Me.LabelV2.Size = New System.Drawing.Size(88, 16)
        Me.LabelV2.TabIndex = 465
        Me.LabelV2.Text = "Courtyard V2"
        Me.LabelV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR1
        '
        Me.LabelR1.Location = New System.Drawing.Point(32, 160)
        Me.LabelR1.Name = "LabelR1"
        Me.LabelR1.Size = New System.Drawing.Size(88, 16)
        Me.LabelR1.TabIndex = 466
        Me.LabelR1.Text = "Silkscreen R1"
        Me.LabelR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR2
        '
        Me.LabelR2.Location = New System.Drawing.Point(40, 176)
        Me.LabelR2.Name = "LabelR2"
        Me.LabelR2.Size = New System.Drawing.Size(80, 16)
        Me.LabelR2.TabIndex = 467
        Me.LabelR2.Text = "Silkscreen R2"
        Me.LabelR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxSatistics
        '
        Me.GroupBoxSatistics.Controls.Add(Me.LabelZ1max)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelG1min)
        Me.GroupBoxSatistics.Controls.Add(Me.LabelGXmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtGXmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtZ1max)
        Me.GroupBoxSatistics.Controls.Add(Me.txtG1min)
        Me.GroupBoxSatistics.Location = New System.Drawing.Point(16, 432)
        Me.GroupBoxSatistics.Name = "GroupBoxSatistics"
        Me.GroupBoxSatistics.Size = New System.Drawing.Size(232, 72)
        Me.GroupBoxSatistics.TabIndex = 490
        Me.GroupBoxSatistics.TabStop = False
        Me.GroupBoxSatistics.Text = "Statistics"
        '
        'LabelZ1max
        '
        Me.LabelZ1max.Location = New System.Drawing.Point(80, 32)
        Me.LabelZ1max.Name = "LabelZ1max"
        Me.LabelZ1max.Size = New System.Drawing.Size(40, 16)
        Me.LabelZ1max.TabIndex = 456
        Me.LabelZ1max.Text = "Zmax"
        Me.LabelZ1max.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelG1min
        '
        Me.LabelG1min.Location = New System.Drawing.Point(80, 16)
        Me.LabelG1min.Name = "LabelG1min"
        Me.LabelG1min.Size = New System.Drawing.Size(40, 16)
        Me.LabelG1min.TabIndex = 454
        Me.LabelG1min.Text = "Gmin"
        Me.LabelG1min.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelGXmin
        '
        Me.LabelGXmin.Location = New System.Drawing.Point(80, 48)
        Me.LabelGXmin.Name = "LabelGXmin"
        Me.LabelGXmin.Size = New System.Drawing.Size(40, 16)
        Me.LabelGXmin.TabIndex = 452
        Me.LabelGXmin.Text = "GXmin"
        Me.LabelGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxlandName
        '
        Me.TextBoxlandName.AutoSize = False
        Me.TextBoxlandName.BackColor = System.Drawing.SystemColors.Info
        Me.TextBoxlandName.Location = New System.Drawing.Point(16, 24)
        Me.TextBoxlandName.Name = "TextBoxlandName"
        Me.TextBoxlandName.ReadOnly = True
        Me.TextBoxlandName.Size = New System.Drawing.Size(232, 16)
        Me.TextBoxlandName.TabIndex = 513
        Me.TextBoxlandName.TabStop = False
        Me.TextBoxlandName.Text = ""
        Me.TextBoxlandName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(288, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(688, 24)
        Me.ProgressBar1.TabIndex = 631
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
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(378, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDocument1
        '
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
        '_TO
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(984, 661)
        Me.ContextMenu = Me.ContextMenu1
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxVeiwer)
        Me.Controls.Add(Me.GroupBoxSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(752, 424)
        Me.Name = "_TO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TO Component Viewer/Calculator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBoxComponent.ResumeLayout(False)
        Me.PanelComponent.ResumeLayout(False)
        Me.GroupBoxVeiwer.ResumeLayout(False)
        Me.PanelMsgbox.ResumeLayout(False)
        Me.PanelViewControl.ResumeLayout(False)
        Me.GroupBoxEnvironment.ResumeLayout(False)
        Me.PanelEnvironment.ResumeLayout(False)
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.GroupBoxSearch.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageComp.ResumeLayout(False)
        Me.TabPageSettings.ResumeLayout(False)
        Me.TabPageLand.ResumeLayout(False)
        Me.GroupBoxJoint.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBoxSatistics.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
