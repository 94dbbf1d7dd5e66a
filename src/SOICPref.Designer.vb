Partial Class SOICPref
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBoxSOXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOXRnd As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSOEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxSOEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxSOEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSOSideGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents PanelEnviron As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelSOHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOMinGX As System.Windows.Forms.Label
    Friend WithEvents LabelSOPitch As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSOPitch As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSOFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOFabTol As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelSOAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSOZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOZGRnd As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOMinGX As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSOSettings As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSOToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents LabelSOToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOMinG As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents TextBoxSOMinG As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBoxSOSettings As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxSOSettings As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents LabelSOCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SOICPref))
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxSOPitch = New System.Windows.Forms.ComboBox()
        Me.LabelSOPitch = New System.Windows.Forms.Label()
        Me.GroupBoxSOSettings = New System.Windows.Forms.GroupBox()
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox()
        Me.PictureBoxSOSettings = New System.Windows.Forms.PictureBox()
        Me.CheckBoxSOSettings = New System.Windows.Forms.CheckBox()
        Me.PanelSettings = New System.Windows.Forms.Panel()
        Me.LabelPadShape = New System.Windows.Forms.Label()
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton()
        Me.TextBoxSOZGRnd = New System.Windows.Forms.TextBox()
        Me.TextBoxSOMinG = New System.Windows.Forms.TextBox()
        Me.TextBoxSOAsyTol = New System.Windows.Forms.TextBox()
        Me.LabelSOAsyTol = New System.Windows.Forms.Label()
        Me.TextBoxSOFabTol = New System.Windows.Forms.TextBox()
        Me.LabelSOMinG = New System.Windows.Forms.Label()
        Me.LabelSOFabTol = New System.Windows.Forms.Label()
        Me.TextBoxSOMinGX = New System.Windows.Forms.TextBox()
        Me.LabelSOMinGX = New System.Windows.Forms.Label()
        Me.LabelSOZGRnd = New System.Windows.Forms.Label()
        Me.GroupBoxSOEnviron = New System.Windows.Forms.GroupBox()
        Me.LabelEnvironment = New System.Windows.Forms.Label()
        Me.ComboBoxSOEnviron = New System.Windows.Forms.ComboBox()
        Me.PanelEnviron = New System.Windows.Forms.Panel()
        Me.LabelSOCYExcess = New System.Windows.Forms.Label()
        Me.PictureBoxSOEnviron = New System.Windows.Forms.PictureBox()
        Me.TextBoxSOXRnd = New System.Windows.Forms.TextBox()
        Me.LabelSOSideGoal = New System.Windows.Forms.Label()
        Me.LabelSOHeelGoal = New System.Windows.Forms.Label()
        Me.TextBoxSOSideGoal = New System.Windows.Forms.TextBox()
        Me.LabelSOXRnd = New System.Windows.Forms.Label()
        Me.TextBoxSOHeelGoal = New System.Windows.Forms.TextBox()
        Me.TextBoxSOToeGoal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelNameSuffix = New System.Windows.Forms.Label()
        Me.LabelSOToeGoal = New System.Windows.Forms.Label()
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox()
        Me.TextBoxSOCYExcess = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton()
        Me.LabelUserProfile = New System.Windows.Forms.Label()
        Me.LabelUnits = New System.Windows.Forms.Label()
        Me.LabelLibrary = New System.Windows.Forms.Label()
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox()
        Me.GroupBoxSOSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.GroupBoxSOEnviron.SuspendLayout()
        Me.PanelEnviron.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(424, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 16)
        Me.Label11.TabIndex = 422
        Me.Label11.Text = "(Includes CFP and SOD)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxSOPitch
        '
        Me.ComboBoxSOPitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSOPitch.Items.AddRange(New Object() {"> 0.625mm Pitch, Std. Gull-Wing (incl. CFP & SOD)", "< 0.625mm Pitch, Std. Gull-Wing", "> 0.625mm Pitch, Mini Gull-Wing", "< 0.625mm Pitch, Mini Gull Wing"})
        Me.ComboBoxSOPitch.Location = New System.Drawing.Point(136, 56)
        Me.ComboBoxSOPitch.MaxDropDownItems = 9
        Me.ComboBoxSOPitch.Name = "ComboBoxSOPitch"
        Me.ComboBoxSOPitch.Size = New System.Drawing.Size(280, 21)
        Me.ComboBoxSOPitch.TabIndex = 2
        '
        'LabelSOPitch
        '
        Me.LabelSOPitch.Location = New System.Drawing.Point(56, 56)
        Me.LabelSOPitch.Name = "LabelSOPitch"
        Me.LabelSOPitch.Size = New System.Drawing.Size(72, 16)
        Me.LabelSOPitch.TabIndex = 421
        Me.LabelSOPitch.Text = "Settings for:"
        Me.LabelSOPitch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxSOSettings
        '
        Me.GroupBoxSOSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxSOSettings.Controls.Add(Me.PictureBoxSOSettings)
        Me.GroupBoxSOSettings.Controls.Add(Me.CheckBoxSOSettings)
        Me.GroupBoxSOSettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxSOSettings.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxSOSettings.Name = "GroupBoxSOSettings"
        Me.GroupBoxSOSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxSOSettings.TabIndex = 20
        Me.GroupBoxSOSettings.TabStop = False
        Me.GroupBoxSOSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxSOSettings
        '
        Me.PictureBoxSOSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxSOSettings.Image = CType(resources.GetObject("PictureBoxSOSettings.Image"), System.Drawing.Image)
        Me.PictureBoxSOSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxSOSettings.Name = "PictureBoxSOSettings"
        Me.PictureBoxSOSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxSOSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxSOSettings.TabIndex = 397
        Me.PictureBoxSOSettings.TabStop = False
        '
        'CheckBoxSOSettings
        '
        Me.CheckBoxSOSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxSOSettings.Name = "CheckBoxSOSettings"
        Me.CheckBoxSOSettings.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxSOSettings.TabIndex = 11
        Me.CheckBoxSOSettings.TabStop = False
        Me.CheckBoxSOSettings.Text = "use my settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOZGRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOMinG)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelSOAsyTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelSOMinG)
        Me.PanelSettings.Controls.Add(Me.LabelSOFabTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOMinGX)
        Me.PanelSettings.Controls.Add(Me.LabelSOMinGX)
        Me.PanelSettings.Controls.Add(Me.LabelSOZGRnd)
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
        'TextBoxSOZGRnd
        '
        Me.TextBoxSOZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOZGRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxSOZGRnd.Name = "TextBoxSOZGRnd"
        Me.TextBoxSOZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOZGRnd.TabIndex = 15
        Me.TextBoxSOZGRnd.Text = ""
        Me.TextBoxSOZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSOMinG
        '
        Me.TextBoxSOMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOMinG.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxSOMinG.Name = "TextBoxSOMinG"
        Me.TextBoxSOMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOMinG.TabIndex = 16
        Me.TextBoxSOMinG.Text = ""
        Me.TextBoxSOMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSOAsyTol
        '
        Me.TextBoxSOAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOAsyTol.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxSOAsyTol.Name = "TextBoxSOAsyTol"
        Me.TextBoxSOAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOAsyTol.TabIndex = 14
        Me.TextBoxSOAsyTol.Text = ""
        Me.TextBoxSOAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOAsyTol
        '
        Me.LabelSOAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOAsyTol.Location = New System.Drawing.Point(8, 24)
        Me.LabelSOAsyTol.Name = "LabelSOAsyTol"
        Me.LabelSOAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOAsyTol.TabIndex = 152
        Me.LabelSOAsyTol.Text = "Placement Tol. (±)"
        Me.LabelSOAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSOFabTol
        '
        Me.TextBoxSOFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOFabTol.Location = New System.Drawing.Point(120, 0)
        Me.TextBoxSOFabTol.Name = "TextBoxSOFabTol"
        Me.TextBoxSOFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOFabTol.TabIndex = 13
        Me.TextBoxSOFabTol.Text = ""
        Me.TextBoxSOFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOMinG
        '
        Me.LabelSOMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOMinG.Location = New System.Drawing.Point(8, 72)
        Me.LabelSOMinG.Name = "LabelSOMinG"
        Me.LabelSOMinG.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOMinG.TabIndex = 387
        Me.LabelSOMinG.Text = "Min. Allowable G"
        Me.LabelSOMinG.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSOFabTol
        '
        Me.LabelSOFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelSOFabTol.Location = New System.Drawing.Point(8, 0)
        Me.LabelSOFabTol.Name = "LabelSOFabTol"
        Me.LabelSOFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOFabTol.TabIndex = 151
        Me.LabelSOFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelSOFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSOMinGX
        '
        Me.TextBoxSOMinGX.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOMinGX.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxSOMinGX.Name = "TextBoxSOMinGX"
        Me.TextBoxSOMinGX.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOMinGX.TabIndex = 17
        Me.TextBoxSOMinGX.Text = ""
        Me.TextBoxSOMinGX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOMinGX
        '
        Me.LabelSOMinGX.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOMinGX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOMinGX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOMinGX.Location = New System.Drawing.Point(8, 96)
        Me.LabelSOMinGX.Name = "LabelSOMinGX"
        Me.LabelSOMinGX.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOMinGX.TabIndex = 398
        Me.LabelSOMinGX.Text = "Min. Allowable GX"
        Me.LabelSOMinGX.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSOZGRnd
        '
        Me.LabelSOZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOZGRnd.Location = New System.Drawing.Point(40, 48)
        Me.LabelSOZGRnd.Name = "LabelSOZGRnd"
        Me.LabelSOZGRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelSOZGRnd.TabIndex = 290
        Me.LabelSOZGRnd.Text = "C Roundoff"
        Me.LabelSOZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'GroupBoxSOEnviron
        '
        Me.GroupBoxSOEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxSOEnviron.Controls.Add(Me.ComboBoxSOEnviron)
        Me.GroupBoxSOEnviron.Controls.Add(Me.PanelEnviron)
        Me.GroupBoxSOEnviron.Location = New System.Drawing.Point(368, 88)
        Me.GroupBoxSOEnviron.Name = "GroupBoxSOEnviron"
        Me.GroupBoxSOEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxSOEnviron.TabIndex = 30
        Me.GroupBoxSOEnviron.TabStop = False
        Me.GroupBoxSOEnviron.Text = "Environmental Variables"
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
        'ComboBoxSOEnviron
        '
        Me.ComboBoxSOEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxSOEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSOEnviron.ItemHeight = 13
        Me.ComboBoxSOEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxSOEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxSOEnviron.Name = "ComboBoxSOEnviron"
        Me.ComboBoxSOEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxSOEnviron.TabIndex = 31
        '
        'PanelEnviron
        '
        Me.PanelEnviron.Controls.Add(Me.LabelSOCYExcess)
        Me.PanelEnviron.Controls.Add(Me.PictureBoxSOEnviron)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOXRnd)
        Me.PanelEnviron.Controls.Add(Me.LabelSOSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelSOHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelSOXRnd)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOToeGoal)
        Me.PanelEnviron.Controls.Add(Me.Label2)
        Me.PanelEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.LabelSOToeGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOCYExcess)
        Me.PanelEnviron.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnviron.Name = "PanelEnviron"
        Me.PanelEnviron.Size = New System.Drawing.Size(336, 176)
        Me.PanelEnviron.TabIndex = 32
        '
        'LabelSOCYExcess
        '
        Me.LabelSOCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOCYExcess.Location = New System.Drawing.Point(8, 24)
        Me.LabelSOCYExcess.Name = "LabelSOCYExcess"
        Me.LabelSOCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOCYExcess.TabIndex = 153
        Me.LabelSOCYExcess.Text = "Courtyard Excess"
        Me.LabelSOCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PictureBoxSOEnviron
        '
        Me.PictureBoxSOEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxSOEnviron.Image = CType(resources.GetObject("PictureBoxSOEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxSOEnviron.Location = New System.Drawing.Point(176, 32)
        Me.PictureBoxSOEnviron.Name = "PictureBoxSOEnviron"
        Me.PictureBoxSOEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxSOEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxSOEnviron.TabIndex = 398
        Me.PictureBoxSOEnviron.TabStop = False
        '
        'TextBoxSOXRnd
        '
        Me.TextBoxSOXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOXRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxSOXRnd.Name = "TextBoxSOXRnd"
        Me.TextBoxSOXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOXRnd.TabIndex = 34
        Me.TextBoxSOXRnd.Text = ""
        Me.TextBoxSOXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOSideGoal
        '
        Me.LabelSOSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOSideGoal.Location = New System.Drawing.Point(56, 120)
        Me.LabelSOSideGoal.Name = "LabelSOSideGoal"
        Me.LabelSOSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSOSideGoal.TabIndex = 274
        Me.LabelSOSideGoal.Text = "Side Goal"
        Me.LabelSOSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSOHeelGoal
        '
        Me.LabelSOHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOHeelGoal.Location = New System.Drawing.Point(56, 96)
        Me.LabelSOHeelGoal.Name = "LabelSOHeelGoal"
        Me.LabelSOHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSOHeelGoal.TabIndex = 273
        Me.LabelSOHeelGoal.Text = "Heel Goal"
        Me.LabelSOHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSOSideGoal
        '
        Me.TextBoxSOSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOSideGoal.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxSOSideGoal.Name = "TextBoxSOSideGoal"
        Me.TextBoxSOSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOSideGoal.TabIndex = 37
        Me.TextBoxSOSideGoal.Text = ""
        Me.TextBoxSOSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOXRnd
        '
        Me.LabelSOXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOXRnd.Location = New System.Drawing.Point(32, 48)
        Me.LabelSOXRnd.Name = "LabelSOXRnd"
        Me.LabelSOXRnd.Size = New System.Drawing.Size(80, 16)
        Me.LabelSOXRnd.TabIndex = 288
        Me.LabelSOXRnd.Text = "X/Y Roundoff"
        Me.LabelSOXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSOHeelGoal
        '
        Me.TextBoxSOHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOHeelGoal.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxSOHeelGoal.Name = "TextBoxSOHeelGoal"
        Me.TextBoxSOHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOHeelGoal.TabIndex = 36
        Me.TextBoxSOHeelGoal.Text = ""
        Me.TextBoxSOHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSOToeGoal
        '
        Me.TextBoxSOToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOToeGoal.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxSOToeGoal.Name = "TextBoxSOToeGoal"
        Me.TextBoxSOToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOToeGoal.TabIndex = 35
        Me.TextBoxSOToeGoal.Text = ""
        Me.TextBoxSOToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'LabelSOToeGoal
        '
        Me.LabelSOToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOToeGoal.Location = New System.Drawing.Point(56, 72)
        Me.LabelSOToeGoal.Name = "LabelSOToeGoal"
        Me.LabelSOToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSOToeGoal.TabIndex = 272
        Me.LabelSOToeGoal.Text = "Toe Goal"
        Me.LabelSOToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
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
        'TextBoxSOCYExcess
        '
        Me.TextBoxSOCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOCYExcess.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxSOCYExcess.Name = "TextBoxSOCYExcess"
        Me.TextBoxSOCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOCYExcess.TabIndex = 33
        Me.TextBoxSOCYExcess.Text = ""
        Me.TextBoxSOCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        Me.ToolBar1.TabIndex = 424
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
        'SOICPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 357)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxSOSettings)
        Me.Controls.Add(Me.GroupBoxSOEnviron)
        Me.Controls.Add(Me.LabelSOPitch)
        Me.Controls.Add(Me.ComboBoxSOPitch)
        Me.Controls.Add(Me.Label11)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 384)
        Me.Name = "SOICPref"
        Me.ShowInTaskbar = False
        Me.Text = "SOIC Preferences"
        Me.GroupBoxSOSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.GroupBoxSOEnviron.ResumeLayout(False)
        Me.PanelEnviron.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
