<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class SONPref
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
    Friend WithEvents GroupBoxSONSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxSONMinG As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxSONSettings As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxSONMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelSONZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxSONZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSONAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelSONAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxSONFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelSONFabTol As System.Windows.Forms.Label
    Friend WithEvents LabelSONXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxSONXRnd As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxSONEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxSONEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSONSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelSONHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxSONSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSONHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSONToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelSONToeGoal As System.Windows.Forms.Label
    Friend WithEvents LabelSONCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxSONCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents LabelSOMinGX As System.Windows.Forms.Label
    Friend WithEvents LabelSOMinG As System.Windows.Forms.Label
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents PanelEnviron As System.Windows.Forms.Panel
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBoxSONNormalEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents LabelQFNType As System.Windows.Forms.Label
    Friend WithEvents PanelPeriphery As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxSONPBEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxSONOvalSettings As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxSONRectSettings As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxSONType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SONPref))
        Me.GroupBoxSONEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.ComboBoxSONEnviron = New System.Windows.Forms.ComboBox
        Me.PanelEnviron = New System.Windows.Forms.Panel
        Me.PanelPeriphery = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelSONToeGoal = New System.Windows.Forms.Label
        Me.LabelSONSideGoal = New System.Windows.Forms.Label
        Me.LabelSONHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxSONSideGoal = New System.Windows.Forms.TextBox
        Me.LabelSONCYExcess = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxSONCYExcess = New System.Windows.Forms.TextBox
        Me.TextBoxSONHeelGoal = New System.Windows.Forms.TextBox
        Me.TextBoxSONToeGoal = New System.Windows.Forms.TextBox
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.PictureBoxSONPBEnviron = New System.Windows.Forms.PictureBox
        Me.PictureBoxSONNormalEnviron = New System.Windows.Forms.PictureBox
        Me.GroupBoxSONSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.CheckBoxSONSettings = New System.Windows.Forms.CheckBox
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.LabelPadShape = New System.Windows.Forms.Label
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton
        Me.TextBoxSONAsyTol = New System.Windows.Forms.TextBox
        Me.TextBoxSONMinG = New System.Windows.Forms.TextBox
        Me.LabelSONXRnd = New System.Windows.Forms.Label
        Me.LabelSONAsyTol = New System.Windows.Forms.Label
        Me.TextBoxSONFabTol = New System.Windows.Forms.TextBox
        Me.TextBoxSONXRnd = New System.Windows.Forms.TextBox
        Me.TextBoxSONMinGx = New System.Windows.Forms.TextBox
        Me.LabelSONFabTol = New System.Windows.Forms.Label
        Me.LabelSONZGRnd = New System.Windows.Forms.Label
        Me.TextBoxSONZGRnd = New System.Windows.Forms.TextBox
        Me.LabelSOMinGX = New System.Windows.Forms.Label
        Me.LabelSOMinG = New System.Windows.Forms.Label
        Me.PictureBoxSONOvalSettings = New System.Windows.Forms.PictureBox
        Me.PictureBoxSONRectSettings = New System.Windows.Forms.PictureBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.ComboBoxSONType = New System.Windows.Forms.ComboBox
        Me.LabelQFNType = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxSONEnviron.SuspendLayout()
        Me.PanelEnviron.SuspendLayout()
        Me.GroupBoxSONSettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxSONEnviron
        '
        Me.GroupBoxSONEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxSONEnviron.Controls.Add(Me.ComboBoxSONEnviron)
        Me.GroupBoxSONEnviron.Controls.Add(Me.PanelEnviron)
        Me.GroupBoxSONEnviron.Location = New System.Drawing.Point(368, 88)
        Me.GroupBoxSONEnviron.Name = "GroupBoxSONEnviron"
        Me.GroupBoxSONEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxSONEnviron.TabIndex = 30
        Me.GroupBoxSONEnviron.TabStop = False
        Me.GroupBoxSONEnviron.Text = "Environmental Variables"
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
        'ComboBoxSONEnviron
        '
        Me.ComboBoxSONEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxSONEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSONEnviron.ItemHeight = 13
        Me.ComboBoxSONEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxSONEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxSONEnviron.Name = "ComboBoxSONEnviron"
        Me.ComboBoxSONEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxSONEnviron.TabIndex = 31
        '
        'PanelEnviron
        '
        Me.PanelEnviron.Controls.Add(Me.PanelPeriphery)
        Me.PanelEnviron.Controls.Add(Me.Label2)
        Me.PanelEnviron.Controls.Add(Me.LabelSONToeGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelSONSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelSONHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSONSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelSONCYExcess)
        Me.PanelEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSONCYExcess)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSONHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxSONToeGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.PictureBoxSONPBEnviron)
        Me.PanelEnviron.Controls.Add(Me.PictureBoxSONNormalEnviron)
        Me.PanelEnviron.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnviron.Name = "PanelEnviron"
        Me.PanelEnviron.Size = New System.Drawing.Size(336, 176)
        Me.PanelEnviron.TabIndex = 12
        '
        'PanelPeriphery
        '
        Me.PanelPeriphery.Location = New System.Drawing.Point(0, 48)
        Me.PanelPeriphery.Name = "PanelPeriphery"
        Me.PanelPeriphery.Size = New System.Drawing.Size(168, 48)
        Me.PanelPeriphery.TabIndex = 431
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(168, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 430
        Me.Label2.Text = "Last chars. in land pattern name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelSONToeGoal
        '
        Me.LabelSONToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSONToeGoal.Location = New System.Drawing.Point(56, 48)
        Me.LabelSONToeGoal.Name = "LabelSONToeGoal"
        Me.LabelSONToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSONToeGoal.TabIndex = 272
        Me.LabelSONToeGoal.Text = "Toe Goal"
        Me.LabelSONToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSONSideGoal
        '
        Me.LabelSONSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSONSideGoal.Location = New System.Drawing.Point(8, 96)
        Me.LabelSONSideGoal.Name = "LabelSONSideGoal"
        Me.LabelSONSideGoal.Size = New System.Drawing.Size(104, 16)
        Me.LabelSONSideGoal.TabIndex = 274
        Me.LabelSONSideGoal.Text = "Side Goal"
        Me.LabelSONSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSONHeelGoal
        '
        Me.LabelSONHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSONHeelGoal.Location = New System.Drawing.Point(56, 72)
        Me.LabelSONHeelGoal.Name = "LabelSONHeelGoal"
        Me.LabelSONHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelSONHeelGoal.TabIndex = 273
        Me.LabelSONHeelGoal.Text = "Heel Goal"
        Me.LabelSONHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSONSideGoal
        '
        Me.TextBoxSONSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONSideGoal.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxSONSideGoal.Name = "TextBoxSONSideGoal"
        Me.TextBoxSONSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONSideGoal.TabIndex = 36
        Me.TextBoxSONSideGoal.Text = ""
        Me.TextBoxSONSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSONCYExcess
        '
        Me.LabelSONCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSONCYExcess.Location = New System.Drawing.Point(8, 24)
        Me.LabelSONCYExcess.Name = "LabelSONCYExcess"
        Me.LabelSONCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelSONCYExcess.TabIndex = 153
        Me.LabelSONCYExcess.Text = "Courtyard Excess"
        Me.LabelSONCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelNameSuffix
        '
        Me.LabelNameSuffix.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNameSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNameSuffix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelNameSuffix.Location = New System.Drawing.Point(16, 0)
        Me.LabelNameSuffix.Name = "LabelNameSuffix"
        Me.LabelNameSuffix.Size = New System.Drawing.Size(96, 16)
        Me.LabelNameSuffix.TabIndex = 429
        Me.LabelNameSuffix.Text = "Name Suffix"
        Me.LabelNameSuffix.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSONCYExcess
        '
        Me.TextBoxSONCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONCYExcess.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxSONCYExcess.Name = "TextBoxSONCYExcess"
        Me.TextBoxSONCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONCYExcess.TabIndex = 33
        Me.TextBoxSONCYExcess.Text = ""
        Me.TextBoxSONCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSONHeelGoal
        '
        Me.TextBoxSONHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONHeelGoal.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxSONHeelGoal.Name = "TextBoxSONHeelGoal"
        Me.TextBoxSONHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONHeelGoal.TabIndex = 35
        Me.TextBoxSONHeelGoal.Text = ""
        Me.TextBoxSONHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSONToeGoal
        '
        Me.TextBoxSONToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONToeGoal.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxSONToeGoal.Name = "TextBoxSONToeGoal"
        Me.TextBoxSONToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONToeGoal.TabIndex = 34
        Me.TextBoxSONToeGoal.Text = ""
        Me.TextBoxSONToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'PictureBoxSONPBEnviron
        '
        Me.PictureBoxSONPBEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxSONPBEnviron.Image = CType(resources.GetObject("PictureBoxSONPBEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxSONPBEnviron.Location = New System.Drawing.Point(176, 32)
        Me.PictureBoxSONPBEnviron.Name = "PictureBoxSONPBEnviron"
        Me.PictureBoxSONPBEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxSONPBEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxSONPBEnviron.TabIndex = 432
        Me.PictureBoxSONPBEnviron.TabStop = False
        '
        'PictureBoxSONNormalEnviron
        '
        Me.PictureBoxSONNormalEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxSONNormalEnviron.Image = CType(resources.GetObject("PictureBoxSONNormalEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxSONNormalEnviron.Location = New System.Drawing.Point(176, 32)
        Me.PictureBoxSONNormalEnviron.Name = "PictureBoxSONNormalEnviron"
        Me.PictureBoxSONNormalEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxSONNormalEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxSONNormalEnviron.TabIndex = 398
        Me.PictureBoxSONNormalEnviron.TabStop = False
        '
        'GroupBoxSONSettings
        '
        Me.GroupBoxSONSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxSONSettings.Controls.Add(Me.CheckBoxSONSettings)
        Me.GroupBoxSONSettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxSONSettings.Controls.Add(Me.PictureBoxSONOvalSettings)
        Me.GroupBoxSONSettings.Controls.Add(Me.PictureBoxSONRectSettings)
        Me.GroupBoxSONSettings.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxSONSettings.Name = "GroupBoxSONSettings"
        Me.GroupBoxSONSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxSONSettings.TabIndex = 10
        Me.GroupBoxSONSettings.TabStop = False
        Me.GroupBoxSONSettings.Text = "Spacing and Tolerance Settings"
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
        'CheckBoxSONSettings
        '
        Me.CheckBoxSONSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxSONSettings.Name = "CheckBoxSONSettings"
        Me.CheckBoxSONSettings.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxSONSettings.TabIndex = 11
        Me.CheckBoxSONSettings.TabStop = False
        Me.CheckBoxSONSettings.Text = "use my settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelSettings.Controls.Add(Me.TextBoxSONAsyTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxSONMinG)
        Me.PanelSettings.Controls.Add(Me.LabelSONXRnd)
        Me.PanelSettings.Controls.Add(Me.LabelSONAsyTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxSONFabTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxSONXRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxSONMinGx)
        Me.PanelSettings.Controls.Add(Me.LabelSONFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelSONZGRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxSONZGRnd)
        Me.PanelSettings.Controls.Add(Me.LabelSOMinGX)
        Me.PanelSettings.Controls.Add(Me.LabelSOMinG)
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
        'TextBoxSONAsyTol
        '
        Me.TextBoxSONAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONAsyTol.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxSONAsyTol.Name = "TextBoxSONAsyTol"
        Me.TextBoxSONAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONAsyTol.TabIndex = 14
        Me.TextBoxSONAsyTol.Text = ""
        Me.TextBoxSONAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSONMinG
        '
        Me.TextBoxSONMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONMinG.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxSONMinG.Name = "TextBoxSONMinG"
        Me.TextBoxSONMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONMinG.TabIndex = 17
        Me.TextBoxSONMinG.Text = ""
        Me.TextBoxSONMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSONXRnd
        '
        Me.LabelSONXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSONXRnd.Location = New System.Drawing.Point(32, 72)
        Me.LabelSONXRnd.Name = "LabelSONXRnd"
        Me.LabelSONXRnd.Size = New System.Drawing.Size(80, 16)
        Me.LabelSONXRnd.TabIndex = 288
        Me.LabelSONXRnd.Text = "X/Y Roundoff"
        Me.LabelSONXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelSONAsyTol
        '
        Me.LabelSONAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSONAsyTol.Location = New System.Drawing.Point(8, 24)
        Me.LabelSONAsyTol.Name = "LabelSONAsyTol"
        Me.LabelSONAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelSONAsyTol.TabIndex = 152
        Me.LabelSONAsyTol.Text = "Placement Tol. (±)"
        Me.LabelSONAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxSONFabTol
        '
        Me.TextBoxSONFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONFabTol.Location = New System.Drawing.Point(120, 0)
        Me.TextBoxSONFabTol.Name = "TextBoxSONFabTol"
        Me.TextBoxSONFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONFabTol.TabIndex = 13
        Me.TextBoxSONFabTol.Text = ""
        Me.TextBoxSONFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSONXRnd
        '
        Me.TextBoxSONXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONXRnd.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxSONXRnd.Name = "TextBoxSONXRnd"
        Me.TextBoxSONXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONXRnd.TabIndex = 16
        Me.TextBoxSONXRnd.Text = ""
        Me.TextBoxSONXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSONMinGx
        '
        Me.TextBoxSONMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONMinGx.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxSONMinGx.Name = "TextBoxSONMinGx"
        Me.TextBoxSONMinGx.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONMinGx.TabIndex = 18
        Me.TextBoxSONMinGx.Text = ""
        Me.TextBoxSONMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSONFabTol
        '
        Me.LabelSONFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelSONFabTol.Location = New System.Drawing.Point(8, 0)
        Me.LabelSONFabTol.Name = "LabelSONFabTol"
        Me.LabelSONFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelSONFabTol.TabIndex = 151
        Me.LabelSONFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelSONFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSONZGRnd
        '
        Me.LabelSONZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSONZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSONZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSONZGRnd.Location = New System.Drawing.Point(24, 48)
        Me.LabelSONZGRnd.Name = "LabelSONZGRnd"
        Me.LabelSONZGRnd.Size = New System.Drawing.Size(88, 16)
        Me.LabelSONZGRnd.TabIndex = 290
        Me.LabelSONZGRnd.Text = "C Roundoff"
        Me.LabelSONZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSONZGRnd
        '
        Me.TextBoxSONZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSONZGRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxSONZGRnd.Name = "TextBoxSONZGRnd"
        Me.TextBoxSONZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSONZGRnd.TabIndex = 15
        Me.TextBoxSONZGRnd.Text = ""
        Me.TextBoxSONZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelSOMinGX
        '
        Me.LabelSOMinGX.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSOMinGX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSOMinGX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelSOMinGX.Location = New System.Drawing.Point(8, 120)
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
        Me.LabelSOMinG.Location = New System.Drawing.Point(8, 96)
        Me.LabelSOMinG.Name = "LabelSOMinG"
        Me.LabelSOMinG.Size = New System.Drawing.Size(104, 16)
        Me.LabelSOMinG.TabIndex = 399
        Me.LabelSOMinG.Text = "Min. Allowable G"
        Me.LabelSOMinG.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PictureBoxSONOvalSettings
        '
        Me.PictureBoxSONOvalSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxSONOvalSettings.Image = CType(resources.GetObject("PictureBoxSONOvalSettings.Image"), System.Drawing.Image)
        Me.PictureBoxSONOvalSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxSONOvalSettings.Name = "PictureBoxSONOvalSettings"
        Me.PictureBoxSONOvalSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxSONOvalSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxSONOvalSettings.TabIndex = 397
        Me.PictureBoxSONOvalSettings.TabStop = False
        '
        'PictureBoxSONRectSettings
        '
        Me.PictureBoxSONRectSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxSONRectSettings.Image = CType(resources.GetObject("PictureBoxSONRectSettings.Image"), System.Drawing.Image)
        Me.PictureBoxSONRectSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxSONRectSettings.Name = "PictureBoxSONRectSettings"
        Me.PictureBoxSONRectSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxSONRectSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxSONRectSettings.TabIndex = 522
        Me.PictureBoxSONRectSettings.TabStop = False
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
        Me.ToolBar1.TabIndex = 427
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
        'ComboBoxSONType
        '
        Me.ComboBoxSONType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSONType.Items.AddRange(New Object() {"Normal Leads", "Pullback Leads"})
        Me.ComboBoxSONType.Location = New System.Drawing.Point(136, 56)
        Me.ComboBoxSONType.Name = "ComboBoxSONType"
        Me.ComboBoxSONType.Size = New System.Drawing.Size(280, 21)
        Me.ComboBoxSONType.TabIndex = 2
        '
        'LabelQFNType
        '
        Me.LabelQFNType.Location = New System.Drawing.Point(56, 56)
        Me.LabelQFNType.Name = "LabelQFNType"
        Me.LabelQFNType.Size = New System.Drawing.Size(72, 16)
        Me.LabelQFNType.TabIndex = 644
        Me.LabelQFNType.Text = "Settings for:"
        Me.LabelQFNType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'SONPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 357)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.ComboBoxSONType)
        Me.Controls.Add(Me.LabelQFNType)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxSONSettings)
        Me.Controls.Add(Me.GroupBoxSONEnviron)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 384)
        Me.Name = "SONPref"
        Me.ShowInTaskbar = False
        Me.Text = "SON Preferences"
        Me.GroupBoxSONEnviron.ResumeLayout(False)
        Me.PanelEnviron.ResumeLayout(False)
        Me.GroupBoxSONSettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
