Option Strict On
Option Explicit On
Partial Class SOTPref
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer 
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	 'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents GroupBoxSOTSettings As System.Windows.Forms.GroupBox
	Friend WithEvents TextBoxSOTMinG As System.Windows.Forms.TextBox
	Friend WithEvents CheckBoxSOTSettings As System.Windows.Forms.CheckBox
	Friend WithEvents TextBoxSOTMinGX As System.Windows.Forms.TextBox
	Friend WithEvents LabelSOTZGRnd As System.Windows.Forms.Label
	Friend WithEvents TextBoxSOTZGRnd As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSOTAsyTol As System.Windows.Forms.TextBox
	Friend WithEvents LabelSOTAsyTol As System.Windows.Forms.Label
	Friend WithEvents TextBoxSOTFabTol As System.Windows.Forms.TextBox
	Friend WithEvents LabelSOTFabTol As System.Windows.Forms.Label
	Friend WithEvents GroupBoxSOTEnviron As System.Windows.Forms.GroupBox
	Friend WithEvents ComboBoxSOTEnviron As System.Windows.Forms.ComboBox
	Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents LabelSOTSideGoal As System.Windows.Forms.Label
	Friend WithEvents LabelSOTHeelGoal As System.Windows.Forms.Label
	Friend WithEvents TextBoxSOTSideGoal As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSOTHeelGoal As System.Windows.Forms.TextBox
	Friend WithEvents PanelEnviron As System.Windows.Forms.Panel
	Friend WithEvents TextBoxSOTToeGoal As System.Windows.Forms.TextBox
	Friend WithEvents LabelSOTToeGoal As System.Windows.Forms.Label
	Friend WithEvents TextBoxSOTCYExcess As System.Windows.Forms.TextBox
	Friend WithEvents LabelSOTCYExcess As System.Windows.Forms.Label
	Friend WithEvents LabelSOTXrnd As System.Windows.Forms.Label
	Friend WithEvents ComboBoxSOTPitch As System.Windows.Forms.ComboBox
	Friend WithEvents LabelUnits As System.Windows.Forms.Label
	Friend WithEvents LabelSOTPitch As System.Windows.Forms.Label
	Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
	Friend WithEvents TextBoxSOTXrnd As System.Windows.Forms.TextBox
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
	Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
	Friend WithEvents LabelUserProfile As Label
	Friend WithEvents LabelSOMinGX As Label
	Friend WithEvents LabelSOMinG As Label
	Friend WithEvents LabelPadShape As Label
	Friend WithEvents RadioButtonRect As RadioButton
	Friend WithEvents RadioButtonOval As RadioButton
	Friend WithEvents PanelSettings As Panel
	Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
	Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
	Friend WithEvents LabelLibrary As System.Windows.Forms.Label
	Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SOTPref))
		Me.ComboBoxSOTPitch = New System.Windows.Forms.ComboBox
		Me.LabelSOTPitch = New System.Windows.Forms.Label
		Me.GroupBoxSOTEnviron = New System.Windows.Forms.GroupBox
		Me.LabelEnvironment = New System.Windows.Forms.Label
		Me.ComboBoxSOTEnviron = New System.Windows.Forms.ComboBox
		Me.PanelEnviron = New System.Windows.Forms.Panel
		Me.LabelSOTXrnd = New System.Windows.Forms.Label
		Me.LabelSOTCYExcess = New System.Windows.Forms.Label
		Me.TextBoxSOTXrnd = New System.Windows.Forms.TextBox
		Me.PictureBox3 = New System.Windows.Forms.PictureBox
		Me.LabelSOTSideGoal = New System.Windows.Forms.Label
		Me.LabelSOTHeelGoal = New System.Windows.Forms.Label
		Me.TextBoxSOTSideGoal = New System.Windows.Forms.TextBox
		Me.TextBoxSOTHeelGoal = New System.Windows.Forms.TextBox
		Me.TextBoxSOTToeGoal = New System.Windows.Forms.TextBox
		Me.LabelSOTToeGoal = New System.Windows.Forms.Label
		Me.TextBoxSOTCYExcess = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.LabelNameSuffix = New System.Windows.Forms.Label
		Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
		Me.GroupBoxSOTSettings = New System.Windows.Forms.GroupBox
		Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.CheckBoxSOTSettings = New System.Windows.Forms.CheckBox
		Me.PanelSettings = New System.Windows.Forms.Panel
		Me.LabelPadShape = New System.Windows.Forms.Label
		Me.RadioButtonRect = New System.Windows.Forms.RadioButton
		Me.RadioButtonOval = New System.Windows.Forms.RadioButton
		Me.LabelSOTFabTol = New System.Windows.Forms.Label
		Me.LabelSOMinGX = New System.Windows.Forms.Label
		Me.LabelSOMinG = New System.Windows.Forms.Label
		Me.TextBoxSOTMinG = New System.Windows.Forms.TextBox
		Me.TextBoxSOTMinGX = New System.Windows.Forms.TextBox
		Me.LabelSOTZGRnd = New System.Windows.Forms.Label
		Me.TextBoxSOTZGRnd = New System.Windows.Forms.TextBox
		Me.TextBoxSOTAsyTol = New System.Windows.Forms.TextBox
		Me.LabelSOTAsyTol = New System.Windows.Forms.Label
		Me.TextBoxSOTFabTol = New System.Windows.Forms.TextBox
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.ToolBar1 = New System.Windows.Forms.ToolBar
		Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
		Me.Label1 = New System.Windows.Forms.Label
		Me.LabelUserProfile = New System.Windows.Forms.Label
		Me.LabelUnits = New System.Windows.Forms.Label
		Me.LabelLibrary = New System.Windows.Forms.Label
		Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
		Me.GroupBoxSOTEnviron.SuspendLayout()
		Me.PanelEnviron.SuspendLayout()
		Me.GroupBoxSOTSettings.SuspendLayout()
		Me.PanelSettings.SuspendLayout()
		Me.SuspendLayout()
		'
		'ComboBoxSOTPitch
		'
		Me.ComboBoxSOTPitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxSOTPitch.Items.AddRange(New Object() {"> 0.625mm Pitch, Std. Gull Wing", "< 0.625mm Pitch, Std. Gull-Wing", "> 0.625mm Pitch, Mini Gull-Wing", "< 0.625mm Pitch, Mini Gull Wing"})
		Me.ComboBoxSOTPitch.Location = New System.Drawing.Point(136, 56)
		Me.ComboBoxSOTPitch.MaxDropDownItems = 9
		Me.ComboBoxSOTPitch.Name = "ComboBoxSOTPitch"
		Me.ComboBoxSOTPitch.Size = New System.Drawing.Size(280, 21)
		Me.ComboBoxSOTPitch.TabIndex = 2
		'
		'LabelSOTPitch
		'
		Me.LabelSOTPitch.Location = New System.Drawing.Point(56, 56)
		Me.LabelSOTPitch.Name = "LabelSOTPitch"
		Me.LabelSOTPitch.Size = New System.Drawing.Size(72, 16)
		Me.LabelSOTPitch.TabIndex = 424
		Me.LabelSOTPitch.Text = "Settings for:"
		Me.LabelSOTPitch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'GroupBoxSOTEnviron
		'
		Me.GroupBoxSOTEnviron.Controls.Add(Me.LabelEnvironment)
		Me.GroupBoxSOTEnviron.Controls.Add(Me.ComboBoxSOTEnviron)
		Me.GroupBoxSOTEnviron.Controls.Add(Me.PanelEnviron)
		Me.GroupBoxSOTEnviron.Location = New System.Drawing.Point(368, 88)
		Me.GroupBoxSOTEnviron.Name = "GroupBoxSOTEnviron"
		Me.GroupBoxSOTEnviron.Size = New System.Drawing.Size(352, 232)
		Me.GroupBoxSOTEnviron.TabIndex = 30
		Me.GroupBoxSOTEnviron.TabStop = False
		Me.GroupBoxSOTEnviron.Text = "Environmental Variables"
		'
		'LabelEnvironment
		'
		Me.LabelEnvironment.Location = New System.Drawing.Point(56, 24)
		Me.LabelEnvironment.Name = "LabelEnvironment"
		Me.LabelEnvironment.Size = New System.Drawing.Size(120, 16)
		Me.LabelEnvironment.TabIndex = 430
		Me.LabelEnvironment.Text = "Environment (is global)"
		Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'ComboBoxSOTEnviron
		'
		Me.ComboBoxSOTEnviron.BackColor = System.Drawing.SystemColors.Window
		Me.ComboBoxSOTEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxSOTEnviron.ItemHeight = 13
		Me.ComboBoxSOTEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
		Me.ComboBoxSOTEnviron.Location = New System.Drawing.Point(184, 24)
		Me.ComboBoxSOTEnviron.Name = "ComboBoxSOTEnviron"
		Me.ComboBoxSOTEnviron.Size = New System.Drawing.Size(160, 21)
		Me.ComboBoxSOTEnviron.TabIndex = 31
		'
		'PanelEnviron
		'
		Me.PanelEnviron.Controls.Add(Me.LabelSOTXrnd)
		Me.PanelEnviron.Controls.Add(Me.LabelSOTCYExcess)
		Me.PanelEnviron.Controls.Add(Me.TextBoxSOTXrnd)
		Me.PanelEnviron.Controls.Add(Me.PictureBox3)
		Me.PanelEnviron.Controls.Add(Me.LabelSOTSideGoal)
		Me.PanelEnviron.Controls.Add(Me.LabelSOTHeelGoal)
		Me.PanelEnviron.Controls.Add(Me.TextBoxSOTSideGoal)
		Me.PanelEnviron.Controls.Add(Me.TextBoxSOTHeelGoal)
		Me.PanelEnviron.Controls.Add(Me.TextBoxSOTToeGoal)
		Me.PanelEnviron.Controls.Add(Me.LabelSOTToeGoal)
		Me.PanelEnviron.Controls.Add(Me.TextBoxSOTCYExcess)
		Me.PanelEnviron.Controls.Add(Me.Label2)
		Me.PanelEnviron.Controls.Add(Me.LabelNameSuffix)
		Me.PanelEnviron.Controls.Add(Me.TextBoxNameSuffix)
		Me.PanelEnviron.Location = New System.Drawing.Point(8, 48)
		Me.PanelEnviron.Name = "PanelEnviron"
		Me.PanelEnviron.Size = New System.Drawing.Size(336, 176)
		Me.PanelEnviron.TabIndex = 32
		'
		'LabelSOTXrnd
		'
		Me.LabelSOTXrnd.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTXrnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTXrnd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOTXrnd.Location = New System.Drawing.Point(32, 48)
		Me.LabelSOTXrnd.Name = "LabelSOTXrnd"
		Me.LabelSOTXrnd.Size = New System.Drawing.Size(80, 16)
		Me.LabelSOTXrnd.TabIndex = 288
		Me.LabelSOTXrnd.Text = "X/Y Roundoff"
		Me.LabelSOTXrnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'LabelSOTCYExcess
		'
		Me.LabelSOTCYExcess.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOTCYExcess.Location = New System.Drawing.Point(8, 24)
		Me.LabelSOTCYExcess.Name = "LabelSOTCYExcess"
		Me.LabelSOTCYExcess.Size = New System.Drawing.Size(104, 16)
		Me.LabelSOTCYExcess.TabIndex = 153
		Me.LabelSOTCYExcess.Text = "Courtyard Excess"
		Me.LabelSOTCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxSOTXrnd
		'
		Me.TextBoxSOTXrnd.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTXrnd.Location = New System.Drawing.Point(120, 48)
		Me.TextBoxSOTXrnd.Name = "TextBoxSOTXrnd"
		Me.TextBoxSOTXrnd.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTXrnd.TabIndex = 34
		Me.TextBoxSOTXrnd.Text = ""
		Me.TextBoxSOTXrnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'PictureBox3
		'
		Me.PictureBox3.BackColor = System.Drawing.Color.Black
		Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
		Me.PictureBox3.Location = New System.Drawing.Point(176, 32)
		Me.PictureBox3.Name = "PictureBox3"
		Me.PictureBox3.Size = New System.Drawing.Size(160, 144)
		Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PictureBox3.TabIndex = 398
		Me.PictureBox3.TabStop = False
		'
		'LabelSOTSideGoal
		'
		Me.LabelSOTSideGoal.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOTSideGoal.Location = New System.Drawing.Point(56, 120)
		Me.LabelSOTSideGoal.Name = "LabelSOTSideGoal"
		Me.LabelSOTSideGoal.Size = New System.Drawing.Size(56, 16)
		Me.LabelSOTSideGoal.TabIndex = 274
		Me.LabelSOTSideGoal.Text = "Side Goal"
		Me.LabelSOTSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'LabelSOTHeelGoal
		'
		Me.LabelSOTHeelGoal.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOTHeelGoal.Location = New System.Drawing.Point(56, 96)
		Me.LabelSOTHeelGoal.Name = "LabelSOTHeelGoal"
		Me.LabelSOTHeelGoal.Size = New System.Drawing.Size(56, 16)
		Me.LabelSOTHeelGoal.TabIndex = 273
		Me.LabelSOTHeelGoal.Text = "Heel Goal"
		Me.LabelSOTHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxSOTSideGoal
		'
		Me.TextBoxSOTSideGoal.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTSideGoal.Location = New System.Drawing.Point(120, 120)
		Me.TextBoxSOTSideGoal.Name = "TextBoxSOTSideGoal"
		Me.TextBoxSOTSideGoal.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTSideGoal.TabIndex = 37
		Me.TextBoxSOTSideGoal.Text = ""
		Me.TextBoxSOTSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxSOTHeelGoal
		'
		Me.TextBoxSOTHeelGoal.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTHeelGoal.Location = New System.Drawing.Point(120, 96)
		Me.TextBoxSOTHeelGoal.Name = "TextBoxSOTHeelGoal"
		Me.TextBoxSOTHeelGoal.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTHeelGoal.TabIndex = 36
		Me.TextBoxSOTHeelGoal.Text = ""
		Me.TextBoxSOTHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxSOTToeGoal
		'
		Me.TextBoxSOTToeGoal.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTToeGoal.Location = New System.Drawing.Point(120, 72)
		Me.TextBoxSOTToeGoal.Name = "TextBoxSOTToeGoal"
		Me.TextBoxSOTToeGoal.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTToeGoal.TabIndex = 35
		Me.TextBoxSOTToeGoal.Text = ""
		Me.TextBoxSOTToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelSOTToeGoal
		'
		Me.LabelSOTToeGoal.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOTToeGoal.Location = New System.Drawing.Point(56, 72)
		Me.LabelSOTToeGoal.Name = "LabelSOTToeGoal"
		Me.LabelSOTToeGoal.Size = New System.Drawing.Size(56, 16)
		Me.LabelSOTToeGoal.TabIndex = 272
		Me.LabelSOTToeGoal.Text = "Toe Goal"
		Me.LabelSOTToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxSOTCYExcess
		'
		Me.TextBoxSOTCYExcess.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTCYExcess.Location = New System.Drawing.Point(120, 24)
		Me.TextBoxSOTCYExcess.Name = "TextBoxSOTCYExcess"
		Me.TextBoxSOTCYExcess.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTCYExcess.TabIndex = 33
		Me.TextBoxSOTCYExcess.Text = ""
		Me.TextBoxSOTCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label2.Location = New System.Drawing.Point(168, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(168, 16)
		Me.Label2.TabIndex = 406
		Me.Label2.Text = "Last chars. in land pattern name"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'LabelNameSuffix
		'
		Me.LabelNameSuffix.BackColor = System.Drawing.SystemColors.Control
		Me.LabelNameSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelNameSuffix.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelNameSuffix.Location = New System.Drawing.Point(16, 0)
		Me.LabelNameSuffix.Name = "LabelNameSuffix"
		Me.LabelNameSuffix.Size = New System.Drawing.Size(96, 16)
		Me.LabelNameSuffix.TabIndex = 404
		Me.LabelNameSuffix.Text = "Name Suffix"
		Me.LabelNameSuffix.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxNameSuffix
		'
		Me.TextBoxNameSuffix.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxNameSuffix.Location = New System.Drawing.Point(120, 0)
		Me.TextBoxNameSuffix.Name = "TextBoxNameSuffix"
		Me.TextBoxNameSuffix.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxNameSuffix.TabIndex = 32
		Me.TextBoxNameSuffix.Text = ""
		Me.TextBoxNameSuffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'GroupBoxSOTSettings
		'
		Me.GroupBoxSOTSettings.Controls.Add(Me.CheckBoxHinName)
		Me.GroupBoxSOTSettings.Controls.Add(Me.PictureBox2)
		Me.GroupBoxSOTSettings.Controls.Add(Me.CheckBoxSOTSettings)
		Me.GroupBoxSOTSettings.Controls.Add(Me.PanelSettings)
		Me.GroupBoxSOTSettings.Location = New System.Drawing.Point(8, 88)
		Me.GroupBoxSOTSettings.Name = "GroupBoxSOTSettings"
		Me.GroupBoxSOTSettings.Size = New System.Drawing.Size(352, 232)
		Me.GroupBoxSOTSettings.TabIndex = 10
		Me.GroupBoxSOTSettings.TabStop = False
		Me.GroupBoxSOTSettings.Text = "Spacing and Tolerance Settings"
		'
		'CheckBoxHinName
		'
		Me.CheckBoxHinName.Checked = True
		Me.CheckBoxHinName.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckBoxHinName.Location = New System.Drawing.Point(192, 40)
		Me.CheckBoxHinName.Name = "CheckBoxHinName"
		Me.CheckBoxHinName.Size = New System.Drawing.Size(152, 32)
		Me.CheckBoxHinName.TabIndex = 12
		Me.CheckBoxHinName.Text = "Include Height in land pattern name"
		'
		'PictureBox2
		'
		Me.PictureBox2.BackColor = System.Drawing.Color.Black
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(184, 80)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(160, 144)
		Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PictureBox2.TabIndex = 397
		Me.PictureBox2.TabStop = False
		'
		'CheckBoxSOTSettings
		'
		Me.CheckBoxSOTSettings.Location = New System.Drawing.Point(192, 24)
		Me.CheckBoxSOTSettings.Name = "CheckBoxSOTSettings"
		Me.CheckBoxSOTSettings.Size = New System.Drawing.Size(152, 16)
		Me.CheckBoxSOTSettings.TabIndex = 11
		Me.CheckBoxSOTSettings.TabStop = False
		Me.CheckBoxSOTSettings.Text = "use my settings"
		'
		'PanelSettings
		'
		Me.PanelSettings.Controls.Add(Me.LabelPadShape)
		Me.PanelSettings.Controls.Add(Me.RadioButtonRect)
		Me.PanelSettings.Controls.Add(Me.RadioButtonOval)
		Me.PanelSettings.Controls.Add(Me.LabelSOTFabTol)
		Me.PanelSettings.Controls.Add(Me.LabelSOMinGX)
		Me.PanelSettings.Controls.Add(Me.LabelSOMinG)
		Me.PanelSettings.Controls.Add(Me.TextBoxSOTMinG)
		Me.PanelSettings.Controls.Add(Me.TextBoxSOTMinGX)
		Me.PanelSettings.Controls.Add(Me.LabelSOTZGRnd)
		Me.PanelSettings.Controls.Add(Me.TextBoxSOTZGRnd)
		Me.PanelSettings.Controls.Add(Me.TextBoxSOTAsyTol)
		Me.PanelSettings.Controls.Add(Me.LabelSOTAsyTol)
		Me.PanelSettings.Controls.Add(Me.TextBoxSOTFabTol)
		Me.PanelSettings.Location = New System.Drawing.Point(8, 24)
		Me.PanelSettings.Name = "PanelSettings"
		Me.PanelSettings.Size = New System.Drawing.Size(168, 200)
		Me.PanelSettings.TabIndex = 13
		'
		'LabelPadShape
		'
		Me.LabelPadShape.Location = New System.Drawing.Point(48, 128)
		Me.LabelPadShape.Name = "LabelPadShape"
		Me.LabelPadShape.Size = New System.Drawing.Size(64, 16)
		Me.LabelPadShape.TabIndex = 521
		Me.LabelPadShape.Text = "Pad Shape"
		Me.LabelPadShape.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'RadioButtonRect
		'
		Me.RadioButtonRect.BackColor = System.Drawing.SystemColors.Control
		Me.RadioButtonRect.Checked = True
		Me.RadioButtonRect.Location = New System.Drawing.Point(120, 136)
		Me.RadioButtonRect.Name = "RadioButtonRect"
		Me.RadioButtonRect.Size = New System.Drawing.Size(48, 16)
		Me.RadioButtonRect.TabIndex = 19
		Me.RadioButtonRect.TabStop = True
		Me.RadioButtonRect.Text = "Rect."
		'
		'RadioButtonOval
		'
		Me.RadioButtonOval.Location = New System.Drawing.Point(120, 120)
		Me.RadioButtonOval.Name = "RadioButtonOval"
		Me.RadioButtonOval.Size = New System.Drawing.Size(48, 16)
		Me.RadioButtonOval.TabIndex = 18
		Me.RadioButtonOval.Text = "Oval"
		'
		'LabelSOTFabTol
		'
		Me.LabelSOTFabTol.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTFabTol.ForeColor = System.Drawing.SystemColors.MenuText
		Me.LabelSOTFabTol.Location = New System.Drawing.Point(8, 0)
		Me.LabelSOTFabTol.Name = "LabelSOTFabTol"
		Me.LabelSOTFabTol.Size = New System.Drawing.Size(104, 16)
		Me.LabelSOTFabTol.TabIndex = 151
		Me.LabelSOTFabTol.Text = "Fabrication Tol. (±)"
		Me.LabelSOTFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LabelSOMinGX
		'
		Me.LabelSOMinGX.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOMinGX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOMinGX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOMinGX.Location = New System.Drawing.Point(8, 96)
		Me.LabelSOMinGX.Name = "LabelSOMinGX"
		Me.LabelSOMinGX.Size = New System.Drawing.Size(104, 16)
		Me.LabelSOMinGX.TabIndex = 400
		Me.LabelSOMinGX.Text = "Min. Allowable GX"
		Me.LabelSOMinGX.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'LabelSOMinG
		'
		Me.LabelSOMinG.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOMinG.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOMinG.Location = New System.Drawing.Point(8, 72)
		Me.LabelSOMinG.Name = "LabelSOMinG"
		Me.LabelSOMinG.Size = New System.Drawing.Size(104, 16)
		Me.LabelSOMinG.TabIndex = 399
		Me.LabelSOMinG.Text = "Min. Allowable G"
		Me.LabelSOMinG.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxSOTMinG
		'
		Me.TextBoxSOTMinG.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTMinG.Location = New System.Drawing.Point(120, 72)
		Me.TextBoxSOTMinG.Name = "TextBoxSOTMinG"
		Me.TextBoxSOTMinG.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTMinG.TabIndex = 16
		Me.TextBoxSOTMinG.Text = ""
		Me.TextBoxSOTMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxSOTMinGX
		'
		Me.TextBoxSOTMinGX.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTMinGX.Location = New System.Drawing.Point(120, 96)
		Me.TextBoxSOTMinGX.Name = "TextBoxSOTMinGX"
		Me.TextBoxSOTMinGX.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTMinGX.TabIndex = 17
		Me.TextBoxSOTMinGX.Text = ""
		Me.TextBoxSOTMinGX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelSOTZGRnd
		'
		Me.LabelSOTZGRnd.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOTZGRnd.Location = New System.Drawing.Point(40, 48)
		Me.LabelSOTZGRnd.Name = "LabelSOTZGRnd"
		Me.LabelSOTZGRnd.Size = New System.Drawing.Size(72, 16)
		Me.LabelSOTZGRnd.TabIndex = 290
		Me.LabelSOTZGRnd.Text = "C Roundoff"
		Me.LabelSOTZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxSOTZGRnd
		'
		Me.TextBoxSOTZGRnd.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTZGRnd.Location = New System.Drawing.Point(120, 48)
		Me.TextBoxSOTZGRnd.Name = "TextBoxSOTZGRnd"
		Me.TextBoxSOTZGRnd.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTZGRnd.TabIndex = 15
		Me.TextBoxSOTZGRnd.Text = ""
		Me.TextBoxSOTZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxSOTAsyTol
		'
		Me.TextBoxSOTAsyTol.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTAsyTol.Location = New System.Drawing.Point(120, 24)
		Me.TextBoxSOTAsyTol.Name = "TextBoxSOTAsyTol"
		Me.TextBoxSOTAsyTol.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTAsyTol.TabIndex = 14
		Me.TextBoxSOTAsyTol.Text = ""
		Me.TextBoxSOTAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelSOTAsyTol
		'
		Me.LabelSOTAsyTol.BackColor = System.Drawing.SystemColors.Control
		Me.LabelSOTAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelSOTAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelSOTAsyTol.Location = New System.Drawing.Point(8, 24)
		Me.LabelSOTAsyTol.Name = "LabelSOTAsyTol"
		Me.LabelSOTAsyTol.Size = New System.Drawing.Size(104, 16)
		Me.LabelSOTAsyTol.TabIndex = 152
		Me.LabelSOTAsyTol.Text = "Placement Tol. (±)"
		Me.LabelSOTAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TextBoxSOTFabTol
		'
		Me.TextBoxSOTFabTol.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxSOTFabTol.Location = New System.Drawing.Point(120, 0)
		Me.TextBoxSOTFabTol.Name = "TextBoxSOTFabTol"
		Me.TextBoxSOTFabTol.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxSOTFabTol.TabIndex = 13
		Me.TextBoxSOTFabTol.Text = ""
		Me.TextBoxSOTFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'ImageList1
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'ToolBar1
		'
		Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonClose, Me.ToolBarButtonSave})
		Me.ToolBar1.Divider = False
		Me.ToolBar1.DropDownArrows = True
		Me.ToolBar1.ImageList = Me.ImageList1
		Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
		Me.ToolBar1.Name = "ToolBar1"
		Me.ToolBar1.ShowToolTips = True
		Me.ToolBar1.Size = New System.Drawing.Size(728, 26)
		Me.ToolBar1.TabIndex = 425
		'
		'ToolBarButtonClose
		'
		Me.ToolBarButtonClose.ImageIndex = 0
		Me.ToolBarButtonClose.ToolTipText = "Close"
		'
		'ToolBarButtonSave
		'
		Me.ToolBarButtonSave.ImageIndex = 1
		Me.ToolBarButtonSave.ToolTipText = "Save Preferences"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.Location = New System.Drawing.Point(424, 56)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(160, 16)
		Me.Label1.TabIndex = 426
		Me.Label1.Text = "(Includes SOT23 and SOT223)"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LabelUserProfile
		'
		Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabelUserProfile.Location = New System.Drawing.Point(8, 328)
		Me.LabelUserProfile.Name = "LabelUserProfile"
		Me.LabelUserProfile.Size = New System.Drawing.Size(712, 16)
		Me.LabelUserProfile.TabIndex = 40
		'
		'LabelUnits
		'
		Me.LabelUnits.Location = New System.Drawing.Point(144, 8)
		Me.LabelUnits.Name = "LabelUnits"
		Me.LabelUnits.Size = New System.Drawing.Size(96, 16)
		Me.LabelUnits.TabIndex = 640
		Me.LabelUnits.Text = "(Units are in mm)"
		Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LabelLibrary
		'
		Me.LabelLibrary.Location = New System.Drawing.Point(32, 32)
		Me.LabelLibrary.Name = "LabelLibrary"
		Me.LabelLibrary.Size = New System.Drawing.Size(96, 16)
		Me.LabelLibrary.TabIndex = 648
		Me.LabelLibrary.Text = "Default Library:"
		Me.LabelLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ComboBoxLibrary
		'
		Me.ComboBoxLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ComboBoxLibrary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxLibrary.ItemHeight = 13
		Me.ComboBoxLibrary.Items.AddRange(New Object() {"> 0.60mm", "0.40 - 0.59mm", "0.30 - 0.39mm", "0.20 - 0.29mm", "<0.20mm"})
		Me.ComboBoxLibrary.Location = New System.Drawing.Point(136, 32)
		Me.ComboBoxLibrary.MaxDropDownItems = 11
		Me.ComboBoxLibrary.Name = "ComboBoxLibrary"
		Me.ComboBoxLibrary.Size = New System.Drawing.Size(584, 21)
		Me.ComboBoxLibrary.TabIndex = 1
		'
		'SOTPref
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(728, 357)
		Me.Controls.Add(Me.LabelLibrary)
		Me.Controls.Add(Me.ComboBoxLibrary)
		Me.Controls.Add(Me.LabelUnits)
		Me.Controls.Add(Me.LabelUserProfile)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.ToolBar1)
		Me.Controls.Add(Me.ComboBoxSOTPitch)
		Me.Controls.Add(Me.LabelSOTPitch)
		Me.Controls.Add(Me.GroupBoxSOTSettings)
		Me.Controls.Add(Me.GroupBoxSOTEnviron)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(736, 384)
		Me.Name = "SOTPref"
		Me.ShowInTaskbar = False
		Me.Text = "SOT Preferences"
		Me.GroupBoxSOTEnviron.ResumeLayout(False)
		Me.PanelEnviron.ResumeLayout(False)
		Me.GroupBoxSOTSettings.ResumeLayout(False)
		Me.PanelSettings.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
