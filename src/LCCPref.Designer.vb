Option Explicit On 

Partial Class LCCPref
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

    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents PanelEnviron As System.Windows.Forms.Panel
    Friend WithEvents TextBoxLCCFabTol As System.Windows.Forms.TextBox
    Friend WithEvents PanelLLCSettings As System.Windows.Forms.Panel
    Friend WithEvents LabelPLCMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelPLCMinGy As System.Windows.Forms.Label
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents LabelLCCXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxLCCEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxLCCXRnd As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxLCCEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents LabelLCCSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelLCCHeelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelLCCFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxLCCSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLCCHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents TextBoxLCCToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents LabelLCCAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxLCCAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLCCZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelLCCZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxLCCMinGx As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxLCCSettings As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBoxLCCSettings As System.Windows.Forms.PictureBox
    Friend WithEvents LabelLCCToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxLCCCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLCCMinGy As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxLCCSettings As System.Windows.Forms.GroupBox
    Friend WithEvents LabelLCCCYExcess As System.Windows.Forms.Label
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LCCPref))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.ComboBoxLCCEnviron = New System.Windows.Forms.ComboBox
        Me.PanelEnviron = New System.Windows.Forms.Panel
        Me.TextBoxLCCCYExcess = New System.Windows.Forms.TextBox
        Me.LabelLCCCYExcess = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.LabelLCCSideGoal = New System.Windows.Forms.Label
        Me.LabelLCCHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxLCCSideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxLCCHeelGoal = New System.Windows.Forms.TextBox
        Me.TextBoxLCCToeGoal = New System.Windows.Forms.TextBox
        Me.LabelLCCToeGoal = New System.Windows.Forms.Label
        Me.PictureBoxLCCEnviron = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBoxLCCSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBoxLCCSettings = New System.Windows.Forms.PictureBox
        Me.CheckBoxLCCSettings = New System.Windows.Forms.CheckBox
        Me.PanelLLCSettings = New System.Windows.Forms.Panel
        Me.LabelPadShape = New System.Windows.Forms.Label
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton
        Me.LabelLCCAsyTol = New System.Windows.Forms.Label
        Me.TextBoxLCCFabTol = New System.Windows.Forms.TextBox
        Me.LabelPLCMinGy = New System.Windows.Forms.Label
        Me.LabelPLCMinGx = New System.Windows.Forms.Label
        Me.TextBoxLCCMinGx = New System.Windows.Forms.TextBox
        Me.TextBoxLCCMinGy = New System.Windows.Forms.TextBox
        Me.LabelLCCFabTol = New System.Windows.Forms.Label
        Me.LabelLCCZGRnd = New System.Windows.Forms.Label
        Me.TextBoxLCCZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxLCCAsyTol = New System.Windows.Forms.TextBox
        Me.TextBoxLCCXRnd = New System.Windows.Forms.TextBox
        Me.LabelLCCXRnd = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBox3.SuspendLayout()
        Me.PanelEnviron.SuspendLayout()
        Me.GroupBoxLCCSettings.SuspendLayout()
        Me.PanelLLCSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LabelEnvironment)
        Me.GroupBox3.Controls.Add(Me.ComboBoxLCCEnviron)
        Me.GroupBox3.Controls.Add(Me.PanelEnviron)
        Me.GroupBox3.Location = New System.Drawing.Point(368, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(352, 232)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Environmental Variables"
        '
        'LabelEnvironment
        '
        Me.LabelEnvironment.Location = New System.Drawing.Point(48, 24)
        Me.LabelEnvironment.Name = "LabelEnvironment"
        Me.LabelEnvironment.Size = New System.Drawing.Size(128, 16)
        Me.LabelEnvironment.TabIndex = 428
        Me.LabelEnvironment.Text = "Environment (is global)"
        Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ComboBoxLCCEnviron
        '
        Me.ComboBoxLCCEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxLCCEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLCCEnviron.ItemHeight = 13
        Me.ComboBoxLCCEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxLCCEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxLCCEnviron.Name = "ComboBoxLCCEnviron"
        Me.ComboBoxLCCEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxLCCEnviron.TabIndex = 31
        '
        'PanelEnviron
        '
        Me.PanelEnviron.Controls.Add(Me.TextBoxLCCCYExcess)
        Me.PanelEnviron.Controls.Add(Me.LabelLCCCYExcess)
        Me.PanelEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.LabelLCCSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelLCCHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxLCCSideGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxLCCHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxLCCToeGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelLCCToeGoal)
        Me.PanelEnviron.Controls.Add(Me.PictureBoxLCCEnviron)
        Me.PanelEnviron.Controls.Add(Me.Label2)
        Me.PanelEnviron.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnviron.Name = "PanelEnviron"
        Me.PanelEnviron.Size = New System.Drawing.Size(336, 176)
        Me.PanelEnviron.TabIndex = 32
        '
        'TextBoxLCCCYExcess
        '
        Me.TextBoxLCCCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCCYExcess.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxLCCCYExcess.Name = "TextBoxLCCCYExcess"
        Me.TextBoxLCCCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCCYExcess.TabIndex = 33
        Me.TextBoxLCCCYExcess.Text = ""
        Me.TextBoxLCCCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelLCCCYExcess
        '
        Me.LabelLCCCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelLCCCYExcess.Location = New System.Drawing.Point(8, 24)
        Me.LabelLCCCYExcess.Name = "LabelLCCCYExcess"
        Me.LabelLCCCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelLCCCYExcess.TabIndex = 153
        Me.LabelLCCCYExcess.Text = "Courtyard Excess"
        Me.LabelLCCCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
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
        'LabelLCCSideGoal
        '
        Me.LabelLCCSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelLCCSideGoal.Location = New System.Drawing.Point(56, 96)
        Me.LabelLCCSideGoal.Name = "LabelLCCSideGoal"
        Me.LabelLCCSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelLCCSideGoal.TabIndex = 274
        Me.LabelLCCSideGoal.Text = "Side Goal"
        Me.LabelLCCSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelLCCHeelGoal
        '
        Me.LabelLCCHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelLCCHeelGoal.Location = New System.Drawing.Point(56, 72)
        Me.LabelLCCHeelGoal.Name = "LabelLCCHeelGoal"
        Me.LabelLCCHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelLCCHeelGoal.TabIndex = 273
        Me.LabelLCCHeelGoal.Text = "Heel Goal"
        Me.LabelLCCHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxLCCSideGoal
        '
        Me.TextBoxLCCSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCSideGoal.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxLCCSideGoal.Name = "TextBoxLCCSideGoal"
        Me.TextBoxLCCSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCSideGoal.TabIndex = 36
        Me.TextBoxLCCSideGoal.Text = ""
        Me.TextBoxLCCSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLCCHeelGoal
        '
        Me.TextBoxLCCHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCHeelGoal.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxLCCHeelGoal.Name = "TextBoxLCCHeelGoal"
        Me.TextBoxLCCHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCHeelGoal.TabIndex = 35
        Me.TextBoxLCCHeelGoal.Text = ""
        Me.TextBoxLCCHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLCCToeGoal
        '
        Me.TextBoxLCCToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCToeGoal.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxLCCToeGoal.Name = "TextBoxLCCToeGoal"
        Me.TextBoxLCCToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCToeGoal.TabIndex = 34
        Me.TextBoxLCCToeGoal.Text = ""
        Me.TextBoxLCCToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelLCCToeGoal
        '
        Me.LabelLCCToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelLCCToeGoal.Location = New System.Drawing.Point(56, 48)
        Me.LabelLCCToeGoal.Name = "LabelLCCToeGoal"
        Me.LabelLCCToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelLCCToeGoal.TabIndex = 272
        Me.LabelLCCToeGoal.Text = "Toe Goal"
        Me.LabelLCCToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PictureBoxLCCEnviron
        '
        Me.PictureBoxLCCEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxLCCEnviron.Image = CType(resources.GetObject("PictureBoxLCCEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxLCCEnviron.Location = New System.Drawing.Point(176, 32)
        Me.PictureBoxLCCEnviron.Name = "PictureBoxLCCEnviron"
        Me.PictureBoxLCCEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxLCCEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxLCCEnviron.TabIndex = 398
        Me.PictureBoxLCCEnviron.TabStop = False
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
        'GroupBoxLCCSettings
        '
        Me.GroupBoxLCCSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxLCCSettings.Controls.Add(Me.PictureBoxLCCSettings)
        Me.GroupBoxLCCSettings.Controls.Add(Me.CheckBoxLCCSettings)
        Me.GroupBoxLCCSettings.Controls.Add(Me.PanelLLCSettings)
        Me.GroupBoxLCCSettings.Location = New System.Drawing.Point(8, 56)
        Me.GroupBoxLCCSettings.Name = "GroupBoxLCCSettings"
        Me.GroupBoxLCCSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxLCCSettings.TabIndex = 10
        Me.GroupBoxLCCSettings.TabStop = False
        Me.GroupBoxLCCSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxLCCSettings
        '
        Me.PictureBoxLCCSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxLCCSettings.Image = CType(resources.GetObject("PictureBoxLCCSettings.Image"), System.Drawing.Image)
        Me.PictureBoxLCCSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxLCCSettings.Name = "PictureBoxLCCSettings"
        Me.PictureBoxLCCSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxLCCSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxLCCSettings.TabIndex = 397
        Me.PictureBoxLCCSettings.TabStop = False
        '
        'CheckBoxLCCSettings
        '
        Me.CheckBoxLCCSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxLCCSettings.Name = "CheckBoxLCCSettings"
        Me.CheckBoxLCCSettings.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxLCCSettings.TabIndex = 11
        Me.CheckBoxLCCSettings.TabStop = False
        Me.CheckBoxLCCSettings.Text = "use my settings"
        '
        'PanelLLCSettings
        '
        Me.PanelLLCSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelLLCSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelLLCSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelLLCSettings.Controls.Add(Me.LabelLCCAsyTol)
        Me.PanelLLCSettings.Controls.Add(Me.TextBoxLCCFabTol)
        Me.PanelLLCSettings.Controls.Add(Me.LabelPLCMinGy)
        Me.PanelLLCSettings.Controls.Add(Me.LabelPLCMinGx)
        Me.PanelLLCSettings.Controls.Add(Me.TextBoxLCCMinGx)
        Me.PanelLLCSettings.Controls.Add(Me.TextBoxLCCMinGy)
        Me.PanelLLCSettings.Controls.Add(Me.LabelLCCFabTol)
        Me.PanelLLCSettings.Controls.Add(Me.LabelLCCZGRnd)
        Me.PanelLLCSettings.Controls.Add(Me.TextBoxLCCZGRnd)
        Me.PanelLLCSettings.Controls.Add(Me.TextBoxLCCAsyTol)
        Me.PanelLLCSettings.Controls.Add(Me.TextBoxLCCXRnd)
        Me.PanelLLCSettings.Controls.Add(Me.LabelLCCXRnd)
        Me.PanelLLCSettings.Location = New System.Drawing.Point(8, 24)
        Me.PanelLLCSettings.Name = "PanelLLCSettings"
        Me.PanelLLCSettings.Size = New System.Drawing.Size(168, 200)
        Me.PanelLLCSettings.TabIndex = 13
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
        'LabelLCCAsyTol
        '
        Me.LabelLCCAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelLCCAsyTol.Location = New System.Drawing.Point(8, 24)
        Me.LabelLCCAsyTol.Name = "LabelLCCAsyTol"
        Me.LabelLCCAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelLCCAsyTol.TabIndex = 152
        Me.LabelLCCAsyTol.Text = "Placement Tol. (±)"
        Me.LabelLCCAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxLCCFabTol
        '
        Me.TextBoxLCCFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCFabTol.Location = New System.Drawing.Point(120, 0)
        Me.TextBoxLCCFabTol.Name = "TextBoxLCCFabTol"
        Me.TextBoxLCCFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCFabTol.TabIndex = 13
        Me.TextBoxLCCFabTol.Text = ""
        Me.TextBoxLCCFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'TextBoxLCCMinGx
        '
        Me.TextBoxLCCMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCMinGx.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxLCCMinGx.Name = "TextBoxLCCMinGx"
        Me.TextBoxLCCMinGx.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCMinGx.TabIndex = 17
        Me.TextBoxLCCMinGx.Text = ""
        Me.TextBoxLCCMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLCCMinGy
        '
        Me.TextBoxLCCMinGy.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCMinGy.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxLCCMinGy.Name = "TextBoxLCCMinGy"
        Me.TextBoxLCCMinGy.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCMinGy.TabIndex = 18
        Me.TextBoxLCCMinGy.Text = ""
        Me.TextBoxLCCMinGy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelLCCFabTol
        '
        Me.LabelLCCFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelLCCFabTol.Location = New System.Drawing.Point(8, 0)
        Me.LabelLCCFabTol.Name = "LabelLCCFabTol"
        Me.LabelLCCFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelLCCFabTol.TabIndex = 151
        Me.LabelLCCFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelLCCFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelLCCZGRnd
        '
        Me.LabelLCCZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelLCCZGRnd.Location = New System.Drawing.Point(24, 48)
        Me.LabelLCCZGRnd.Name = "LabelLCCZGRnd"
        Me.LabelLCCZGRnd.Size = New System.Drawing.Size(88, 16)
        Me.LabelLCCZGRnd.TabIndex = 290
        Me.LabelLCCZGRnd.Text = "C Roundoff"
        Me.LabelLCCZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxLCCZGRnd
        '
        Me.TextBoxLCCZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCZGRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxLCCZGRnd.Name = "TextBoxLCCZGRnd"
        Me.TextBoxLCCZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCZGRnd.TabIndex = 15
        Me.TextBoxLCCZGRnd.Text = ""
        Me.TextBoxLCCZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLCCAsyTol
        '
        Me.TextBoxLCCAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCAsyTol.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxLCCAsyTol.Name = "TextBoxLCCAsyTol"
        Me.TextBoxLCCAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCAsyTol.TabIndex = 14
        Me.TextBoxLCCAsyTol.Text = ""
        Me.TextBoxLCCAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLCCXRnd
        '
        Me.TextBoxLCCXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxLCCXRnd.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxLCCXRnd.Name = "TextBoxLCCXRnd"
        Me.TextBoxLCCXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxLCCXRnd.TabIndex = 16
        Me.TextBoxLCCXRnd.Text = ""
        Me.TextBoxLCCXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelLCCXRnd
        '
        Me.LabelLCCXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLCCXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLCCXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelLCCXRnd.Location = New System.Drawing.Point(32, 72)
        Me.LabelLCCXRnd.Name = "LabelLCCXRnd"
        Me.LabelLCCXRnd.Size = New System.Drawing.Size(80, 16)
        Me.LabelLCCXRnd.TabIndex = 288
        Me.LabelLCCXRnd.Text = "X/Y Roundoff"
        Me.LabelLCCXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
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
        Me.ToolBar1.TabIndex = 426
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.ImageIndex = 0
        Me.ToolBarButtonClose.ToolTipText = "Close"
        '
        'ToolBarButtonSave
        '
        Me.ToolBarButtonSave.ImageIndex = 1
        '
        'LabelUserProfile
        '
        Me.LabelUserProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 296)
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
        'LCCPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 325)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBoxLCCSettings)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 352)
        Me.Name = "LCCPref"
        Me.ShowInTaskbar = False
        Me.Text = "LCC Preferences"
        Me.GroupBox3.ResumeLayout(False)
        Me.PanelEnviron.ResumeLayout(False)
        Me.GroupBoxLCCSettings.ResumeLayout(False)
        Me.PanelLLCSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
