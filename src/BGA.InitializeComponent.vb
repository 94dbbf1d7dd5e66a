Partial Public Class BGA : Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BGA))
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
        Me.CheckBoxCYOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSilkOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAsyOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGoalsOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLandOn = New System.Windows.Forms.CheckBox()
        Me.RadioButtonLandTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCYTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSilkTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAsyTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonGoalsTop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCompTop = New System.Windows.Forms.RadioButton()
        Me.CheckBoxCompOn = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDimensOn = New System.Windows.Forms.CheckBox()
        Me.PictureBoxWarn = New System.Windows.Forms.PictureBox()
        Me.LabelGrid = New System.Windows.Forms.Label()
        Me.txtGrid = New System.Windows.Forms.Label()
        Me.CheckBoxGridOn = New System.Windows.Forms.CheckBox()
        Me.LabelTop = New System.Windows.Forms.Label()
        Me.LabelOn = New System.Windows.Forms.Label()
        Me.CheckBoxPinNoOn = New System.Windows.Forms.CheckBox()
        Me.LabelRows = New System.Windows.Forms.Label()
        Me.LabelColumns = New System.Windows.Forms.Label()
        Me.TextBoxTotalBalls = New System.Windows.Forms.TextBox()
        Me.GroupBoxComponent = New System.Windows.Forms.GroupBox()
        Me.ButtonDemo = New System.Windows.Forms.Button()
        Me.ButtonSearch = New System.Windows.Forms.Button()
        Me.PanelComponent1 = New System.Windows.Forms.Panel()
        Me.CheckBoxFid = New System.Windows.Forms.CheckBox()
        Me.TextBoxBref = New System.Windows.Forms.TextBox()
        Me.TextBoxAref = New System.Windows.Forms.TextBox()
        Me.TextBoxHmax = New System.Windows.Forms.TextBox()
        Me.LabelH = New System.Windows.Forms.Label()
        Me.LabelB = New System.Windows.Forms.Label()
        Me.LabelA = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelPin = New System.Windows.Forms.Label()
        Me.LabelRange = New System.Windows.Forms.Label()
        Me.TextBoxFromRowColumn = New System.Windows.Forms.TextBox()
        Me.LabelFromRowColumn = New System.Windows.Forms.Label()
        Me.LabelRemove = New System.Windows.Forms.Label()
        Me.LabelAdd = New System.Windows.Forms.Label()
        Me.RadioButtonRemoveRange = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAddRange = New System.Windows.Forms.RadioButton()
        Me.RadioButtonRemovePin = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAddPin = New System.Windows.Forms.RadioButton()
        Me.PanelToRowColumn = New System.Windows.Forms.Panel()
        Me.TextBoxToRowColumn = New System.Windows.Forms.TextBox()
        Me.LabelToRowColumn = New System.Windows.Forms.Label()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PanelComponent2 = New System.Windows.Forms.Panel()
        Me.LabelPinsTotal = New System.Windows.Forms.Label()
        Me.PanelBallNom = New System.Windows.Forms.Panel()
        Me.LabelBGABall = New System.Windows.Forms.Label()
        Me.TextBoxBall = New System.Windows.Forms.TextBox()
        Me.LabelBallNom = New System.Windows.Forms.Label()
        Me.txtPinsTotal = New System.Windows.Forms.Label()
        Me.TextBoxColumnPitch = New System.Windows.Forms.TextBox()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.TextBoxBallVar = New System.Windows.Forms.TextBox()
        Me.TextBoxRowPitch = New System.Windows.Forms.TextBox()
        Me.LabelBGAPitch = New System.Windows.Forms.Label()
        Me.LabelPM = New System.Windows.Forms.Label()
        Me.LabelVariation = New System.Windows.Forms.Label()
        Me.RadioButtonCBalls = New System.Windows.Forms.RadioButton()
        Me.RadioButtonNCBalls = New System.Windows.Forms.RadioButton()
        Me.TextBoxRows = New System.Windows.Forms.TextBox()
        Me.TextBoxColumns = New System.Windows.Forms.TextBox()
        Me.LabelUnits = New System.Windows.Forms.Label()
        Me.LabelBallperCent = New System.Windows.Forms.Label()
        Me.TextBoxCYExcess = New System.Windows.Forms.TextBox()
        Me.LabelDfltCYExcess = New System.Windows.Forms.Label()
        Me.txtC2 = New System.Windows.Forms.Label()
        Me.txtR2 = New System.Windows.Forms.Label()
        Me.txtR1 = New System.Windows.Forms.Label()
        Me.txtV2 = New System.Windows.Forms.Label()
        Me.txtV1 = New System.Windows.Forms.Label()
        Me.txtC1 = New System.Windows.Forms.Label()
        Me.txtX1 = New System.Windows.Forms.Label()
        Me.ButtonRecalculate = New System.Windows.Forms.Button()
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSettings = New System.Windows.Forms.CheckBox()
        Me.PanelSettings = New System.Windows.Forms.Panel()
        Me.LabelTol = New System.Windows.Forms.Label()
        Me.TextBoxFabTol = New System.Windows.Forms.TextBox()
        Me.TextBoxAsyTol = New System.Windows.Forms.TextBox()
        Me.LabelFabTol = New System.Windows.Forms.Label()
        Me.LabelDfltAsyTol = New System.Windows.Forms.Label()
        Me.TextBoxBallPercent = New System.Windows.Forms.TextBox()
        Me.LabelXRnd = New System.Windows.Forms.Label()
        Me.TextBoxXRnd = New System.Windows.Forms.TextBox()
        Me.TextBoxMinGx = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PanelLGASettings = New System.Windows.Forms.Panel()
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBoxSearch = New System.Windows.Forms.GroupBox()
        Me.ButtonCloseSearch = New System.Windows.Forms.Button()
        Me.LabelLibrary = New System.Windows.Forms.Label()
        Me.ButtonlibList = New System.Windows.Forms.Button()
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageComp = New System.Windows.Forms.TabPage()
        Me.PictureBoxPreview = New System.Windows.Forms.PictureBox()
        Me.TabPageSettings = New System.Windows.Forms.TabPage()
        Me.TabPageLand = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBoxJoint = New System.Windows.Forms.GroupBox()
        Me.LabelMMC = New System.Windows.Forms.Label()
        Me.LabelLMC = New System.Windows.Forms.Label()
        Me.txtMMC = New System.Windows.Forms.Label()
        Me.txtLMC = New System.Windows.Forms.Label()
        Me.LabelPeriphery = New System.Windows.Forms.Label()
        Me.txtPeriphery = New System.Windows.Forms.Label()
        Me.GroupBoxSatistics = New System.Windows.Forms.GroupBox()
        Me.LabelGXmin = New System.Windows.Forms.Label()
        Me.txtGXmin = New System.Windows.Forms.Label()
        Me.TextBoxlandName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBoxLandPattern = New System.Windows.Forms.GroupBox()
        Me.LabelPitchE2 = New System.Windows.Forms.Label()
        Me.txtPitchE2 = New System.Windows.Forms.Label()
        Me.LabelE1 = New System.Windows.Forms.Label()
        Me.LabelC1 = New System.Windows.Forms.Label()
        Me.LabelPadX = New System.Windows.Forms.Label()
        Me.LabelC2 = New System.Windows.Forms.Label()
        Me.LabelV1 = New System.Windows.Forms.Label()
        Me.LabelV2 = New System.Windows.Forms.Label()
        Me.LabelR1 = New System.Windows.Forms.Label()
        Me.LabelR2 = New System.Windows.Forms.Label()
        Me.txtPitchE1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ToolBarButtonPrint = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarSeparator1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonWizard = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonWeb = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarSeparator2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonPref = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.GroupBoxVeiwer.SuspendLayout()
        Me.PanelMsgbox.SuspendLayout()
        Me.PanelViewControl.SuspendLayout()
        Me.GroupBoxComponent.SuspendLayout()
        Me.PanelComponent1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelToRowColumn.SuspendLayout()
        Me.PanelComponent2.SuspendLayout()
        Me.PanelBallNom.SuspendLayout()
        Me.GroupBoxSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.PanelLGASettings.SuspendLayout()
        Me.GroupBoxSearch.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageComp.SuspendLayout()
        Me.TabPageSettings.SuspendLayout()
        Me.TabPageLand.SuspendLayout()
        Me.GroupBoxJoint.SuspendLayout()
        Me.GroupBoxSatistics.SuspendLayout()
        Me.GroupBoxLandPattern.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBoxViewer
        '
        Me.PictureBoxViewer.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.PictureBoxViewer.BackColor = System.Drawing.Color.Black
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
        Me.GroupBoxVeiwer.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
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
        Me.PanelMsgbox.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)
        Me.PanelMsgbox.BackColor = System.Drawing.SystemColors.Desktop
        Me.PanelMsgbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMsgbox.Controls.Add(Me.TextBoxWarnHeader)
        Me.PanelMsgbox.Controls.Add(Me.ButtonMsgboxSize)
        Me.PanelMsgbox.Controls.Add(Me.TextBoxMessage)
        Me.PanelMsgbox.Location = New System.Drawing.Point(8, 240)
        Me.PanelMsgbox.Name = "PanelMsgbox"
        Me.PanelMsgbox.Size = New System.Drawing.Size(120, 360)
        Me.PanelMsgbox.TabIndex = 644
        '
        'TextBoxWarnHeader
        '
        Me.TextBoxWarnHeader.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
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
        Me.ButtonMsgboxSize.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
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
        Me.TextBoxMessage.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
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
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCYOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxSilkOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxAsyOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxGoalsOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxLandOn)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonLandTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCYTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonSilkTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonAsyTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonGoalsTop)
        Me.PanelViewControl.Controls.Add(Me.RadioButtonCompTop)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxCompOn)
        Me.PanelViewControl.Controls.Add(Me.CheckBoxDimensOn)
        Me.PanelViewControl.Location = New System.Drawing.Point(8, 32)
        Me.PanelViewControl.Name = "PanelViewControl"
        Me.PanelViewControl.Size = New System.Drawing.Size(112, 120)
        Me.PanelViewControl.TabIndex = 501
        '
        'CheckBoxCYOn
        '
        Me.CheckBoxCYOn.BackColor = System.Drawing.Color.Magenta
        Me.CheckBoxCYOn.Checked = True
        Me.CheckBoxCYOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCYOn.Location = New System.Drawing.Point(0, 64)
        Me.CheckBoxCYOn.Name = "CheckBoxCYOn"
        Me.CheckBoxCYOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxCYOn.TabIndex = 309
        Me.CheckBoxCYOn.TabStop = False
        Me.CheckBoxCYOn.Text = "Courtyard"
        '
        'CheckBoxSilkOn
        '
        Me.CheckBoxSilkOn.BackColor = System.Drawing.Color.White
        Me.CheckBoxSilkOn.Location = New System.Drawing.Point(0, 48)
        Me.CheckBoxSilkOn.Name = "CheckBoxSilkOn"
        Me.CheckBoxSilkOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxSilkOn.TabIndex = 307
        Me.CheckBoxSilkOn.TabStop = False
        Me.CheckBoxSilkOn.Text = "Silkscreen"
        '
        'CheckBoxAsyOn
        '
        Me.CheckBoxAsyOn.BackColor = System.Drawing.Color.Gold
        Me.CheckBoxAsyOn.Location = New System.Drawing.Point(0, 32)
        Me.CheckBoxAsyOn.Name = "CheckBoxAsyOn"
        Me.CheckBoxAsyOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxAsyOn.TabIndex = 305
        Me.CheckBoxAsyOn.TabStop = False
        Me.CheckBoxAsyOn.Text = "Assembly"
        '
        'CheckBoxGoalsOn
        '
        Me.CheckBoxGoalsOn.BackColor = System.Drawing.Color.White
        Me.CheckBoxGoalsOn.Location = New System.Drawing.Point(0, 16)
        Me.CheckBoxGoalsOn.Name = "CheckBoxGoalsOn"
        Me.CheckBoxGoalsOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxGoalsOn.TabIndex = 303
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
        Me.CheckBoxLandOn.TabIndex = 311
        Me.CheckBoxLandOn.TabStop = False
        Me.CheckBoxLandOn.Text = "Land Pattern"
        '
        'RadioButtonLandTop
        '
        Me.RadioButtonLandTop.Location = New System.Drawing.Point(96, 80)
        Me.RadioButtonLandTop.Name = "RadioButtonLandTop"
        Me.RadioButtonLandTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonLandTop.TabIndex = 312
        '
        'RadioButtonCYTop
        '
        Me.RadioButtonCYTop.Location = New System.Drawing.Point(96, 64)
        Me.RadioButtonCYTop.Name = "RadioButtonCYTop"
        Me.RadioButtonCYTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCYTop.TabIndex = 310
        '
        'RadioButtonSilkTop
        '
        Me.RadioButtonSilkTop.Location = New System.Drawing.Point(96, 48)
        Me.RadioButtonSilkTop.Name = "RadioButtonSilkTop"
        Me.RadioButtonSilkTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonSilkTop.TabIndex = 308
        '
        'RadioButtonAsyTop
        '
        Me.RadioButtonAsyTop.Location = New System.Drawing.Point(96, 32)
        Me.RadioButtonAsyTop.Name = "RadioButtonAsyTop"
        Me.RadioButtonAsyTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonAsyTop.TabIndex = 306
        '
        'RadioButtonGoalsTop
        '
        Me.RadioButtonGoalsTop.Location = New System.Drawing.Point(96, 16)
        Me.RadioButtonGoalsTop.Name = "RadioButtonGoalsTop"
        Me.RadioButtonGoalsTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonGoalsTop.TabIndex = 304
        '
        'RadioButtonCompTop
        '
        Me.RadioButtonCompTop.Checked = True
        Me.RadioButtonCompTop.Location = New System.Drawing.Point(96, 0)
        Me.RadioButtonCompTop.Name = "RadioButtonCompTop"
        Me.RadioButtonCompTop.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonCompTop.TabIndex = 302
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
        Me.CheckBoxCompOn.TabIndex = 301
        Me.CheckBoxCompOn.TabStop = False
        Me.CheckBoxCompOn.Text = "Component"
        '
        'CheckBoxDimensOn
        '
        Me.CheckBoxDimensOn.BackColor = System.Drawing.Color.Cyan
        Me.CheckBoxDimensOn.Checked = True
        Me.CheckBoxDimensOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDimensOn.Location = New System.Drawing.Point(0, 104)
        Me.CheckBoxDimensOn.Name = "CheckBoxDimensOn"
        Me.CheckBoxDimensOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxDimensOn.TabIndex = 313
        Me.CheckBoxDimensOn.TabStop = False
        Me.CheckBoxDimensOn.Text = "Dimensions"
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
        Me.PictureBoxWarn.TabIndex = 643
        Me.PictureBoxWarn.TabStop = False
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
        'CheckBoxPinNoOn
        '
        Me.CheckBoxPinNoOn.BackColor = System.Drawing.Color.LightGray
        Me.CheckBoxPinNoOn.Checked = True
        Me.CheckBoxPinNoOn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPinNoOn.Location = New System.Drawing.Point(8, 152)
        Me.CheckBoxPinNoOn.Name = "CheckBoxPinNoOn"
        Me.CheckBoxPinNoOn.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxPinNoOn.TabIndex = 314
        Me.CheckBoxPinNoOn.TabStop = False
        Me.CheckBoxPinNoOn.Text = "Pin No's"
        '
        'LabelRows
        '
        Me.LabelRows.Location = New System.Drawing.Point(16, 32)
        Me.LabelRows.Name = "LabelRows"
        Me.LabelRows.Size = New System.Drawing.Size(88, 16)
        Me.LabelRows.TabIndex = 57
        Me.LabelRows.Text = "Columns (123..)"
        Me.LabelRows.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelColumns
        '
        Me.LabelColumns.Location = New System.Drawing.Point(0, 16)
        Me.LabelColumns.Name = "LabelColumns"
        Me.LabelColumns.Size = New System.Drawing.Size(104, 16)
        Me.LabelColumns.TabIndex = 56
        Me.LabelColumns.Text = "Rows (ABC..)"
        Me.LabelColumns.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxTotalBalls
        '
        Me.TextBoxTotalBalls.AutoSize = False
        Me.TextBoxTotalBalls.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTotalBalls.Location = New System.Drawing.Point(168, 64)
        Me.TextBoxTotalBalls.Name = "TextBoxTotalBalls"
        Me.TextBoxTotalBalls.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxTotalBalls.TabIndex = 7
        Me.TextBoxTotalBalls.TabStop = False
        Me.TextBoxTotalBalls.Text = ""
        Me.TextBoxTotalBalls.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxComponent
        '
        Me.GroupBoxComponent.Controls.Add(Me.ButtonDemo)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonSearch)
        Me.GroupBoxComponent.Controls.Add(Me.PanelComponent1)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonReset)
        Me.GroupBoxComponent.Controls.Add(Me.ButtonOK)
        Me.GroupBoxComponent.Controls.Add(Me.Label2)
        Me.GroupBoxComponent.Controls.Add(Me.PanelComponent2)
        Me.GroupBoxComponent.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxComponent.Name = "GroupBoxComponent"
        Me.GroupBoxComponent.Size = New System.Drawing.Size(248, 312)
        Me.GroupBoxComponent.TabIndex = 0
        Me.GroupBoxComponent.TabStop = False
        Me.GroupBoxComponent.Text = "Component"
        '
        'ButtonDemo
        '
        Me.ButtonDemo.Location = New System.Drawing.Point(184, 120)
        Me.ButtonDemo.Name = "ButtonDemo"
        Me.ButtonDemo.Size = New System.Drawing.Size(56, 24)
        Me.ButtonDemo.TabIndex = 23
        Me.ButtonDemo.TabStop = False
        Me.ButtonDemo.Text = "Demo"
        '
        'ButtonSearch
        '
        Me.ButtonSearch.Location = New System.Drawing.Point(184, 168)
        Me.ButtonSearch.Name = "ButtonSearch"
        Me.ButtonSearch.Size = New System.Drawing.Size(56, 24)
        Me.ButtonSearch.TabIndex = 25
        Me.ButtonSearch.TabStop = False
        Me.ButtonSearch.Text = "Search"
        '
        'PanelComponent1
        '
        Me.PanelComponent1.Controls.Add(Me.CheckBoxFid)
        Me.PanelComponent1.Controls.Add(Me.TextBoxBref)
        Me.PanelComponent1.Controls.Add(Me.TextBoxAref)
        Me.PanelComponent1.Controls.Add(Me.TextBoxHmax)
        Me.PanelComponent1.Controls.Add(Me.LabelH)
        Me.PanelComponent1.Controls.Add(Me.LabelB)
        Me.PanelComponent1.Controls.Add(Me.LabelA)
        Me.PanelComponent1.Controls.Add(Me.GroupBox1)
        Me.PanelComponent1.Location = New System.Drawing.Point(8, 120)
        Me.PanelComponent1.Name = "PanelComponent1"
        Me.PanelComponent1.Size = New System.Drawing.Size(168, 184)
        Me.PanelComponent1.TabIndex = 10
        '
        'CheckBoxFid
        '
        Me.CheckBoxFid.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxFid.Location = New System.Drawing.Point(80, 168)
        Me.CheckBoxFid.Name = "CheckBoxFid"
        Me.CheckBoxFid.Size = New System.Drawing.Size(80, 16)
        Me.CheckBoxFid.TabIndex = 22
        Me.CheckBoxFid.TabStop = False
        Me.CheckBoxFid.Text = "*Fiducials"
        Me.CheckBoxFid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxBref
        '
        Me.TextBoxBref.AutoSize = False
        Me.TextBoxBref.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBref.Location = New System.Drawing.Point(112, 16)
        Me.TextBoxBref.Name = "TextBoxBref"
        Me.TextBoxBref.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxBref.TabIndex = 12
        Me.TextBoxBref.Text = ""
        Me.TextBoxBref.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxAref
        '
        Me.TextBoxAref.AutoSize = False
        Me.TextBoxAref.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAref.Location = New System.Drawing.Point(112, 0)
        Me.TextBoxAref.Name = "TextBoxAref"
        Me.TextBoxAref.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxAref.TabIndex = 11
        Me.TextBoxAref.Text = ""
        Me.TextBoxAref.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxHmax
        '
        Me.TextBoxHmax.AutoSize = False
        Me.TextBoxHmax.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxHmax.Location = New System.Drawing.Point(112, 32)
        Me.TextBoxHmax.Name = "TextBoxHmax"
        Me.TextBoxHmax.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxHmax.TabIndex = 13
        Me.TextBoxHmax.Text = ""
        Me.TextBoxHmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelH
        '
        Me.LabelH.Location = New System.Drawing.Point(64, 32)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(40, 16)
        Me.LabelH.TabIndex = 65
        Me.LabelH.Text = "Hmax"
        Me.LabelH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelB
        '
        Me.LabelB.Location = New System.Drawing.Point(72, 16)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(32, 16)
        Me.LabelB.TabIndex = 64
        Me.LabelB.Text = "Bref"
        Me.LabelB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelA
        '
        Me.LabelA.Location = New System.Drawing.Point(72, 0)
        Me.LabelA.Name = "LabelA"
        Me.LabelA.Size = New System.Drawing.Size(32, 16)
        Me.LabelA.TabIndex = 63
        Me.LabelA.Text = "Aref"
        Me.LabelA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelPin)
        Me.GroupBox1.Controls.Add(Me.LabelRange)
        Me.GroupBox1.Controls.Add(Me.TextBoxFromRowColumn)
        Me.GroupBox1.Controls.Add(Me.LabelFromRowColumn)
        Me.GroupBox1.Controls.Add(Me.LabelRemove)
        Me.GroupBox1.Controls.Add(Me.LabelAdd)
        Me.GroupBox1.Controls.Add(Me.RadioButtonRemoveRange)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAddRange)
        Me.GroupBox1.Controls.Add(Me.RadioButtonRemovePin)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAddPin)
        Me.GroupBox1.Controls.Add(Me.PanelToRowColumn)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 104)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Modify Pattern"
        '
        'LabelPin
        '
        Me.LabelPin.Location = New System.Drawing.Point(40, 48)
        Me.LabelPin.Name = "LabelPin"
        Me.LabelPin.Size = New System.Drawing.Size(40, 16)
        Me.LabelPin.TabIndex = 652
        Me.LabelPin.Text = "Pin"
        Me.LabelPin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelRange
        '
        Me.LabelRange.Location = New System.Drawing.Point(40, 32)
        Me.LabelRange.Name = "LabelRange"
        Me.LabelRange.Size = New System.Drawing.Size(40, 16)
        Me.LabelRange.TabIndex = 651
        Me.LabelRange.Text = "Range"
        Me.LabelRange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxFromRowColumn
        '
        Me.TextBoxFromRowColumn.AutoSize = False
        Me.TextBoxFromRowColumn.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFromRowColumn.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxFromRowColumn.Location = New System.Drawing.Point(112, 64)
        Me.TextBoxFromRowColumn.Name = "TextBoxFromRowColumn"
        Me.TextBoxFromRowColumn.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxFromRowColumn.TabIndex = 19
        Me.TextBoxFromRowColumn.Text = ""
        Me.TextBoxFromRowColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelFromRowColumn
        '
        Me.LabelFromRowColumn.Location = New System.Drawing.Point(8, 64)
        Me.LabelFromRowColumn.Name = "LabelFromRowColumn"
        Me.LabelFromRowColumn.Size = New System.Drawing.Size(96, 16)
        Me.LabelFromRowColumn.TabIndex = 650
        Me.LabelFromRowColumn.Text = "From RowColumn"
        Me.LabelFromRowColumn.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelRemove
        '
        Me.LabelRemove.Location = New System.Drawing.Point(112, 16)
        Me.LabelRemove.Name = "LabelRemove"
        Me.LabelRemove.Size = New System.Drawing.Size(48, 16)
        Me.LabelRemove.TabIndex = 649
        Me.LabelRemove.Text = "Remove"
        Me.LabelRemove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelAdd
        '
        Me.LabelAdd.Location = New System.Drawing.Point(72, 16)
        Me.LabelAdd.Name = "LabelAdd"
        Me.LabelAdd.Size = New System.Drawing.Size(48, 16)
        Me.LabelAdd.TabIndex = 648
        Me.LabelAdd.Text = "Add"
        Me.LabelAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButtonRemoveRange
        '
        Me.RadioButtonRemoveRange.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonRemoveRange.Checked = True
        Me.RadioButtonRemoveRange.Location = New System.Drawing.Point(128, 32)
        Me.RadioButtonRemoveRange.Name = "RadioButtonRemoveRange"
        Me.RadioButtonRemoveRange.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonRemoveRange.TabIndex = 16
        Me.RadioButtonRemoveRange.TabStop = True
        Me.RadioButtonRemoveRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButtonAddRange
        '
        Me.RadioButtonAddRange.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonAddRange.Location = New System.Drawing.Point(88, 32)
        Me.RadioButtonAddRange.Name = "RadioButtonAddRange"
        Me.RadioButtonAddRange.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonAddRange.TabIndex = 15
        Me.RadioButtonAddRange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButtonRemovePin
        '
        Me.RadioButtonRemovePin.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonRemovePin.Location = New System.Drawing.Point(128, 48)
        Me.RadioButtonRemovePin.Name = "RadioButtonRemovePin"
        Me.RadioButtonRemovePin.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonRemovePin.TabIndex = 18
        Me.RadioButtonRemovePin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButtonAddPin
        '
        Me.RadioButtonAddPin.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonAddPin.Location = New System.Drawing.Point(88, 48)
        Me.RadioButtonAddPin.Name = "RadioButtonAddPin"
        Me.RadioButtonAddPin.Size = New System.Drawing.Size(16, 16)
        Me.RadioButtonAddPin.TabIndex = 17
        Me.RadioButtonAddPin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelToRowColumn
        '
        Me.PanelToRowColumn.Controls.Add(Me.TextBoxToRowColumn)
        Me.PanelToRowColumn.Controls.Add(Me.LabelToRowColumn)
        Me.PanelToRowColumn.Location = New System.Drawing.Point(8, 80)
        Me.PanelToRowColumn.Name = "PanelToRowColumn"
        Me.PanelToRowColumn.Size = New System.Drawing.Size(152, 16)
        Me.PanelToRowColumn.TabIndex = 20
        '
        'TextBoxToRowColumn
        '
        Me.TextBoxToRowColumn.AutoSize = False
        Me.TextBoxToRowColumn.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxToRowColumn.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxToRowColumn.Location = New System.Drawing.Point(104, 0)
        Me.TextBoxToRowColumn.Name = "TextBoxToRowColumn"
        Me.TextBoxToRowColumn.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxToRowColumn.TabIndex = 21
        Me.TextBoxToRowColumn.Text = ""
        Me.TextBoxToRowColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelToRowColumn
        '
        Me.LabelToRowColumn.Location = New System.Drawing.Point(0, 0)
        Me.LabelToRowColumn.Name = "LabelToRowColumn"
        Me.LabelToRowColumn.Size = New System.Drawing.Size(96, 16)
        Me.LabelToRowColumn.TabIndex = 654
        Me.LabelToRowColumn.Text = "To RowColumn"
        Me.LabelToRowColumn.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(184, 144)
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.Size = New System.Drawing.Size(56, 24)
        Me.ButtonReset.TabIndex = 24
        Me.ButtonReset.TabStop = False
        Me.ButtonReset.Text = "Reset"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(184, 224)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(56, 24)
        Me.ButtonOK.TabIndex = 26
        Me.ButtonOK.Text = "OK"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(192, 264)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 40)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "*Not a search option"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelComponent2
        '
        Me.PanelComponent2.Controls.Add(Me.LabelPinsTotal)
        Me.PanelComponent2.Controls.Add(Me.PanelBallNom)
        Me.PanelComponent2.Controls.Add(Me.txtPinsTotal)
        Me.PanelComponent2.Controls.Add(Me.TextBoxColumnPitch)
        Me.PanelComponent2.Controls.Add(Me.LabelCount)
        Me.PanelComponent2.Controls.Add(Me.TextBoxTotalBalls)
        Me.PanelComponent2.Controls.Add(Me.TextBoxBallVar)
        Me.PanelComponent2.Controls.Add(Me.TextBoxRowPitch)
        Me.PanelComponent2.Controls.Add(Me.LabelBGAPitch)
        Me.PanelComponent2.Controls.Add(Me.LabelPM)
        Me.PanelComponent2.Controls.Add(Me.LabelVariation)
        Me.PanelComponent2.Controls.Add(Me.RadioButtonCBalls)
        Me.PanelComponent2.Controls.Add(Me.RadioButtonNCBalls)
        Me.PanelComponent2.Controls.Add(Me.TextBoxRows)
        Me.PanelComponent2.Controls.Add(Me.LabelColumns)
        Me.PanelComponent2.Controls.Add(Me.LabelRows)
        Me.PanelComponent2.Controls.Add(Me.TextBoxColumns)
        Me.PanelComponent2.Location = New System.Drawing.Point(8, 16)
        Me.PanelComponent2.Name = "PanelComponent2"
        Me.PanelComponent2.Size = New System.Drawing.Size(232, 104)
        Me.PanelComponent2.TabIndex = 0
        '
        'LabelPinsTotal
        '
        Me.LabelPinsTotal.Location = New System.Drawing.Point(152, 48)
        Me.LabelPinsTotal.Name = "LabelPinsTotal"
        Me.LabelPinsTotal.Size = New System.Drawing.Size(80, 16)
        Me.LabelPinsTotal.TabIndex = 649
        Me.LabelPinsTotal.Text = "Search Total"
        Me.LabelPinsTotal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'PanelBallNom
        '
        Me.PanelBallNom.Controls.Add(Me.LabelBGABall)
        Me.PanelBallNom.Controls.Add(Me.TextBoxBall)
        Me.PanelBallNom.Controls.Add(Me.LabelBallNom)
        Me.PanelBallNom.Location = New System.Drawing.Point(0, 48)
        Me.PanelBallNom.Name = "PanelBallNom"
        Me.PanelBallNom.Size = New System.Drawing.Size(96, 32)
        Me.PanelBallNom.TabIndex = 5
        '
        'LabelBGABall
        '
        Me.LabelBGABall.Location = New System.Drawing.Point(0, 16)
        Me.LabelBGABall.Name = "LabelBGABall"
        Me.LabelBGABall.Size = New System.Drawing.Size(40, 16)
        Me.LabelBGABall.TabIndex = 52
        Me.LabelBGABall.Text = "*Ball"
        Me.LabelBGABall.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxBall
        '
        Me.TextBoxBall.AutoSize = False
        Me.TextBoxBall.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBall.Location = New System.Drawing.Point(48, 16)
        Me.TextBoxBall.Name = "TextBoxBall"
        Me.TextBoxBall.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxBall.TabIndex = 5
        Me.TextBoxBall.Text = ""
        Me.TextBoxBall.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelBallNom
        '
        Me.LabelBallNom.Location = New System.Drawing.Point(48, 0)
        Me.LabelBallNom.Name = "LabelBallNom"
        Me.LabelBallNom.Size = New System.Drawing.Size(48, 16)
        Me.LabelBallNom.TabIndex = 648
        Me.LabelBallNom.Text = "Nom"
        Me.LabelBallNom.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtPinsTotal
        '
        Me.txtPinsTotal.BackColor = System.Drawing.SystemColors.Info
        Me.txtPinsTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPinsTotal.Location = New System.Drawing.Point(168, 64)
        Me.txtPinsTotal.Name = "txtPinsTotal"
        Me.txtPinsTotal.Size = New System.Drawing.Size(48, 16)
        Me.txtPinsTotal.TabIndex = 4
        Me.txtPinsTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxColumnPitch
        '
        Me.TextBoxColumnPitch.AutoSize = False
        Me.TextBoxColumnPitch.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxColumnPitch.Location = New System.Drawing.Point(168, 32)
        Me.TextBoxColumnPitch.Name = "TextBoxColumnPitch"
        Me.TextBoxColumnPitch.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxColumnPitch.TabIndex = 4
        Me.TextBoxColumnPitch.Text = ""
        Me.TextBoxColumnPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCount
        '
        Me.LabelCount.Location = New System.Drawing.Point(112, 0)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(48, 16)
        Me.LabelCount.TabIndex = 650
        Me.LabelCount.Text = "Count"
        Me.LabelCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxBallVar
        '
        Me.TextBoxBallVar.AutoSize = False
        Me.TextBoxBallVar.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBallVar.Location = New System.Drawing.Point(112, 64)
        Me.TextBoxBallVar.Name = "TextBoxBallVar"
        Me.TextBoxBallVar.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxBallVar.TabIndex = 6
        Me.TextBoxBallVar.Text = ""
        Me.TextBoxBallVar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxRowPitch
        '
        Me.TextBoxRowPitch.AutoSize = False
        Me.TextBoxRowPitch.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxRowPitch.Location = New System.Drawing.Point(168, 16)
        Me.TextBoxRowPitch.Name = "TextBoxRowPitch"
        Me.TextBoxRowPitch.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxRowPitch.TabIndex = 2
        Me.TextBoxRowPitch.Text = ""
        Me.TextBoxRowPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelBGAPitch
        '
        Me.LabelBGAPitch.Location = New System.Drawing.Point(168, 0)
        Me.LabelBGAPitch.Name = "LabelBGAPitch"
        Me.LabelBGAPitch.Size = New System.Drawing.Size(48, 16)
        Me.LabelBGAPitch.TabIndex = 51
        Me.LabelBGAPitch.Text = "Pitch"
        Me.LabelBGAPitch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPM
        '
        Me.LabelPM.Location = New System.Drawing.Point(96, 64)
        Me.LabelPM.Name = "LabelPM"
        Me.LabelPM.Size = New System.Drawing.Size(16, 16)
        Me.LabelPM.TabIndex = 646
        Me.LabelPM.Text = "±"
        Me.LabelPM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelVariation
        '
        Me.LabelVariation.Location = New System.Drawing.Point(112, 48)
        Me.LabelVariation.Name = "LabelVariation"
        Me.LabelVariation.Size = New System.Drawing.Size(48, 16)
        Me.LabelVariation.TabIndex = 645
        Me.LabelVariation.Text = "Var"
        Me.LabelVariation.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'RadioButtonCBalls
        '
        Me.RadioButtonCBalls.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonCBalls.Checked = True
        Me.RadioButtonCBalls.Location = New System.Drawing.Point(8, 80)
        Me.RadioButtonCBalls.Name = "RadioButtonCBalls"
        Me.RadioButtonCBalls.Size = New System.Drawing.Size(88, 24)
        Me.RadioButtonCBalls.TabIndex = 8
        Me.RadioButtonCBalls.TabStop = True
        Me.RadioButtonCBalls.Text = "Collapsing"
        Me.RadioButtonCBalls.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButtonNCBalls
        '
        Me.RadioButtonNCBalls.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RadioButtonNCBalls.Location = New System.Drawing.Point(112, 80)
        Me.RadioButtonNCBalls.Name = "RadioButtonNCBalls"
        Me.RadioButtonNCBalls.TabIndex = 9
        Me.RadioButtonNCBalls.Text = "Non-Collapsing"
        Me.RadioButtonNCBalls.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxRows
        '
        Me.TextBoxRows.AutoSize = False
        Me.TextBoxRows.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxRows.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBoxRows.Location = New System.Drawing.Point(112, 16)
        Me.TextBoxRows.Name = "TextBoxRows"
        Me.TextBoxRows.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxRows.TabIndex = 1
        Me.TextBoxRows.Text = ""
        Me.TextBoxRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxColumns
        '
        Me.TextBoxColumns.AutoSize = False
        Me.TextBoxColumns.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxColumns.Location = New System.Drawing.Point(112, 32)
        Me.TextBoxColumns.Name = "TextBoxColumns"
        Me.TextBoxColumns.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxColumns.TabIndex = 3
        Me.TextBoxColumns.Text = ""
        Me.TextBoxColumns.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelUnits
        '
        Me.LabelUnits.Location = New System.Drawing.Point(88, 336)
        Me.LabelUnits.Name = "LabelUnits"
        Me.LabelUnits.Size = New System.Drawing.Size(104, 16)
        Me.LabelUnits.TabIndex = 638
        Me.LabelUnits.Text = "(Units are in mm)"
        Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelBallperCent
        '
        Me.LabelBallperCent.Location = New System.Drawing.Point(64, 40)
        Me.LabelBallperCent.Name = "LabelBallperCent"
        Me.LabelBallperCent.Size = New System.Drawing.Size(104, 32)
        Me.LabelBallperCent.TabIndex = 54
        Me.LabelBallperCent.Text = "Ball Adjustment (±% from nominal)"
        Me.LabelBallperCent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCYExcess
        '
        Me.TextBoxCYExcess.AutoSize = False
        Me.TextBoxCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCYExcess.Location = New System.Drawing.Point(176, 0)
        Me.TextBoxCYExcess.Name = "TextBoxCYExcess"
        Me.TextBoxCYExcess.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxCYExcess.TabIndex = 108
        Me.TextBoxCYExcess.Text = ""
        Me.TextBoxCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelDfltCYExcess
        '
        Me.LabelDfltCYExcess.Location = New System.Drawing.Point(56, 0)
        Me.LabelDfltCYExcess.Name = "LabelDfltCYExcess"
        Me.LabelDfltCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelDfltCYExcess.TabIndex = 153
        Me.LabelDfltCYExcess.Text = "Courtyard Excess"
        Me.LabelDfltCYExcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtC2
        '
        Me.txtC2.BackColor = System.Drawing.SystemColors.Info
        Me.txtC2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtC2.Location = New System.Drawing.Point(144, 80)
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(48, 16)
        Me.txtC2.TabIndex = 202
        Me.txtC2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR2
        '
        Me.txtR2.BackColor = System.Drawing.SystemColors.Info
        Me.txtR2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR2.Location = New System.Drawing.Point(144, 144)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(48, 16)
        Me.txtR2.TabIndex = 206
        Me.txtR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtR1
        '
        Me.txtR1.BackColor = System.Drawing.SystemColors.Info
        Me.txtR1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtR1.Location = New System.Drawing.Point(144, 128)
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(48, 16)
        Me.txtR1.TabIndex = 205
        Me.txtR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV2
        '
        Me.txtV2.BackColor = System.Drawing.SystemColors.Info
        Me.txtV2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV2.Location = New System.Drawing.Point(144, 112)
        Me.txtV2.Name = "txtV2"
        Me.txtV2.Size = New System.Drawing.Size(48, 16)
        Me.txtV2.TabIndex = 204
        Me.txtV2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtV1
        '
        Me.txtV1.BackColor = System.Drawing.SystemColors.Info
        Me.txtV1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtV1.Location = New System.Drawing.Point(144, 96)
        Me.txtV1.Name = "txtV1"
        Me.txtV1.Size = New System.Drawing.Size(48, 16)
        Me.txtV1.TabIndex = 203
        Me.txtV1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtC1
        '
        Me.txtC1.BackColor = System.Drawing.SystemColors.Info
        Me.txtC1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtC1.Location = New System.Drawing.Point(144, 64)
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(48, 16)
        Me.txtC1.TabIndex = 201
        Me.txtC1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtX1
        '
        Me.txtX1.BackColor = System.Drawing.SystemColors.Info
        Me.txtX1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtX1.Location = New System.Drawing.Point(144, 48)
        Me.txtX1.Name = "txtX1"
        Me.txtX1.Size = New System.Drawing.Size(48, 16)
        Me.txtX1.TabIndex = 200
        Me.txtX1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonRecalculate
        '
        Me.ButtonRecalculate.Enabled = False
        Me.ButtonRecalculate.Location = New System.Drawing.Point(8, 232)
        Me.ButtonRecalculate.Name = "ButtonRecalculate"
        Me.ButtonRecalculate.Size = New System.Drawing.Size(248, 24)
        Me.ButtonRecalculate.TabIndex = 200
        Me.ButtonRecalculate.Text = "Recalculate"
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxSettings)
        Me.GroupBoxSettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxSettings.Controls.Add(Me.PanelLGASettings)
        Me.GroupBoxSettings.Enabled = False
        Me.GroupBoxSettings.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.Size = New System.Drawing.Size(248, 216)
        Me.GroupBoxSettings.TabIndex = 100
        Me.GroupBoxSettings.TabStop = False
        Me.GroupBoxSettings.Text = "Tolerance and Settings"
        '
        'CheckBoxSettings
        '
        Me.CheckBoxSettings.Location = New System.Drawing.Point(8, 24)
        Me.CheckBoxSettings.Name = "CheckBoxSettings"
        Me.CheckBoxSettings.Size = New System.Drawing.Size(120, 16)
        Me.CheckBoxSettings.TabIndex = 100
        Me.CheckBoxSettings.Text = "use my settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxFabTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelDfltAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelBallperCent)
        Me.PanelSettings.Controls.Add(Me.TextBoxBallPercent)
        Me.PanelSettings.Controls.Add(Me.LabelXRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxXRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxMinGx)
        Me.PanelSettings.Controls.Add(Me.Label1)
        Me.PanelSettings.Location = New System.Drawing.Point(8, 48)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Size = New System.Drawing.Size(232, 104)
        Me.PanelSettings.TabIndex = 101
        '
        'LabelTol
        '
        Me.LabelTol.Location = New System.Drawing.Point(72, 16)
        Me.LabelTol.Name = "LabelTol"
        Me.LabelTol.Size = New System.Drawing.Size(40, 16)
        Me.LabelTol.TabIndex = 168
        Me.LabelTol.Text = "Tol. (±)"
        Me.LabelTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxFabTol
        '
        Me.TextBoxFabTol.AutoSize = False
        Me.TextBoxFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxFabTol.Location = New System.Drawing.Point(120, 16)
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
        Me.TextBoxAsyTol.Location = New System.Drawing.Point(176, 16)
        Me.TextBoxAsyTol.Name = "TextBoxAsyTol"
        Me.TextBoxAsyTol.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxAsyTol.TabIndex = 103
        Me.TextBoxAsyTol.Text = ""
        Me.TextBoxAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelFabTol
        '
        Me.LabelFabTol.Location = New System.Drawing.Point(104, 0)
        Me.LabelFabTol.Name = "LabelFabTol"
        Me.LabelFabTol.Size = New System.Drawing.Size(48, 16)
        Me.LabelFabTol.TabIndex = 166
        Me.LabelFabTol.Text = "Fab."
        Me.LabelFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelDfltAsyTol
        '
        Me.LabelDfltAsyTol.Location = New System.Drawing.Point(160, 0)
        Me.LabelDfltAsyTol.Name = "LabelDfltAsyTol"
        Me.LabelDfltAsyTol.Size = New System.Drawing.Size(48, 16)
        Me.LabelDfltAsyTol.TabIndex = 167
        Me.LabelDfltAsyTol.Text = "Assy."
        Me.LabelDfltAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxBallPercent
        '
        Me.TextBoxBallPercent.AutoSize = False
        Me.TextBoxBallPercent.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBallPercent.Location = New System.Drawing.Point(176, 48)
        Me.TextBoxBallPercent.Name = "TextBoxBallPercent"
        Me.TextBoxBallPercent.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxBallPercent.TabIndex = 104
        Me.TextBoxBallPercent.Text = ""
        Me.TextBoxBallPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelXRnd
        '
        Me.LabelXRnd.Location = New System.Drawing.Point(64, 72)
        Me.LabelXRnd.Name = "LabelXRnd"
        Me.LabelXRnd.Size = New System.Drawing.Size(104, 16)
        Me.LabelXRnd.TabIndex = 354
        Me.LabelXRnd.Text = "Pad Roundoff"
        Me.LabelXRnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxXRnd
        '
        Me.TextBoxXRnd.AutoSize = False
        Me.TextBoxXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxXRnd.Location = New System.Drawing.Point(176, 72)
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
        Me.TextBoxMinGx.Location = New System.Drawing.Point(176, 88)
        Me.TextBoxMinGx.Name = "TextBoxMinGx"
        Me.TextBoxMinGx.Size = New System.Drawing.Size(48, 16)
        Me.TextBoxMinGx.TabIndex = 106
        Me.TextBoxMinGx.Text = ""
        Me.TextBoxMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(40, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 170
        Me.Label1.Text = "GX Minimum"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelLGASettings
        '
        Me.PanelLGASettings.Controls.Add(Me.CheckBoxHinName)
        Me.PanelLGASettings.Controls.Add(Me.TextBoxCYExcess)
        Me.PanelLGASettings.Controls.Add(Me.LabelDfltCYExcess)
        Me.PanelLGASettings.Controls.Add(Me.Label4)
        Me.PanelLGASettings.Location = New System.Drawing.Point(8, 152)
        Me.PanelLGASettings.Name = "PanelLGASettings"
        Me.PanelLGASettings.Size = New System.Drawing.Size(232, 56)
        Me.PanelLGASettings.TabIndex = 107
        '
        'CheckBoxHinName
        '
        Me.CheckBoxHinName.Checked = True
        Me.CheckBoxHinName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHinName.Location = New System.Drawing.Point(0, 24)
        Me.CheckBoxHinName.Name = "CheckBoxHinName"
        Me.CheckBoxHinName.Size = New System.Drawing.Size(208, 16)
        Me.CheckBoxHinName.TabIndex = 109
        Me.CheckBoxHinName.TabStop = False
        Me.CheckBoxHinName.Text = "Include Height in land pattern name"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(72, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 639
        Me.Label4.Text = "(Units are in mm)"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxSearch
        '
        Me.GroupBoxSearch.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.GroupBoxSearch.Controls.Add(Me.ButtonCloseSearch)
        Me.GroupBoxSearch.Controls.Add(Me.LabelLibrary)
        Me.GroupBoxSearch.Controls.Add(Me.ButtonlibList)
        Me.GroupBoxSearch.Controls.Add(Me.ComboBoxLibrary)
        Me.GroupBoxSearch.Controls.Add(Me.ListView1)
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
        Me.ButtonCloseSearch.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonCloseSearch.ImageIndex = 2
        Me.ButtonCloseSearch.ImageList = Me.ImageList2
        Me.ButtonCloseSearch.Location = New System.Drawing.Point(669, 8)
        Me.ButtonCloseSearch.Name = "ButtonCloseSearch"
        Me.ButtonCloseSearch.Size = New System.Drawing.Size(16, 16)
        Me.ButtonCloseSearch.TabIndex = 605
        Me.ButtonCloseSearch.TabStop = False
        '
        'LabelLibrary
        '
        Me.LabelLibrary.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.LabelLibrary.Location = New System.Drawing.Point(8, 16)
        Me.LabelLibrary.Name = "LabelLibrary"
        Me.LabelLibrary.Size = New System.Drawing.Size(640, 16)
        Me.LabelLibrary.TabIndex = 604
        Me.LabelLibrary.Text = "Library:"
        '
        'ButtonlibList
        '
        Me.ButtonlibList.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonlibList.Location = New System.Drawing.Point(616, 32)
        Me.ButtonlibList.Name = "ButtonlibList"
        Me.ButtonlibList.Size = New System.Drawing.Size(64, 20)
        Me.ButtonlibList.TabIndex = 602
        Me.ButtonlibList.Text = "Lib List..."
        '
        'ComboBoxLibrary
        '
        Me.ComboBoxLibrary.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.ComboBoxLibrary.ItemHeight = 13
        Me.ComboBoxLibrary.Location = New System.Drawing.Point(8, 32)
        Me.ComboBoxLibrary.Name = "ComboBoxLibrary"
        Me.ComboBoxLibrary.Size = New System.Drawing.Size(608, 21)
        Me.ComboBoxLibrary.TabIndex = 601
        '
        'ListView1
        '
        Me.ListView1.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(8, 56)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(672, 544)
        Me.ListView1.TabIndex = 603
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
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
        '
        'TabPageComp
        '
        Me.TabPageComp.Controls.Add(Me.PictureBoxPreview)
        Me.TabPageComp.Controls.Add(Me.GroupBoxComponent)
        Me.TabPageComp.Controls.Add(Me.LabelUnits)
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
        Me.TabPageSettings.Controls.Add(Me.GroupBoxSettings)
        Me.TabPageSettings.Controls.Add(Me.ButtonRecalculate)
        Me.TabPageSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSettings.Name = "TabPageSettings"
        Me.TabPageSettings.Size = New System.Drawing.Size(264, 582)
        Me.TabPageSettings.TabIndex = 2
        Me.TabPageSettings.Text = "Settings"
        '
        'TabPageLand
        '
        Me.TabPageLand.Controls.Add(Me.Label3)
        Me.TabPageLand.Controls.Add(Me.GroupBoxJoint)
        Me.TabPageLand.Controls.Add(Me.GroupBoxSatistics)
        Me.TabPageLand.Controls.Add(Me.TextBoxlandName)
        Me.TabPageLand.Controls.Add(Me.Label12)
        Me.TabPageLand.Controls.Add(Me.GroupBoxLandPattern)
        Me.TabPageLand.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLand.Name = "TabPageLand"
        Me.TabPageLand.Size = New System.Drawing.Size(264, 582)
        Me.TabPageLand.TabIndex = 1
        Me.TabPageLand.Text = "Land Pattern & Statistics"
        Me.TabPageLand.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 352)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 639
        Me.Label3.Text = "(Units are in mm)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBoxJoint
        '
        Me.GroupBoxJoint.Controls.Add(Me.LabelMMC)
        Me.GroupBoxJoint.Controls.Add(Me.LabelLMC)
        Me.GroupBoxJoint.Controls.Add(Me.txtMMC)
        Me.GroupBoxJoint.Controls.Add(Me.txtLMC)
        Me.GroupBoxJoint.Controls.Add(Me.LabelPeriphery)
        Me.GroupBoxJoint.Controls.Add(Me.txtPeriphery)
        Me.GroupBoxJoint.Location = New System.Drawing.Point(16, 224)
        Me.GroupBoxJoint.Name = "GroupBoxJoint"
        Me.GroupBoxJoint.Size = New System.Drawing.Size(232, 73)
        Me.GroupBoxJoint.TabIndex = 502
        Me.GroupBoxJoint.TabStop = False
        Me.GroupBoxJoint.Text = "SolderJoint"
        '
        'LabelMMC
        '
        Me.LabelMMC.Location = New System.Drawing.Point(16, 16)
        Me.LabelMMC.Name = "LabelMMC"
        Me.LabelMMC.Size = New System.Drawing.Size(120, 16)
        Me.LabelMMC.TabIndex = 481
        Me.LabelMMC.Text = "Maximum Mat'l Cond."
        Me.LabelMMC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelLMC
        '
        Me.LabelLMC.Location = New System.Drawing.Point(16, 32)
        Me.LabelLMC.Name = "LabelLMC"
        Me.LabelLMC.Size = New System.Drawing.Size(120, 16)
        Me.LabelLMC.TabIndex = 470
        Me.LabelLMC.Text = "Minimum Mat'l Cond."
        Me.LabelLMC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMMC
        '
        Me.txtMMC.BackColor = System.Drawing.SystemColors.Info
        Me.txtMMC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtMMC.Location = New System.Drawing.Point(144, 16)
        Me.txtMMC.Name = "txtMMC"
        Me.txtMMC.Size = New System.Drawing.Size(48, 16)
        Me.txtMMC.TabIndex = 497
        Me.txtMMC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtLMC
        '
        Me.txtLMC.BackColor = System.Drawing.SystemColors.Info
        Me.txtLMC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtLMC.Location = New System.Drawing.Point(144, 32)
        Me.txtLMC.Name = "txtLMC"
        Me.txtLMC.Size = New System.Drawing.Size(48, 16)
        Me.txtLMC.TabIndex = 304
        Me.txtLMC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPeriphery
        '
        Me.LabelPeriphery.Location = New System.Drawing.Point(64, 48)
        Me.LabelPeriphery.Name = "LabelPeriphery"
        Me.LabelPeriphery.Size = New System.Drawing.Size(72, 16)
        Me.LabelPeriphery.TabIndex = 460
        Me.LabelPeriphery.Text = "Periphery"
        Me.LabelPeriphery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPeriphery
        '
        Me.txtPeriphery.BackColor = System.Drawing.SystemColors.Info
        Me.txtPeriphery.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPeriphery.Location = New System.Drawing.Point(144, 48)
        Me.txtPeriphery.Name = "txtPeriphery"
        Me.txtPeriphery.Size = New System.Drawing.Size(48, 16)
        Me.txtPeriphery.TabIndex = 459
        Me.txtPeriphery.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxSatistics
        '
        Me.GroupBoxSatistics.Controls.Add(Me.LabelGXmin)
        Me.GroupBoxSatistics.Controls.Add(Me.txtGXmin)
        Me.GroupBoxSatistics.Location = New System.Drawing.Point(16, 304)
        Me.GroupBoxSatistics.Name = "GroupBoxSatistics"
        Me.GroupBoxSatistics.Size = New System.Drawing.Size(232, 40)
        Me.GroupBoxSatistics.TabIndex = 501
        Me.GroupBoxSatistics.TabStop = False
        Me.GroupBoxSatistics.Text = "Statistics"
        '
        'LabelGXmin
        '
        Me.LabelGXmin.Location = New System.Drawing.Point(96, 16)
        Me.LabelGXmin.Name = "LabelGXmin"
        Me.LabelGXmin.Size = New System.Drawing.Size(40, 16)
        Me.LabelGXmin.TabIndex = 458
        Me.LabelGXmin.Text = "GXmin"
        Me.LabelGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGXmin
        '
        Me.txtGXmin.BackColor = System.Drawing.SystemColors.Info
        Me.txtGXmin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGXmin.Location = New System.Drawing.Point(144, 16)
        Me.txtGXmin.Name = "txtGXmin"
        Me.txtGXmin.Size = New System.Drawing.Size(48, 16)
        Me.txtGXmin.TabIndex = 457
        Me.txtGXmin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxlandName
        '
        Me.TextBoxlandName.AutoSize = False
        Me.TextBoxlandName.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxlandName.Location = New System.Drawing.Point(16, 24)
        Me.TextBoxlandName.Name = "TextBoxlandName"
        Me.TextBoxlandName.Size = New System.Drawing.Size(232, 16)
        Me.TextBoxlandName.TabIndex = 500
        Me.TextBoxlandName.TabStop = False
        Me.TextBoxlandName.Text = ""
        Me.TextBoxlandName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(224, 16)
        Me.Label12.TabIndex = 492
        Me.Label12.Text = "Name:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBoxLandPattern
        '
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelPitchE2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtPitchE2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelE1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelC1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelPadX)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelC2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelV1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelV2)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelR1)
        Me.GroupBoxLandPattern.Controls.Add(Me.LabelR2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtV2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtV1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtC1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtX1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtR1)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtC2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtR2)
        Me.GroupBoxLandPattern.Controls.Add(Me.txtPitchE1)
        Me.GroupBoxLandPattern.Location = New System.Drawing.Point(16, 48)
        Me.GroupBoxLandPattern.Name = "GroupBoxLandPattern"
        Me.GroupBoxLandPattern.Size = New System.Drawing.Size(232, 168)
        Me.GroupBoxLandPattern.TabIndex = 489
        Me.GroupBoxLandPattern.TabStop = False
        Me.GroupBoxLandPattern.Text = "Land Pattern"
        '
        'LabelPitchE2
        '
        Me.LabelPitchE2.Location = New System.Drawing.Point(48, 32)
        Me.LabelPitchE2.Name = "LabelPitchE2"
        Me.LabelPitchE2.Size = New System.Drawing.Size(88, 16)
        Me.LabelPitchE2.TabIndex = 501
        Me.LabelPitchE2.Text = "Pitch E2"
        Me.LabelPitchE2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPitchE2
        '
        Me.txtPitchE2.BackColor = System.Drawing.SystemColors.Info
        Me.txtPitchE2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPitchE2.Location = New System.Drawing.Point(144, 32)
        Me.txtPitchE2.Name = "txtPitchE2"
        Me.txtPitchE2.Size = New System.Drawing.Size(48, 16)
        Me.txtPitchE2.TabIndex = 502
        Me.txtPitchE2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelE1
        '
        Me.LabelE1.Location = New System.Drawing.Point(48, 16)
        Me.LabelE1.Name = "LabelE1"
        Me.LabelE1.Size = New System.Drawing.Size(88, 16)
        Me.LabelE1.TabIndex = 468
        Me.LabelE1.Text = "Pitch E1"
        Me.LabelE1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelC1
        '
        Me.LabelC1.Location = New System.Drawing.Point(48, 64)
        Me.LabelC1.Name = "LabelC1"
        Me.LabelC1.Size = New System.Drawing.Size(88, 16)
        Me.LabelC1.TabIndex = 462
        Me.LabelC1.Text = "Pad Space C1"
        Me.LabelC1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPadX
        '
        Me.LabelPadX.Location = New System.Drawing.Point(48, 48)
        Me.LabelPadX.Name = "LabelPadX"
        Me.LabelPadX.Size = New System.Drawing.Size(88, 16)
        Me.LabelPadX.TabIndex = 458
        Me.LabelPadX.Text = "Pad Dia. X"
        Me.LabelPadX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelC2
        '
        Me.LabelC2.Location = New System.Drawing.Point(48, 80)
        Me.LabelC2.Name = "LabelC2"
        Me.LabelC2.Size = New System.Drawing.Size(88, 16)
        Me.LabelC2.TabIndex = 463
        Me.LabelC2.Text = "Pad Space C2"
        Me.LabelC2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV1
        '
        Me.LabelV1.Location = New System.Drawing.Point(48, 96)
        Me.LabelV1.Name = "LabelV1"
        Me.LabelV1.Size = New System.Drawing.Size(88, 16)
        Me.LabelV1.TabIndex = 464
        Me.LabelV1.Text = "Courtyard V1"
        Me.LabelV1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelV2
        '
        Me.LabelV2.Location = New System.Drawing.Point(48, 112)
        Me.LabelV2.Name = "LabelV2"
        Me.LabelV2.Size = New System.Drawing.Size(88, 16)
        Me.LabelV2.TabIndex = 465
        Me.LabelV2.Text = "Courtyard V2"
        Me.LabelV2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR1
        '
        Me.LabelR1.Location = New System.Drawing.Point(48, 128)
        Me.LabelR1.Name = "LabelR1"
        Me.LabelR1.Size = New System.Drawing.Size(88, 16)
        Me.LabelR1.TabIndex = 466
        Me.LabelR1.Text = "Silkscreen R1"
        Me.LabelR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelR2
        '
        Me.LabelR2.Location = New System.Drawing.Point(56, 144)
        Me.LabelR2.Name = "LabelR2"
        Me.LabelR2.Size = New System.Drawing.Size(80, 16)
        Me.LabelR2.TabIndex = 467
        Me.LabelR2.Text = "Silkscreen R2"
        Me.LabelR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPitchE1
        '
        Me.txtPitchE1.BackColor = System.Drawing.SystemColors.Info
        Me.txtPitchE1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPitchE1.Location = New System.Drawing.Point(144, 16)
        Me.txtPitchE1.Name = "txtPitchE1"
        Me.txtPitchE1.Size = New System.Drawing.Size(48, 16)
        Me.txtPitchE1.TabIndex = 500
        Me.txtPitchE1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right
        Me.ProgressBar1.Location = New System.Drawing.Point(288, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(688, 16)
        Me.ProgressBar1.TabIndex = 630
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
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonPrint, Me.ToolBarSeparator1, Me.ToolBarButtonWizard, Me.ToolBarButtonWeb, Me.ToolBarSeparator2, Me.ToolBarButtonPref})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(984, 26)
        Me.ToolBar1.TabIndex = 606
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(140, 17)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'BGA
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
        Me.Name = "BGA"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BGA Component Viewer/Calculator"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBoxVeiwer.ResumeLayout(False)
        Me.PanelMsgbox.ResumeLayout(False)
        Me.PanelViewControl.ResumeLayout(False)
        Me.GroupBoxComponent.ResumeLayout(False)
        Me.PanelComponent1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelToRowColumn.ResumeLayout(False)
        Me.PanelComponent2.ResumeLayout(False)
        Me.PanelBallNom.ResumeLayout(False)
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.PanelLGASettings.ResumeLayout(False)
        Me.GroupBoxSearch.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageComp.ResumeLayout(False)
        Me.TabPageSettings.ResumeLayout(False)
        Me.TabPageLand.ResumeLayout(False)
        Me.GroupBoxJoint.ResumeLayout(False)
        Me.GroupBoxSatistics.ResumeLayout(False)
        Me.GroupBoxLandPattern.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
