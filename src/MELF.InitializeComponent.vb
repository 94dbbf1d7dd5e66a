Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Web.Mail
Imports Microsoft.Win32

Imports ELMEDEX.Convert
Imports ELMEDEX.ShellAPI
Imports ELMEDEX.LP3Math

Partial Public Class MELF
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MELF))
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
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.txtSmax = New System.Windows.Forms.Label
        Me.txtSmin = New System.Windows.Forms.Label
        Me.LabelW = New System.Windows.Forms.Label
        Me.TextBoxWmax = New System.Windows.Forms.TextBox
        Me.TextBoxWmin = New System.Windows.Forms.TextBox
        Me.LabelL = New System.Windows.Forms.Label
        Me.TextBoxLmax = New System.Windows.Forms.TextBox
        Me.TextBoxLmin = New System.Windows.Forms.TextBox
        Me.LabelMax = New System.Windows.Forms.Label
        Me.LabelMin = New System.Windows.Forms.Label
        Me.ComboBoxFamily = New System.Windows.Forms.ComboBox
        Me.LabelFamily_Pitch = New System.Windows.Forms.Label
        Me.LabelS = New System.Windows.Forms.Label
        Me.LabelT = New System.Windows.Forms.Label
        Me.TextBoxTmax = New System.Windows.Forms.TextBox
        Me.TextBoxTmin = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.LabelGrid = New System.Windows.Forms.Label
        Me.txtGrid = New System.Windows.Forms.Label
        Me.CheckBoxGridOn = New System.Windows.Forms.CheckBox
        Me.PictureBoxWarn = New System.Windows.Forms.PictureBox
        Me.LabelTop = New System.Windows.Forms.Label
        Me.RadioButtonLandTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonCYTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonSilkTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonAsyTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonGoalsTop = New System.Windows.Forms.RadioButton
        Me.RadioButtonCompTop = New System.Windows.Forms.RadioButton
        Me.LabelOn = New System.Windows.Forms.Label
        Me.CheckBoxCompOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxCYOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxSilkOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxAsyOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxGoalsOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxLandOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxDimensOn = New System.Windows.Forms.CheckBox
        Me.CheckBoxPinNoOn = New System.Windows.Forms.CheckBox
        Me.GroupBoxEnvironment = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.ComboBoxEnvironment = New System.Windows.Forms.ComboBox
        Me.PanelEnvironment = New System.Windows.Forms.Panel
        Me.LabelSide = New System.Windows.Forms.Label
        Me.TextBoxSideGoal = New System.Windows.Forms.TextBox
        Me.LabelOutside = New System.Windows.Forms.Label
        Me.TextBoxHeelGoal = New System.Windows.Forms.TextBox
        Me.TextBoxToeGoal = New System.Windows.Forms.TextBox
        Me.LabelCYExcess = New System.Windows.Forms.Label
        Me.TextBoxCYExcess = New System.Windows.Forms.TextBox
        Me.LabelInside = New System.Windows.Forms.Label
        Me.LabelGoal = New System.Windows.Forms.Label
        Me.txtSideMax = New System.Windows.Forms.Label
        Me.txtSideMin = New System.Windows.Forms.Label
        Me.txtHeelMax = New System.Windows.Forms.Label
        Me.txtHeelMin = New System.Windows.Forms.Label
        Me.txtToeMax = New System.Windows.Forms.Label
        Me.txtToeMin = New System.Windows.Forms.Label
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelTol = New System.Windows.Forms.Label
        Me.CheckBoxSettings = New System.Windows.Forms.CheckBox
        Me.TextBoxFabTol = New System.Windows.Forms.TextBox
        Me.TextBoxAsyTol = New System.Windows.Forms.TextBox
        Me.LabelDfltAsyTol = New System.Windows.Forms.Label
        Me.LabelFabTol = New System.Windows.Forms.Label
        Me.TextBoxZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxXRnd = New System.Windows.Forms.TextBox
        Me.LabelZG = New System.Windows.Forms.Label
        Me.LabelXRnd = New System.Windows.Forms.Label
        Me.LabelRoundoff = New System.Windows.Forms.Label
        Me.TextBoxMinG = New System.Windows.Forms.TextBox
        Me.LabelMinG = New System.Windows.Forms.Label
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
        Me.LabelC1 = New System.Windows.Forms.Label
        Me.LabelY1 = New System.Windows.Forms.Label
        Me.LabelX1 = New System.Windows.Forms.Label
        Me.LabelV1 = New System.Windows.Forms.Label
        Me.LabelV2 = New System.Windows.Forms.Label
        Me.LabelR1 = New System.Windows.Forms.Label
        Me.LabelR2 = New System.Windows.Forms.Label
        Me.GroupBoxSatistics = New System.Windows.Forms.GroupBox
        Me.LabelZ1max = New System.Windows.Forms.Label
        Me.LabelG1min = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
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
        'txtR2
        '
        Me.txtR2.BackColor = System.Drawing.SystemColors.Info
        Me.txtR2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR2.Location = New System.Drawing.Point(128, 112)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(48, 16)
        Me.txtR2.TabIndex = 409
        Me.txtR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR1
        '
        Me.txtR1.BackColor = System.Drawing.SystemColors.Info
        Me.txtR1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR1.Location = New System.Drawing.Point(128, 96)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(48, 16)
        Me.txtR1.TabIndex = 408
        Me.txtR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV2
        '
        Me.txtV2.BackColor = System.Drawing.SystemColors.Info
        Me.txtV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV2.Location = New System.Drawing.Point(128, 80)
        Me.txtV2.Name = "txtV2"
        Me.txtV2.Size = New System.Drawing.Size(48, 16)
        Me.txtV2.TabIndex = 407
        Me.txtV2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV1
        '
        Me.txtV1.BackColor = System.Drawing.SystemColors.Info
        Me.txtV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV1.Location = New System.Drawing.Point(128, 64)
        Me.txtV1.Name = "txtV1"
        Me.txtV1.Size = New System.Drawing.Size(48, 16)
        Me.txtV1.TabIndex = 406
        Me.txtV1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtC1
        '
        Me.txtC1.BackColor = System.Drawing.SystemColors.Info
        Me.txtC1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtC1.Location = New System.Drawing.Point(128, 48)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(48, 16)
        Me.txtC1.TabIndex = 405
        Me.txtC1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtY1
        '
        Me.txtY1.BackColor = System.Drawing.SystemColors.Info
        Me.txtY1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtY1.Location = New System.Drawing.Point(128, 32)
        Me.txtY1.Name = "txtY1"
        Me.txtY1.Size = New System.Drawing.Size(48, 16)
        Me.txtY1.TabIndex = 404
        Me.txtY1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtX1
        '
        Me.txtX1.BackColor = System.Drawing.SystemColors.Info
        Me.txtX1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtX1.Location = New System.Drawing.Point(128, 16)
        Me.txtX1.Name = "txtX1"
        Me.txtX1.Size = New System.Drawing.Size(48, 16)
        Me.txtX1.TabIndex = 403
        Me.txtX1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtZ1max
        '
        Me.txtZ1max.BackColor = System.Drawing.SystemColors.Info
        Me.txtZ1max.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtZ1max.Location = New System.Drawing.Point(128, 32)
        Me.txtZ1max.Name = "txtZ1max"
        Me.txtZ1max.Size = New System.Drawing.Size(48, 16)
        Me.txtZ1max.TabIndex = 402
        Me.txtZ1max.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtG1min
        '
        Me.txtG1min.BackColor = System.Drawing.SystemColors.Info
        Me.txtG1min.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtG1min.Location = New System.Drawing.Point(128, 16)
        Me.txtG1min.Name = "txtG1min"
        Me.txtG1min.Size = New System.Drawing.Size(48, 16)
        Me.txtG1min.TabIndex = 401
        Me.txtG1min.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonCalculate
        '
        Me.ButtonCalculate.Enabled = False
        Me.ButtonCalculate.Location = New System.Drawing.Point(8, 272)
        Me.ButtonCalculate.Name = "ButtonCalculate"
        Me.ButtonCalculate.Size = New System.Drawing.Size(248, 24)
        Me.ButtonCalculate.TabIndex = 412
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
        Me.ButtonDemo.TabIndex = 10
        Me.ButtonDemo.Text = "Demo"
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(176, 72)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(64, 24)
        Me.ButtonSearch.TabIndex = 12
        Me.ButtonSearch.Text = "Search"
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(176, 48)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(64, 24)
        Me.ButtonReset.TabIndex = 11
        Me.ButtonReset.Text = "Reset"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(176, 112)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonOK.TabIndex = 13
        Me.ButtonOK.Text = "OK"
        '
        'PanelComponent
        '
        Me.PanelComponent.Controls.Add(Me.LabelUnits)
        Me.PanelComponent.Controls.Add(Me.txtSmax)
        Me.PanelComponent.Controls.Add(Me.txtSmin)
        Me.PanelComponent.Controls.Add(Me.LabelW)
        Me.PanelComponent.Controls.Add(Me.TextBoxWmax)
        Me.PanelComponent.Controls.Add(Me.TextBoxWmin)
        Me.PanelComponent.Controls.Add(Me.LabelL)
        Me.PanelComponent.Controls.Add(Me.TextBoxLmax)
        Me.PanelComponent.Controls.Add(Me.TextBoxLmin)
        Me.PanelComponent.Controls.Add(Me.LabelMax)
        Me.PanelComponent.Controls.Add(Me.LabelMin)
        Me.PanelComponent.Controls.Add(Me.ComboBoxFamily)
        Me.PanelComponent.Controls.Add(Me.LabelFamily_Pitch)
        Me.PanelComponent.Controls.Add(Me.LabelS)
        Me.PanelComponent.Controls.Add(Me.LabelT)
        Me.PanelComponent.Controls.Add(Me.TextBoxTmax)
        Me.PanelComponent.Controls.Add(Me.TextBoxTmin)
        Me.PanelComponent.Controls.Add(Me.Label1)
        Me.PanelComponent.Location = New System.Drawing.Point(8, 16)
        Me.PanelComponent.Name = "PanelComponent"
        Me.PanelComponent.Size = New System.Drawing.Size(160, 168)
        Me.PanelComponent.TabIndex = 0
        '
        'LabelUnits
        '
        Me.LabelUnits.Location = New System.Drawing.Point(48, 120)
        Me.LabelUnits.Name = "LabelUnits"
        Me.LabelUnits.Size = New System.Drawing.Size(104, 24)
        Me.LabelUnits.TabIndex = 639
        Me.LabelUnits.Text = "(Units are in mm)"
        Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSmax
        '
        Me.txtSmax.BackColor = System.Drawing.SystemColors.Info
        Me.txtSmax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSmax.Location = New System.Drawing.Point(104, 72)
        Me.txtSmax.Name = "txtSmax"
        Me.txtSmax.Size = New System.Drawing.Size(48, 16)
        Me.txtSmax.TabIndex = 5
        Me.txtSmax.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSmin
        '
        Me.txtSmin.BackColor = System.Drawing.SystemColors.Info
        Me.txtSmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSmin.Location = New System.Drawing.Point(48, 72)
        Me.txtSmin.Name = "txtSmin"
        Me.txtSmin.Size = New System.Drawing.Size(48, 16)
        Me.txtSmin.TabIndex = 4
        Me.txtSmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelW
        '
        Me.LabelW.Location = New System.Drawing.Point(8, 104)
        Me.LabelW.Name = "LabelW"
        Me.LabelW.Size = New System.Drawing.Size(32, 16)
        Me.LabelW.TabIndex = 57
        Me.LabelW.Text = "W"
        Me.LabelW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxWmax
        '
        Me.TextBoxWmax.AutoSize = False
        Me.TextBoxWmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxWmax.Location = New System.Drawing.Point(104, 104)
        Me.TextBoxWmax.Name = "TextBoxWmax"
        Me.TextBoxWmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxWmax.TabIndex = 9
        Me.TextBoxWmax.Text = ""
        Me.TextBoxWmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxWmin
        '
        Me.TextBoxWmin.AutoSize = False
        Me.TextBoxWmin.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxWmin.Location = New System.Drawing.Point(48, 104)
        Me.TextBoxWmin.Name = "TextBoxWmin"
        Me.TextBoxWmin.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxWmin.TabIndex = 8
        Me.TextBoxWmin.Text = ""
        Me.TextBoxWmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelL
        '
        Me.LabelL.Location = New System.Drawing.Point(8, 56)
        Me.LabelL.Name = "LabelL"
        Me.LabelL.Size = New System.Drawing.Size(32, 16)
        Me.LabelL.TabIndex = 54
        Me.LabelL.Text = "L"
        Me.LabelL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxLmax
        '
        Me.TextBoxLmax.AutoSize = False
        Me.TextBoxLmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLmax.Location = New System.Drawing.Point(104, 56)
        Me.TextBoxLmax.Name = "TextBoxLmax"
        Me.TextBoxLmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxLmax.TabIndex = 3
        Me.TextBoxLmax.Text = ""
        Me.TextBoxLmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLmin
        '
        Me.TextBoxLmin.AutoSize = False
        Me.TextBoxLmin.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLmin.Location = New System.Drawing.Point(48, 56)
        Me.TextBoxLmin.Name = "TextBoxLmin"
        Me.TextBoxLmin.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxLmin.TabIndex = 2
        Me.TextBoxLmin.Text = ""
        Me.TextBoxLmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMax
        '
        Me.LabelMax.Location = New System.Drawing.Point(112, 40)
        Me.LabelMax.Name = "LabelMax"
        Me.LabelMax.Size = New System.Drawing.Size(32, 16)
        Me.LabelMax.TabIndex = 53
        Me.LabelMax.Text = "Max"
        Me.LabelMax.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelMin
        '
        Me.LabelMin.Location = New System.Drawing.Point(56, 40)
        Me.LabelMin.Name = "LabelMin"
        Me.LabelMin.Size = New System.Drawing.Size(32, 16)
        Me.LabelMin.TabIndex = 52
        Me.LabelMin.Text = "Min"
        Me.LabelMin.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ComboBoxFamily
        '
        Me.ComboBoxFamily.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFamily.Items.AddRange(New Object() {"Select Family", "Diode", "Resistor"})
        Me.ComboBoxFamily.Location = New System.Drawing.Point(48, 8)
        Me.ComboBoxFamily.MaxDropDownItems = 10
        Me.ComboBoxFamily.Name = "ComboBoxFamily"
        Me.ComboBoxFamily.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxFamily.TabIndex = 1
        '
        'LabelFamily_Pitch
        '
        Me.LabelFamily_Pitch.Location = New System.Drawing.Point(8, 8)
        Me.LabelFamily_Pitch.Name = "LabelFamily_Pitch"
        Me.LabelFamily_Pitch.Size = New System.Drawing.Size(40, 16)
        Me.LabelFamily_Pitch.TabIndex = 51
        Me.LabelFamily_Pitch.Text = "Family"
        Me.LabelFamily_Pitch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelS
        '
        Me.LabelS.Location = New System.Drawing.Point(8, 72)
        Me.LabelS.Name = "LabelS"
        Me.LabelS.Size = New System.Drawing.Size(32, 16)
        Me.LabelS.TabIndex = 55
        Me.LabelS.Text = "*S"
        Me.LabelS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelT
        '
        Me.LabelT.Location = New System.Drawing.Point(8, 88)
        Me.LabelT.Name = "LabelT"
        Me.LabelT.Size = New System.Drawing.Size(32, 16)
        Me.LabelT.TabIndex = 56
        Me.LabelT.Text = "T"
        Me.LabelT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxTmax
        '
        Me.TextBoxTmax.AutoSize = False
        Me.TextBoxTmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTmax.Location = New System.Drawing.Point(104, 88)
        Me.TextBoxTmax.Name = "TextBoxTmax"
        Me.TextBoxTmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxTmax.TabIndex = 7
        Me.TextBoxTmax.Text = ""
        Me.TextBoxTmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTmin
        '
        Me.TextBoxTmin.AutoSize = False
        Me.TextBoxTmin.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTmin.Location = New System.Drawing.Point(48, 88)
        Me.TextBoxTmin.Name = "TextBoxTmin"
        Me.TextBoxTmin.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxTmin.TabIndex = 6
        Me.TextBoxTmin.Text = ""
        Me.TextBoxTmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(48, 144)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 624
        Me.Label1.Text = "*Calculated value"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxViewer
        '
        Me.PictureBoxViewer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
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
        Me.GroupBoxVeiwer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBoxVeiwer.Controls.Add(Me.PanelMsgbox)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.txtGrid)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxGridOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.PictureBoxWarn)
        Me.GroupBoxVeiwer.Controls.Add(Me.PictureBoxViewer)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.RadioButtonLandTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.RadioButtonCYTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.RadioButtonSilkTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.RadioButtonAsyTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.RadioButtonGoalsTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.RadioButtonCompTop)
        Me.GroupBoxVeiwer.Controls.Add(Me.LabelOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxCompOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxCYOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxSilkOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxAsyOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxGoalsOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxLandOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxDimensOn)
        Me.GroupBoxVeiwer.Controls.Add(Me.CheckBoxPinNoOn)
        Me.GroupBoxVeiwer.Location = New System.Drawing.Point(288, 32)
        Me.GroupBoxVeiwer.Name = "GroupBoxVeiwer"
        Me.GroupBoxVeiwer.Size = New System.Drawing.Size(688, 608)
        Me.GroupBoxVeiwer.TabIndex = 400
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
        Me.PanelMsgbox.TabIndex = 630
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
        Me.ButtonMsgboxSize.Location = New System.Drawing.Point(102, 0)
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
        Me.TextBoxMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBoxMessage.BackColor = System.Drawing.Color.White
        Me.TextBoxMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxMessage.Location = New System.Drawing.Point(0, 16)
        Me.TextBoxMessage.Multiline = True
        Me.TextBoxMessage.Name = "TextBoxMessage"
        Me.TextBoxMessage.ReadOnly = True
        Me.TextBoxMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxMessage.Size = New System.Drawing.Size(118, 344)
        Me.TextBoxMessage.TabIndex = 0
        Me.TextBoxMessage.Text = "Warning"
        '
        'LabelGrid
        '
        Me.LabelGrid.Location = New System.Drawing.Point(96, 168)
        Me.LabelGrid.Name = "LabelGrid"
        Me.LabelGrid.Size = New System.Drawing.Size(24, 16)
        Me.LabelGrid.TabIndex = 627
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
        Me.txtGrid.TabIndex = 626
        Me.txtGrid.Visible = False
        '
        'CheckBoxGridOn
        '
        Me.CheckBoxGridOn.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxGridOn.Location = New System.Drawing.Point(8, 168)
        Me.CheckBoxGridOn.Name = "CheckBoxGridOn"
        Me.CheckBoxGridOn.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxGridOn.TabIndex = 625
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
        Me.PictureBoxWarn.TabIndex = 622
        Me.PictureBoxWarn.TabStop = False
        '
        'LabelTop
        '
        Me.LabelTop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTop.Location = New System.Drawing.Point(88, 16)
        Me.LabelTop.Name = "LabelTop"
        Me.LabelTop.Size = New System.Drawing.Size(24, 16)
        Me.LabelTop.TabIndex = 452
        Me.LabelTop.Text = "Top"
        Me.LabelTop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButtonLandTop
        '
        Me.RadioButtonLandTop.Location = New System.Drawing.Point(104, 112)
        Me.RadioButtonLandTop.Name = "RadioButtonLandTop"
        Me.RadioButtonLandTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonLandTop.TabIndex = 512
        '
        'RadioButtonCYTop
        '
        Me.RadioButtonCYTop.Location = New System.Drawing.Point(104, 96)
        Me.RadioButtonCYTop.Name = "RadioButtonCYTop"
        Me.RadioButtonCYTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCYTop.TabIndex = 510
        '
        'RadioButtonSilkTop
        '
        Me.RadioButtonSilkTop.Location = New System.Drawing.Point(104, 80)
        Me.RadioButtonSilkTop.Name = "RadioButtonSilkTop"
        Me.RadioButtonSilkTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonSilkTop.TabIndex = 508
        '
        'RadioButtonAsyTop
        '
        Me.RadioButtonAsyTop.Location = New System.Drawing.Point(104, 64)
        Me.RadioButtonAsyTop.Name = "RadioButtonAsyTop"
        Me.RadioButtonAsyTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonAsyTop.TabIndex = 506
        '
        'RadioButtonGoalsTop
        '
        Me.RadioButtonGoalsTop.Location = New System.Drawing.Point(104, 48)
        Me.RadioButtonGoalsTop.Name = "RadioButtonGoalsTop"
        Me.RadioButtonGoalsTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonGoalsTop.TabIndex = 504
        '
        'RadioButtonCompTop
        '
        Me.RadioButtonCompTop.Checked = True
        Me.RadioButtonCompTop.Location = New System.Drawing.Point(104, 32)
        Me.RadioButtonCompTop.Name = "RadioButtonCompTop"
        Me.RadioButtonCompTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCompTop.TabIndex = 502
        Me.RadioButtonCompTop.TabStop = True
        '
        'LabelOn
        '
        Me.LabelOn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelOn.Location = New System.Drawing.Point(8, 16)
        Me.LabelOn.Name = "LabelOn"
        Me.LabelOn.Size = New System.Drawing.Size(24, 16)
        Me.LabelOn.TabIndex = 451
        Me.LabelOn.Text = "On"
        Me.LabelOn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxCompOn
        '
        Me.CheckBoxCompOn.BackColor = System.Drawing.Color.LightGray
        Me.CheckBoxCompOn.Checked = True
        Me.CheckBoxCompOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCompOn.Location = New System.Drawing.Point(8, 32)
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
        Me.CheckBoxCYOn.Location = New System.Drawing.Point(8, 96)
        Me.CheckBoxCYOn.Name = "CheckBoxCYOn"
        Me.CheckBoxCYOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxCYOn.TabIndex = 509
        Me.CheckBoxCYOn.TabStop = False
        Me.CheckBoxCYOn.Text = "Courtyard"
        '
        'CheckBoxSilkOn
        '
        Me.CheckBoxSilkOn.BackColor = System.Drawing.Color.White
        Me.CheckBoxSilkOn.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxSilkOn.Name = "CheckBoxSilkOn"
        Me.CheckBoxSilkOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxSilkOn.TabIndex = 507
        Me.CheckBoxSilkOn.TabStop = False
        Me.CheckBoxSilkOn.Text = "Silkscreen"
        '
        'CheckBoxAsyOn
        '
        Me.CheckBoxAsyOn.BackColor = System.Drawing.Color.Gold
        Me.CheckBoxAsyOn.Location = New System.Drawing.Point(8, 64)
        Me.CheckBoxAsyOn.Name = "CheckBoxAsyOn"
        Me.CheckBoxAsyOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxAsyOn.TabIndex = 505
        Me.CheckBoxAsyOn.TabStop = False
        Me.CheckBoxAsyOn.Text = "Assembly"
        '
        'CheckBoxGoalsOn
        '
        Me.CheckBoxGoalsOn.BackColor = System.Drawing.Color.White
        Me.CheckBoxGoalsOn.Location = New System.Drawing.Point(8, 48)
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
        Me.CheckBoxLandOn.Location = New System.Drawing.Point(8, 112)
        Me.CheckBoxLandOn.Name = "CheckBoxLandOn"
        Me.CheckBoxLandOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxLandOn.TabIndex = 511
        Me.CheckBoxLandOn.TabStop = False
        Me.CheckBoxLandOn.Text = "Land Pattern"
        '
        'CheckBoxDimensOn
        '
        Me.CheckBoxDimensOn.BackColor = System.Drawing.Color.Cyan
        Me.CheckBoxDimensOn.Checked = True
        Me.CheckBoxDimensOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDimensOn.Location = New System.Drawing.Point(8, 136)
        Me.CheckBoxDimensOn.Name = "CheckBoxDimensOn"
        Me.CheckBoxDimensOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxDimensOn.TabIndex = 513
        Me.CheckBoxDimensOn.TabStop = False
        Me.CheckBoxDimensOn.Text = "Dimensions"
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
        'GroupBoxEnvironment
        '
        Me.GroupBoxEnvironment.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.ComboBoxEnvironment)
        Me.GroupBoxEnvironment.Controls.Add(Me.PanelEnvironment)
        Me.GroupBoxEnvironment.Enabled = False
        Me.GroupBoxEnvironment.Location = New System.Drawing.Point(8, 160)
        Me.GroupBoxEnvironment.Name = "GroupBoxEnvironment"
        Me.GroupBoxEnvironment.Size = New System.Drawing.Size(248, 104)
        Me.GroupBoxEnvironment.TabIndex = 403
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
        Me.ComboBoxEnvironment.BackColor = System.Drawing.Color.White
        Me.ComboBoxEnvironment.ItemHeight = 13
        Me.ComboBoxEnvironment.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxEnvironment.Location = New System.Drawing.Point(136, 16)
        Me.ComboBoxEnvironment.Name = "ComboBoxEnvironment"
        Me.ComboBoxEnvironment.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxEnvironment.TabIndex = 301
        '
        'PanelEnvironment
        '
        Me.PanelEnvironment.Controls.Add(Me.LabelSide)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxSideGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelOutside)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxHeelGoal)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxToeGoal)
        Me.PanelEnvironment.Controls.Add(Me.LabelCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.TextBoxCYExcess)
        Me.PanelEnvironment.Controls.Add(Me.LabelInside)
        Me.PanelEnvironment.Controls.Add(Me.LabelGoal)
        Me.PanelEnvironment.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnvironment.Name = "PanelEnvironment"
        Me.PanelEnvironment.Size = New System.Drawing.Size(232, 48)
        Me.PanelEnvironment.TabIndex = 302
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
        'TextBoxSideGoal
        '
        Me.TextBoxSideGoal.AutoSize = False
        Me.TextBoxSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSideGoal.Location = New System.Drawing.Point(184, 32)
        Me.TextBoxSideGoal.Name = "TextBoxSideGoal"
        Me.TextBoxSideGoal.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxSideGoal.TabIndex = 305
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
        Me.TextBoxHeelGoal.TabIndex = 304
        Me.TextBoxHeelGoal.Text = ""
        Me.TextBoxHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'LabelCYExcess
        '
        Me.LabelCYExcess.Location = New System.Drawing.Point(80, 0)
        Me.LabelCYExcess.Name = "LabelCYExcess"
        Me.LabelCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelCYExcess.TabIndex = 351
        Me.LabelCYExcess.Text = "Courtyard Excess"
        Me.LabelCYExcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.LabelGoal.Location = New System.Drawing.Point(32, 32)
        Me.LabelGoal.Name = "LabelGoal"
        Me.LabelGoal.Size = New System.Drawing.Size(48, 16)
        Me.LabelGoal.TabIndex = 357
        Me.LabelGoal.Text = "Goal"
        Me.LabelGoal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxSettings.Controls.Add(Me.Label2)
        Me.GroupBoxSettings.Controls.Add(Me.LabelTol)
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxSettings)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxFabTol)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxAsyTol)
        Me.GroupBoxSettings.Controls.Add(Me.LabelDfltAsyTol)
        Me.GroupBoxSettings.Controls.Add(Me.LabelFabTol)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxZGRnd)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxXRnd)
        Me.GroupBoxSettings.Controls.Add(Me.LabelZG)
        Me.GroupBoxSettings.Controls.Add(Me.LabelXRnd)
        Me.GroupBoxSettings.Controls.Add(Me.LabelRoundoff)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxMinG)
        Me.GroupBoxSettings.Controls.Add(Me.LabelMinG)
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
        Me.CheckBoxHinName.TabIndex = 172
        Me.CheckBoxHinName.Text = "Include Height in land pattern name"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 158
        Me.Label2.Text = "Spacing Minimums"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTol
        '
        Me.LabelTol.Location = New System.Drawing.Point(64, 24)
        Me.LabelTol.Name = "LabelTol"
        Me.LabelTol.Size = New System.Drawing.Size(72, 16)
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
        Me.LabelDfltAsyTol.Location = New System.Drawing.Point(200, 8)
        Me.LabelDfltAsyTol.Name = "LabelDfltAsyTol"
        Me.LabelDfltAsyTol.Size = New System.Drawing.Size(32, 16)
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
        'TextBoxZGRnd
        '
        Me.TextBoxZGRnd.AutoSize = False
        Me.TextBoxZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxZGRnd.Location = New System.Drawing.Point(136, 56)
        Me.TextBoxZGRnd.Name = "TextBoxZGRnd"
        Me.TextBoxZGRnd.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxZGRnd.TabIndex = 104
        Me.TextBoxZGRnd.Text = ""
        Me.TextBoxZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxXRnd
        '
        Me.TextBoxXRnd.AutoSize = False
        Me.TextBoxXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxXRnd.Location = New System.Drawing.Point(192, 56)
        Me.TextBoxXRnd.Name = "TextBoxXRnd"
        Me.TextBoxXRnd.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxXRnd.TabIndex = 105
        Me.TextBoxXRnd.Text = ""
        Me.TextBoxXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelZG
        '
        Me.LabelZG.Location = New System.Drawing.Point(136, 40)
        Me.LabelZG.Name = "LabelZG"
        Me.LabelZG.Size = New System.Drawing.Size(48, 16)
        Me.LabelZG.TabIndex = 154
        Me.LabelZG.Text = "C"
        Me.LabelZG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelXRnd
        '
        Me.LabelXRnd.Location = New System.Drawing.Point(192, 40)
        Me.LabelXRnd.Name = "LabelXRnd"
        Me.LabelXRnd.Size = New System.Drawing.Size(48, 16)
        Me.LabelXRnd.TabIndex = 155
        Me.LabelXRnd.Text = "X/Y"
        Me.LabelXRnd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelRoundoff
        '
        Me.LabelRoundoff.Location = New System.Drawing.Point(72, 56)
        Me.LabelRoundoff.Name = "LabelRoundoff"
        Me.LabelRoundoff.Size = New System.Drawing.Size(56, 16)
        Me.LabelRoundoff.TabIndex = 156
        Me.LabelRoundoff.Text = "Roundoff"
        Me.LabelRoundoff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxMinG
        '
        Me.TextBoxMinG.AutoSize = False
        Me.TextBoxMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMinG.Location = New System.Drawing.Point(192, 88)
        Me.TextBoxMinG.Name = "TextBoxMinG"
        Me.TextBoxMinG.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinG.TabIndex = 106
        Me.TextBoxMinG.Text = ""
        Me.TextBoxMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMinG
        '
        Me.LabelMinG.Location = New System.Drawing.Point(200, 72)
        Me.LabelMinG.Name = "LabelMinG"
        Me.LabelMinG.Size = New System.Drawing.Size(32, 16)
        Me.LabelMinG.TabIndex = 157
        Me.LabelMinG.Text = "G"
        Me.LabelMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.LabelLibrary.Location = New System.Drawing.Point(8, 12)
        Me.LabelLibrary.Name = "LabelLibrary"
        Me.LabelLibrary.Size = New System.Drawing.Size(688, 16)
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
        Me.TabControl1.TabIndex = 633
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
        Me.TabPageSettings.Controls.Add(Me.GroupBoxSettings)
        Me.TabPageSettings.Controls.Add(Me.ButtonCalculate)
        Me.TabPageSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSettings.Name = "TabPageSettings"
        Me.TabPageSettings.Size = New System.Drawing.Size(264, 582)
        Me.TabPageSettings.TabIndex = 2
        Me.TabPageSettings.Text = "Settings"
        '
        'TabPageLand
        '
        Me.TabPageLand.Controls.Add(Me.TextBoxlandName)
        Me.TabPageLand.Controls.Add(Me.Label37)
        Me.TabPageLand.Controls.Add(Me.GroupBoxJoint)
        Me.TabPageLand.Controls.Add(Me.GroupBox4)
        Me.TabPageLand.Controls.Add(Me.GroupBoxSatistics)
        Me.TabPageLand.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLand.Name = "TabPageLand"
        Me.TabPageLand.Size = New System.Drawing.Size(264, 582)
        Me.TabPageLand.TabIndex = 1
        Me.TabPageLand.Text = "Land Pattern & Statistics"
        Me.TabPageLand.Visible = False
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
        Me.GroupBoxJoint.Controls.Add(Me.txtToeMax)
        Me.GroupBoxJoint.Controls.Add(Me.txtToeMin)
        Me.GroupBoxJoint.Controls.Add(Me.txtOutSideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtInsideGoal)
        Me.GroupBoxJoint.Controls.Add(Me.txtSideGoal)
        Me.GroupBoxJoint.Location = New System.Drawing.Point(16, 192)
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
        Me.GroupBox4.Controls.Add(Me.LabelC1)
        Me.GroupBox4.Controls.Add(Me.LabelY1)
        Me.GroupBox4.Controls.Add(Me.LabelX1)
        Me.GroupBox4.Controls.Add(Me.LabelV1)
        Me.GroupBox4.Controls.Add(Me.LabelV2)
        Me.GroupBox4.Controls.Add(Me.LabelR1)
        Me.GroupBox4.Controls.Add(Me.LabelR2)
        Me.GroupBox4.Controls.Add(Me.txtR1)
        Me.GroupBox4.Controls.Add(Me.txtV2)
        Me.GroupBox4.Controls.Add(Me.txtY1)
        Me.GroupBox4.Controls.Add(Me.txtV1)
        Me.GroupBox4.Controls.Add(Me.txtR2)
        Me.GroupBox4.Controls.Add(Me.txtX1)
        Me.GroupBox4.Controls.Add(Me.txtC1)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 48)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(232, 136)
        Me.GroupBox4.TabIndex = 489
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Land Pattern"
        '
        'LabelC1
        '
        Me.LabelC1.Location = New System.Drawing.Point(32, 48)
        Me.LabelC1.Name = "LabelC1"
        Me.LabelC1.Size = New System.Drawing.Size(88, 16)
        Me.LabelC1.TabIndex = 462
        Me.LabelC1.Text = "Pad Space C"
        Me.LabelC1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelY1
        '
        Me.LabelY1.Location = New System.Drawing.Point(32, 32)
        Me.LabelY1.Name = "LabelY1"
        Me.LabelY1.Size = New System.Drawing.Size(88, 16)
        Me.LabelY1.TabIndex = 460
        Me.LabelY1.Text = "Pad Y"
        Me.LabelY1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(32, 16)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(88, 16)
        Me.LabelX1.TabIndex = 458
        Me.LabelX1.Text = "Pad X"
        Me.LabelX1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV1
        '
        Me.LabelV1.Location = New System.Drawing.Point(32, 64)
        Me.LabelV1.Name = "LabelV1"
        Me.LabelV1.Size = New System.Drawing.Size(88, 16)
        Me.LabelV1.TabIndex = 464
        Me.LabelV1.Text = "Courtyard V1"
        Me.LabelV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV2
        '
        Me.LabelV2.Location = New System.Drawing.Point(32, 80)
        Me.LabelV2.Name = "LabelV2"
        Me.LabelV2.Size = New System.Drawing.Size(88, 16)
        Me.LabelV2.TabIndex = 465
        Me.LabelV2.Text = "Courtyard V2"
        Me.LabelV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR1
        '
        Me.LabelR1.Location = New System.Drawing.Point(32, 96)
        Me.LabelR1.Name = "LabelR1"
        Me.LabelR1.Size = New System.Drawing.Size(88, 16)
        Me.LabelR1.TabIndex = 466
        Me.LabelR1.Text = "Silkscreen R1"
        Me.LabelR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR2
        '
        Me.LabelR2.Location = New System.Drawing.Point(40, 112)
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
        Me.GroupBoxSatistics.Controls.Add(Me.txtZ1max)
        Me.GroupBoxSatistics.Controls.Add(Me.txtG1min)
        Me.GroupBoxSatistics.Location = New System.Drawing.Point(16, 368)
        Me.GroupBoxSatistics.Name = "GroupBoxSatistics"
        Me.GroupBoxSatistics.Size = New System.Drawing.Size(232, 56)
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
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(288, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(688, 16)
        Me.ProgressBar1.TabIndex = 634
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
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
        Me.ToolBar1.TabIndex = 635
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
        'MELF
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
        Me.Name = "MELF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMD MELF Component Viewer/Calculator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBoxComponent.ResumeLayout(False)
        Me.PanelComponent.ResumeLayout(False)
        Me.GroupBoxVeiwer.ResumeLayout(False)
        Me.PanelMsgbox.ResumeLayout(False)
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
