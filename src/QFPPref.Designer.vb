Option Strict Off
Option Explicit On
Partial Class QFPPref
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents TextBoxQFPMinGy As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxQFPSettings As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxQFPSettings As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxQFPMinG As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxQFPMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelQFPZGRnd As System.Windows.Forms.Label
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents PictureBoxQFPEnviron As System.Windows.Forms.PictureBox
	Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents GroupBoxQFPEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxQFPZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
	Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
	Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
	Friend WithEvents TextBoxQFPAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents LabelQFPAsyTol As System.Windows.Forms.Label
	Friend WithEvents TextBoxQFPFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelQFPFabTol As System.Windows.Forms.Label
    Friend WithEvents ComboBoxQFPEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents LabelQFPSideGoal As System.Windows.Forms.Label
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents LabelQFPHeelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelPLCMinGy As System.Windows.Forms.Label
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxQFPSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelPLCMinGx As System.Windows.Forms.Label
    Friend WithEvents TextBoxQFPHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxQFPToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelQFPToeGoal As System.Windows.Forms.Label
    Friend WithEvents PanelEnviron As System.Windows.Forms.Panel
    Friend WithEvents TextBoxQFPCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents LabelQFPCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxQFPXRnd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents LabelQFPXRnd As System.Windows.Forms.Label
    Friend WithEvents ComboBoxQFPPitch As System.Windows.Forms.ComboBox
    Friend WithEvents LabelQFPPitch As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LabelPLCMinG As System.Windows.Forms.Label
    Friend WithEvents CheckBoxQFPSettings As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(QFPPref))
        Me.ComboBoxQFPPitch = New System.Windows.Forms.ComboBox
        Me.LabelQFPPitch = New System.Windows.Forms.Label
        Me.GroupBoxQFPEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.ComboBoxQFPEnviron = New System.Windows.Forms.ComboBox
        Me.PanelEnviron = New System.Windows.Forms.Panel
        Me.TextBoxQFPToeGoal = New System.Windows.Forms.TextBox
        Me.LabelQFPCYExcess = New System.Windows.Forms.Label
        Me.LabelQFPToeGoal = New System.Windows.Forms.Label
        Me.TextBoxQFPCYExcess = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.LabelQFPXRnd = New System.Windows.Forms.Label
        Me.PictureBoxQFPEnviron = New System.Windows.Forms.PictureBox
        Me.LabelQFPSideGoal = New System.Windows.Forms.Label
        Me.LabelQFPHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxQFPSideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxQFPXRnd = New System.Windows.Forms.TextBox
        Me.TextBoxQFPHeelGoal = New System.Windows.Forms.TextBox
        Me.GroupBoxQFPSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBoxQFPSettings = New System.Windows.Forms.PictureBox
        Me.CheckBoxQFPSettings = New System.Windows.Forms.CheckBox
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.LabelPadShape = New System.Windows.Forms.Label
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton
        Me.TextBoxQFPAsyTol = New System.Windows.Forms.TextBox
        Me.LabelQFPAsyTol = New System.Windows.Forms.Label
        Me.TextBoxQFPFabTol = New System.Windows.Forms.TextBox
        Me.LabelQFPFabTol = New System.Windows.Forms.Label
        Me.TextBoxQFPMinG = New System.Windows.Forms.TextBox
        Me.LabelPLCMinG = New System.Windows.Forms.Label
        Me.TextBoxQFPZGRnd = New System.Windows.Forms.TextBox
        Me.LabelPLCMinGy = New System.Windows.Forms.Label
        Me.LabelQFPZGRnd = New System.Windows.Forms.Label
        Me.TextBoxQFPMinGx = New System.Windows.Forms.TextBox
        Me.LabelPLCMinGx = New System.Windows.Forms.Label
        Me.TextBoxQFPMinGy = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxQFPEnviron.SuspendLayout()
        Me.PanelEnviron.SuspendLayout()
        Me.GroupBoxQFPSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBoxQFPPitch
        '
        Me.ComboBoxQFPPitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxQFPPitch.Items.AddRange(New Object() {"> 0.625mm Pitch, Std. Gull-Wing (incl. CQFP)", "< 0.625mm Pitch, Std. Gull-Wing", "> 0.625mm Pitch, Mini Gull-Wing", "< 0.625mm Pitch, Mini Gull Wing"})
        Me.ComboBoxQFPPitch.Location = New System.Drawing.Point(136, 56)
        Me.ComboBoxQFPPitch.MaxDropDownItems = 9
        Me.ComboBoxQFPPitch.Name = "ComboBoxQFPPitch"
        Me.ComboBoxQFPPitch.Size = New System.Drawing.Size(280, 21)
        Me.ComboBoxQFPPitch.TabIndex = 2
        '
        'LabelQFPPitch
        '
        Me.LabelQFPPitch.Location = New System.Drawing.Point(56, 56)
        Me.LabelQFPPitch.Name = "LabelQFPPitch"
        Me.LabelQFPPitch.Size = New System.Drawing.Size(72, 16)
        Me.LabelQFPPitch.TabIndex = 423
        Me.LabelQFPPitch.Text = "Settings for:"
        Me.LabelQFPPitch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxQFPEnviron
        '
        Me.GroupBoxQFPEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxQFPEnviron.Controls.Add(Me.ComboBoxQFPEnviron)
        Me.GroupBoxQFPEnviron.Controls.Add(Me.PanelEnviron)
        Me.GroupBoxQFPEnviron.Location = New System.Drawing.Point(368, 88)
        Me.GroupBoxQFPEnviron.Name = "GroupBoxQFPEnviron"
        Me.GroupBoxQFPEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxQFPEnviron.TabIndex = 30
        Me.GroupBoxQFPEnviron.TabStop = False
        Me.GroupBoxQFPEnviron.Text = "Environmental Variables"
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
        'ComboBoxQFPEnviron
        '
        Me.ComboBoxQFPEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxQFPEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxQFPEnviron.ItemHeight = 13
        Me.ComboBoxQFPEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxQFPEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxQFPEnviron.Name = "ComboBoxQFPEnviron"
        Me.ComboBoxQFPEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxQFPEnviron.TabIndex = 11
        '
        'PanelEnviron
        '
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFPToeGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelQFPCYExcess)
        Me.PanelEnviron.Controls.Add(Me.LabelQFPToeGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFPCYExcess)
        Me.PanelEnviron.Controls.Add(Me.Label2)
        Me.PanelEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.LabelQFPXRnd)
        Me.PanelEnviron.Controls.Add(Me.PictureBoxQFPEnviron)
        Me.PanelEnviron.Controls.Add(Me.LabelQFPSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelQFPHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFPSideGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFPXRnd)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFPHeelGoal)
        Me.PanelEnviron.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnviron.Name = "PanelEnviron"
        Me.PanelEnviron.Size = New System.Drawing.Size(336, 176)
        Me.PanelEnviron.TabIndex = 32
        '
        'TextBoxQFPToeGoal
        '
        Me.TextBoxQFPToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPToeGoal.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxQFPToeGoal.Name = "TextBoxQFPToeGoal"
        Me.TextBoxQFPToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPToeGoal.TabIndex = 36
        Me.TextBoxQFPToeGoal.Text = ""
        Me.TextBoxQFPToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelQFPCYExcess
        '
        Me.LabelQFPCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFPCYExcess.Location = New System.Drawing.Point(8, 24)
        Me.LabelQFPCYExcess.Name = "LabelQFPCYExcess"
        Me.LabelQFPCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelQFPCYExcess.TabIndex = 153
        Me.LabelQFPCYExcess.Text = "Courtyard Excess"
        Me.LabelQFPCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelQFPToeGoal
        '
        Me.LabelQFPToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFPToeGoal.Location = New System.Drawing.Point(56, 72)
        Me.LabelQFPToeGoal.Name = "LabelQFPToeGoal"
        Me.LabelQFPToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelQFPToeGoal.TabIndex = 272
        Me.LabelQFPToeGoal.Text = "Toe Goal"
        Me.LabelQFPToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFPCYExcess
        '
        Me.TextBoxQFPCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPCYExcess.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxQFPCYExcess.Name = "TextBoxQFPCYExcess"
        Me.TextBoxQFPCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPCYExcess.TabIndex = 34
        Me.TextBoxQFPCYExcess.Text = ""
        Me.TextBoxQFPCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(168, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 405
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
        Me.TextBoxNameSuffix.TabIndex = 33
        Me.TextBoxNameSuffix.Text = ""
        Me.TextBoxNameSuffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelQFPXRnd
        '
        Me.LabelQFPXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFPXRnd.Location = New System.Drawing.Point(40, 48)
        Me.LabelQFPXRnd.Name = "LabelQFPXRnd"
        Me.LabelQFPXRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelQFPXRnd.TabIndex = 288
        Me.LabelQFPXRnd.Text = "X/Y Roundoff"
        Me.LabelQFPXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PictureBoxQFPEnviron
        '
        Me.PictureBoxQFPEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxQFPEnviron.Image = CType(resources.GetObject("PictureBoxQFPEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxQFPEnviron.Location = New System.Drawing.Point(176, 32)
        Me.PictureBoxQFPEnviron.Name = "PictureBoxQFPEnviron"
        Me.PictureBoxQFPEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxQFPEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxQFPEnviron.TabIndex = 398
        Me.PictureBoxQFPEnviron.TabStop = False
        '
        'LabelQFPSideGoal
        '
        Me.LabelQFPSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFPSideGoal.Location = New System.Drawing.Point(56, 120)
        Me.LabelQFPSideGoal.Name = "LabelQFPSideGoal"
        Me.LabelQFPSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelQFPSideGoal.TabIndex = 274
        Me.LabelQFPSideGoal.Text = "Side Goal"
        Me.LabelQFPSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelQFPHeelGoal
        '
        Me.LabelQFPHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFPHeelGoal.Location = New System.Drawing.Point(56, 96)
        Me.LabelQFPHeelGoal.Name = "LabelQFPHeelGoal"
        Me.LabelQFPHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelQFPHeelGoal.TabIndex = 273
        Me.LabelQFPHeelGoal.Text = "Heel Goal"
        Me.LabelQFPHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFPSideGoal
        '
        Me.TextBoxQFPSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPSideGoal.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxQFPSideGoal.Name = "TextBoxQFPSideGoal"
        Me.TextBoxQFPSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPSideGoal.TabIndex = 38
        Me.TextBoxQFPSideGoal.Text = ""
        Me.TextBoxQFPSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxQFPXRnd
        '
        Me.TextBoxQFPXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPXRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxQFPXRnd.Name = "TextBoxQFPXRnd"
        Me.TextBoxQFPXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPXRnd.TabIndex = 35
        Me.TextBoxQFPXRnd.Text = ""
        Me.TextBoxQFPXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxQFPHeelGoal
        '
        Me.TextBoxQFPHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPHeelGoal.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxQFPHeelGoal.Name = "TextBoxQFPHeelGoal"
        Me.TextBoxQFPHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPHeelGoal.TabIndex = 37
        Me.TextBoxQFPHeelGoal.Text = ""
        Me.TextBoxQFPHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxQFPSettings
        '
        Me.GroupBoxQFPSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxQFPSettings.Controls.Add(Me.PictureBoxQFPSettings)
        Me.GroupBoxQFPSettings.Controls.Add(Me.CheckBoxQFPSettings)
        Me.GroupBoxQFPSettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxQFPSettings.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxQFPSettings.Name = "GroupBoxQFPSettings"
        Me.GroupBoxQFPSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxQFPSettings.TabIndex = 10
        Me.GroupBoxQFPSettings.TabStop = False
        Me.GroupBoxQFPSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxQFPSettings
        '
        Me.PictureBoxQFPSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxQFPSettings.Image = CType(resources.GetObject("PictureBoxQFPSettings.Image"), System.Drawing.Image)
        Me.PictureBoxQFPSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxQFPSettings.Name = "PictureBoxQFPSettings"
        Me.PictureBoxQFPSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxQFPSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxQFPSettings.TabIndex = 397
        Me.PictureBoxQFPSettings.TabStop = False
        '
        'CheckBoxQFPSettings
        '
        Me.CheckBoxQFPSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxQFPSettings.Name = "CheckBoxQFPSettings"
        Me.CheckBoxQFPSettings.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxQFPSettings.TabIndex = 11
        Me.CheckBoxQFPSettings.TabStop = False
        Me.CheckBoxQFPSettings.Text = "use my settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelSettings.Controls.Add(Me.TextBoxQFPAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelQFPAsyTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxQFPFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelQFPFabTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxQFPMinG)
        Me.PanelSettings.Controls.Add(Me.LabelPLCMinG)
        Me.PanelSettings.Controls.Add(Me.TextBoxQFPZGRnd)
        Me.PanelSettings.Controls.Add(Me.LabelPLCMinGy)
        Me.PanelSettings.Controls.Add(Me.LabelQFPZGRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxQFPMinGx)
        Me.PanelSettings.Controls.Add(Me.LabelPLCMinGx)
        Me.PanelSettings.Controls.Add(Me.TextBoxQFPMinGy)
        Me.PanelSettings.Location = New System.Drawing.Point(8, 24)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Size = New System.Drawing.Size(168, 200)
        Me.PanelSettings.TabIndex = 13
        '
        'LabelPadShape
        '
        Me.LabelPadShape.Location = New System.Drawing.Point(48, 152)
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
        Me.RadioButtonRect.Location = New System.Drawing.Point(120, 160)
        Me.RadioButtonRect.Name = "RadioButtonRect"
        Me.RadioButtonRect.Size = New System.Drawing.Size(48, 16)
        Me.RadioButtonRect.TabIndex = 20
        Me.RadioButtonRect.TabStop = True
        Me.RadioButtonRect.Text = "Rect."
        '
        'RadioButtonOval
        '
        Me.RadioButtonOval.Location = New System.Drawing.Point(120, 144)
        Me.RadioButtonOval.Name = "RadioButtonOval"
        Me.RadioButtonOval.Size = New System.Drawing.Size(48, 16)
        Me.RadioButtonOval.TabIndex = 19
        Me.RadioButtonOval.Text = "Oval"
        '
        'TextBoxQFPAsyTol
        '
        Me.TextBoxQFPAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPAsyTol.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxQFPAsyTol.Name = "TextBoxQFPAsyTol"
        Me.TextBoxQFPAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPAsyTol.TabIndex = 14
        Me.TextBoxQFPAsyTol.Text = ""
        Me.TextBoxQFPAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelQFPAsyTol
        '
        Me.LabelQFPAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFPAsyTol.Location = New System.Drawing.Point(8, 24)
        Me.LabelQFPAsyTol.Name = "LabelQFPAsyTol"
        Me.LabelQFPAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelQFPAsyTol.TabIndex = 152
        Me.LabelQFPAsyTol.Text = "Placement Tol. (±)"
        Me.LabelQFPAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxQFPFabTol
        '
        Me.TextBoxQFPFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPFabTol.Location = New System.Drawing.Point(120, 0)
        Me.TextBoxQFPFabTol.Name = "TextBoxQFPFabTol"
        Me.TextBoxQFPFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPFabTol.TabIndex = 13
        Me.TextBoxQFPFabTol.Text = ""
        Me.TextBoxQFPFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelQFPFabTol
        '
        Me.LabelQFPFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelQFPFabTol.Location = New System.Drawing.Point(8, 0)
        Me.LabelQFPFabTol.Name = "LabelQFPFabTol"
        Me.LabelQFPFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelQFPFabTol.TabIndex = 151
        Me.LabelQFPFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelQFPFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxQFPMinG
        '
        Me.TextBoxQFPMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPMinG.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxQFPMinG.Name = "TextBoxQFPMinG"
        Me.TextBoxQFPMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPMinG.TabIndex = 16
        Me.TextBoxQFPMinG.Text = ""
        Me.TextBoxQFPMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCMinG
        '
        Me.LabelPLCMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinG.Location = New System.Drawing.Point(8, 72)
        Me.LabelPLCMinG.Name = "LabelPLCMinG"
        Me.LabelPLCMinG.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCMinG.TabIndex = 403
        Me.LabelPLCMinG.Text = "Min. Allowable G"
        Me.LabelPLCMinG.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFPZGRnd
        '
        Me.TextBoxQFPZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPZGRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxQFPZGRnd.Name = "TextBoxQFPZGRnd"
        Me.TextBoxQFPZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPZGRnd.TabIndex = 15
        Me.TextBoxQFPZGRnd.Text = ""
        Me.TextBoxQFPZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCMinGy
        '
        Me.LabelPLCMinGy.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinGy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinGy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinGy.Location = New System.Drawing.Point(8, 120)
        Me.LabelPLCMinGy.Name = "LabelPLCMinGy"
        Me.LabelPLCMinGy.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCMinGy.TabIndex = 405
        Me.LabelPLCMinGy.Text = "Min. Allowable GY"
        Me.LabelPLCMinGy.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelQFPZGRnd
        '
        Me.LabelQFPZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFPZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFPZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFPZGRnd.Location = New System.Drawing.Point(24, 48)
        Me.LabelQFPZGRnd.Name = "LabelQFPZGRnd"
        Me.LabelQFPZGRnd.Size = New System.Drawing.Size(88, 16)
        Me.LabelQFPZGRnd.TabIndex = 290
        Me.LabelQFPZGRnd.Text = "C Roundoff"
        Me.LabelQFPZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFPMinGx
        '
        Me.TextBoxQFPMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPMinGx.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxQFPMinGx.Name = "TextBoxQFPMinGx"
        Me.TextBoxQFPMinGx.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPMinGx.TabIndex = 17
        Me.TextBoxQFPMinGx.Text = ""
        Me.TextBoxQFPMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCMinGx
        '
        Me.LabelPLCMinGx.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinGx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinGx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinGx.Location = New System.Drawing.Point(8, 96)
        Me.LabelPLCMinGx.Name = "LabelPLCMinGx"
        Me.LabelPLCMinGx.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCMinGx.TabIndex = 404
        Me.LabelPLCMinGx.Text = "Min. Allowable GX"
        Me.LabelPLCMinGx.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFPMinGy
        '
        Me.TextBoxQFPMinGy.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFPMinGy.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxQFPMinGy.Name = "TextBoxQFPMinGy"
        Me.TextBoxQFPMinGy.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFPMinGy.TabIndex = 18
        Me.TextBoxQFPMinGy.Text = ""
        Me.TextBoxQFPMinGy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.ToolBar1.TabIndex = 0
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
        'LabelUserProfile
        '
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 328)
        Me.LabelUserProfile.Name = "LabelUserProfile"
        Me.LabelUserProfile.Size = New System.Drawing.Size(712, 16)
        Me.LabelUserProfile.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(424, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 16)
        Me.Label11.TabIndex = 430
        Me.Label11.Text = "(Includes CQFP)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.LabelLibrary.TabIndex = 646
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
        'QFPPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 357)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxQFPEnviron)
        Me.Controls.Add(Me.GroupBoxQFPSettings)
        Me.Controls.Add(Me.ComboBoxQFPPitch)
        Me.Controls.Add(Me.LabelQFPPitch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 384)
        Me.Name = "QFPPref"
        Me.ShowInTaskbar = False
        Me.Text = "QFP Preferences"
        Me.GroupBoxQFPEnviron.ResumeLayout(False)
        Me.PanelEnviron.ResumeLayout(False)
        Me.GroupBoxQFPSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
