Partial Class SOJPref
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBoxSOJSettings As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxSOJMinG As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSOJSettings As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSOJMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOJZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOJZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSOJAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOJAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOJFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOJFabTol As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSOJEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxSOJEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSOJSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelSOJHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOJSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSOJHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSOJToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOJToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOJCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOJCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxSOJXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelSOJXrnd As System.Windows.Forms.Label
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents LabelSOMinGX As System.Windows.Forms.Label
    Friend WithEvents LabelSOMinG As System.Windows.Forms.Label
    Friend WithEvents PanelEnviron As System.Windows.Forms.Panel
    Friend WithEvents LabelUnits As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SOJPref))
        Me.GroupBoxSOJEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.ComboBoxSOJEnviron = New System.Windows.Forms.ComboBox
        Me.PanelEnviron = New System.Windows.Forms.Panel
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelSOJToeGoal = New System.Windows.Forms.Label
        Me.TextBoxSOJCYExcess = New System.Windows.Forms.TextBox
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.LabelSOJXrnd = New System.Windows.Forms.Label
        Me.TextBoxSOJXRnd = New System.Windows.Forms.TextBox
        Me.LabelSOJSideGoal = New System.Windows.Forms.Label
        Me.LabelSOJHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxSOJSideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxSOJHeelGoal = New System.Windows.Forms.TextBox
        Me.LabelSOJCYExcess = New System.Windows.Forms.Label
        Me.TextBoxSOJToeGoal = New System.Windows.Forms.TextBox
        Me.GroupBoxSOJSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.CheckBoxSOJSettings = New System.Windows.Forms.CheckBox
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.LabelPadShape = New System.Windows.Forms.Label
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton
        Me.LabelSOJZGRnd = New System.Windows.Forms.Label
        Me.TextBoxSOJZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxSOJAsyTol = New System.Windows.Forms.TextBox
        Me.LabelSOJAsyTol = New System.Windows.Forms.Label
        Me.TextBoxSOJFabTol = New System.Windows.Forms.TextBox
        Me.LabelSOJFabTol = New System.Windows.Forms.Label
        Me.LabelSOMinGX = New System.Windows.Forms.Label
        Me.LabelSOMinG = New System.Windows.Forms.Label
        Me.TextBoxSOJMinG = New System.Windows.Forms.TextBox
        Me.TextBoxSOJMinGx = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxSOJEnviron.SuspendLayout()
        Me.PanelEnviron.SuspendLayout()
        Me.GroupBoxSOJSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxSOJEnviron
        '
        Me.GroupBoxSOJEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxSOJEnviron.Controls.Add(Me.ComboBoxSOJEnviron)
        Me.GroupBoxSOJEnviron.Controls.Add(Me.PanelEnviron)
        Me.GroupBoxSOJEnviron.Location = New System.Drawing.Point(368, 64)
        Me.GroupBoxSOJEnviron.Name = "GroupBoxSOJEnviron"
        Me.GroupBoxSOJEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxSOJEnviron.TabIndex = 30
        Me.GroupBoxSOJEnviron.TabStop = False
        Me.GroupBoxSOJEnviron.Text = "Environmental Variables"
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
        'ComboBoxSOJEnviron
        '
        Me.ComboBoxSOJEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxSOJEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSOJEnviron.ItemHeight = 13
        Me.ComboBoxSOJEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxSOJEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxSOJEnviron.Name = "ComboBoxSOJEnviron"
        Me.ComboBoxSOJEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxSOJEnviron.TabIndex = 31
        '
        'PanelEnviron
        '
        Me.PanelEnviron.Controls.Add(Me.PictureBox5)
        Me.PanelEnviron.Controls.Add(Me.Label2)
        Me.PanelEnviron.Controls.Add(Me.LabelSOJToeGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOJCYExcess)
        Me.PanelEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.LabelSOJXrnd)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOJXRnd)
        Me.PanelEnviron.Controls.Add(Me.LabelSOJSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelSOJHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOJSideGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOJHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelSOJCYExcess)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSOJToeGoal)
        Me.PanelEnviron.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnviron.Name = "PanelEnviron"
        Me.PanelEnviron.Size = New System.Drawing.Size(336, 176)
        Me.PanelEnviron.TabIndex = 32
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Black
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(176, 32)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(160, 144)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 398
        Me.PictureBox5.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(168, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 409
        Me.Label2.Text = "Last chars. in land pattern name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelSOJToeGoal
        '
        Me.LabelSOJToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOJToeGoal.Location = New System.Drawing.Point(56, 96)
        Me.LabelSOJToeGoal.Name = "LabelSOJToeGoal"
        Me.LabelSOJToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSOJToeGoal.TabIndex = 272
        Me.LabelSOJToeGoal.Text = "Toe Goal"
        Me.LabelSOJToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSOJCYExcess
        '
        Me.TextBoxSOJCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJCYExcess.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxSOJCYExcess.Name = "TextBoxSOJCYExcess"
        Me.TextBoxSOJCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJCYExcess.TabIndex = 33
        Me.TextBoxSOJCYExcess.Text = ""
        Me.TextBoxSOJCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelNameSuffix
        '
        Me.LabelNameSuffix.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNameSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNameSuffix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelNameSuffix.Location = New System.Drawing.Point(24, 0)
        Me.LabelNameSuffix.Name = "LabelNameSuffix"
        Me.LabelNameSuffix.Size = New System.Drawing.Size(96, 16)
        Me.LabelNameSuffix.TabIndex = 408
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
        'LabelSOJXrnd
        '
        Me.LabelSOJXrnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJXrnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJXrnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOJXrnd.Location = New System.Drawing.Point(32, 48)
        Me.LabelSOJXrnd.Name = "LabelSOJXrnd"
        Me.LabelSOJXrnd.Size = New System.Drawing.Size(80, 16)
        Me.LabelSOJXrnd.TabIndex = 288
        Me.LabelSOJXrnd.Text = "X/Y Roundoff"
        Me.LabelSOJXrnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSOJXRnd
        '
        Me.TextBoxSOJXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJXRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxSOJXRnd.Name = "TextBoxSOJXRnd"
        Me.TextBoxSOJXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJXRnd.TabIndex = 34
        Me.TextBoxSOJXRnd.Text = ""
        Me.TextBoxSOJXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOJSideGoal
        '
        Me.LabelSOJSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOJSideGoal.Location = New System.Drawing.Point(56, 120)
        Me.LabelSOJSideGoal.Name = "LabelSOJSideGoal"
        Me.LabelSOJSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSOJSideGoal.TabIndex = 274
        Me.LabelSOJSideGoal.Text = "Side Goal"
        Me.LabelSOJSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSOJHeelGoal
        '
        Me.LabelSOJHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOJHeelGoal.Location = New System.Drawing.Point(56, 72)
        Me.LabelSOJHeelGoal.Name = "LabelSOJHeelGoal"
        Me.LabelSOJHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSOJHeelGoal.TabIndex = 273
        Me.LabelSOJHeelGoal.Text = "Heel Goal"
        Me.LabelSOJHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSOJSideGoal
        '
        Me.TextBoxSOJSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJSideGoal.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxSOJSideGoal.Name = "TextBoxSOJSideGoal"
        Me.TextBoxSOJSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJSideGoal.TabIndex = 37
        Me.TextBoxSOJSideGoal.Text = ""
        Me.TextBoxSOJSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSOJHeelGoal
        '
        Me.TextBoxSOJHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJHeelGoal.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxSOJHeelGoal.Name = "TextBoxSOJHeelGoal"
        Me.TextBoxSOJHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJHeelGoal.TabIndex = 35
        Me.TextBoxSOJHeelGoal.Text = ""
        Me.TextBoxSOJHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOJCYExcess
        '
        Me.LabelSOJCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOJCYExcess.Location = New System.Drawing.Point(16, 24)
        Me.LabelSOJCYExcess.Name = "LabelSOJCYExcess"
        Me.LabelSOJCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOJCYExcess.TabIndex = 153
        Me.LabelSOJCYExcess.Text = "Courtyard Excess"
        Me.LabelSOJCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSOJToeGoal
        '
        Me.TextBoxSOJToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJToeGoal.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxSOJToeGoal.Name = "TextBoxSOJToeGoal"
        Me.TextBoxSOJToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJToeGoal.TabIndex = 36
        Me.TextBoxSOJToeGoal.Text = ""
        Me.TextBoxSOJToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxSOJSettings
        '
        Me.GroupBoxSOJSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxSOJSettings.Controls.Add(Me.PictureBox4)
        Me.GroupBoxSOJSettings.Controls.Add(Me.CheckBoxSOJSettings)
        Me.GroupBoxSOJSettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxSOJSettings.Location = New System.Drawing.Point(8, 64)
        Me.GroupBoxSOJSettings.Name = "GroupBoxSOJSettings"
        Me.GroupBoxSOJSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxSOJSettings.TabIndex = 10
        Me.GroupBoxSOJSettings.TabStop = False
        Me.GroupBoxSOJSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(184, 80)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(160, 144)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 397
        Me.PictureBox4.TabStop = False
        '
        'CheckBoxSOJSettings
        '
        Me.CheckBoxSOJSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxSOJSettings.Name = "CheckBoxSOJSettings"
        Me.CheckBoxSOJSettings.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxSOJSettings.TabIndex = 11
        Me.CheckBoxSOJSettings.TabStop = False
        Me.CheckBoxSOJSettings.Text = "use my settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelSettings.Controls.Add(Me.LabelSOJZGRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOJZGRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOJAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelSOJAsyTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOJFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelSOJFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelSOMinGX)
        Me.PanelSettings.Controls.Add(Me.LabelSOMinG)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOJMinG)
        Me.PanelSettings.Controls.Add(Me.TextBoxSOJMinGx)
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
        'LabelSOJZGRnd
        '
        Me.LabelSOJZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOJZGRnd.Location = New System.Drawing.Point(40, 48)
        Me.LabelSOJZGRnd.Name = "LabelSOJZGRnd"
        Me.LabelSOJZGRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelSOJZGRnd.TabIndex = 290
        Me.LabelSOJZGRnd.Text = "C Roundoff"
        Me.LabelSOJZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSOJZGRnd
        '
        Me.TextBoxSOJZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJZGRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxSOJZGRnd.Name = "TextBoxSOJZGRnd"
        Me.TextBoxSOJZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJZGRnd.TabIndex = 15
        Me.TextBoxSOJZGRnd.Text = ""
        Me.TextBoxSOJZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSOJAsyTol
        '
        Me.TextBoxSOJAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJAsyTol.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxSOJAsyTol.Name = "TextBoxSOJAsyTol"
        Me.TextBoxSOJAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJAsyTol.TabIndex = 14
        Me.TextBoxSOJAsyTol.Text = ""
        Me.TextBoxSOJAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOJAsyTol
        '
        Me.LabelSOJAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOJAsyTol.Location = New System.Drawing.Point(8, 24)
        Me.LabelSOJAsyTol.Name = "LabelSOJAsyTol"
        Me.LabelSOJAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOJAsyTol.TabIndex = 152
        Me.LabelSOJAsyTol.Text = "Placement Tol. (±)"
        Me.LabelSOJAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSOJFabTol
        '
        Me.TextBoxSOJFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJFabTol.Location = New System.Drawing.Point(120, 0)
        Me.TextBoxSOJFabTol.Name = "TextBoxSOJFabTol"
        Me.TextBoxSOJFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJFabTol.TabIndex = 13
        Me.TextBoxSOJFabTol.Text = ""
        Me.TextBoxSOJFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOJFabTol
        '
        Me.LabelSOJFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOJFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOJFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelSOJFabTol.Location = New System.Drawing.Point(8, 0)
        Me.LabelSOJFabTol.Name = "LabelSOJFabTol"
        Me.LabelSOJFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOJFabTol.TabIndex = 151
        Me.LabelSOJFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelSOJFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'TextBoxSOJMinG
        '
        Me.TextBoxSOJMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJMinG.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxSOJMinG.Name = "TextBoxSOJMinG"
        Me.TextBoxSOJMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJMinG.TabIndex = 16
        Me.TextBoxSOJMinG.Text = ""
        Me.TextBoxSOJMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSOJMinGx
        '
        Me.TextBoxSOJMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSOJMinGx.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxSOJMinGx.Name = "TextBoxSOJMinGx"
        Me.TextBoxSOJMinGx.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSOJMinGx.TabIndex = 17
        Me.TextBoxSOJMinGx.Text = ""
        Me.TextBoxSOJMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'LabelUserProfile
        '
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 304)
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
        Me.ComboBoxLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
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
        'SOJPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 333)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxSOJSettings)
        Me.Controls.Add(Me.GroupBoxSOJEnviron)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 360)
        Me.Name = "SOJPref"
        Me.ShowInTaskbar = False
        Me.Text = "SOJ Preferences"
        Me.GroupBoxSOJEnviron.ResumeLayout(False)
        Me.PanelEnviron.ResumeLayout(False)
        Me.GroupBoxSOJSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
