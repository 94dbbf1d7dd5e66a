Partial Class PLCPref
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    '------------------------------------------------------------------------
    'Form Overrides dispose to clean up the component list.
    '------------------------------------------------------------------------
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '------------------------------------------------------------------------
    'Required by the Windows Form Designer
    '------------------------------------------------------------------------
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBoxPLCEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxPLCEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelPLCSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelPLCToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxPLCSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPLCToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPLCAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPLCZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPLCHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelPLCHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxPLCCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelPLCCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxPLCXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelPLCZGRnd As System.Windows.Forms.Label
    Friend WithEvents LabelPLCXRnd As System.Windows.Forms.Label
    Friend WithEvents GroupBoxPLCSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPLCMinGy As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxPLCMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelPLCMinGy As System.Windows.Forms.Label
    Friend WithEvents LabelPLCMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents CheckBoxPLCSettings As System.Windows.Forms.CheckBox
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PanelPLCEnviron As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelPLCFabTol As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelPLCAsyTol As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxPLCFabTol As System.Windows.Forms.TextBox
    Friend WithEvents PanelPLCSettings As System.Windows.Forms.Panel
    '------------------------------------------------------------------------
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    '------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PLCPref))
        Me.GroupBoxPLCSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.CheckBoxPLCSettings = New System.Windows.Forms.CheckBox
        Me.PanelPLCSettings = New System.Windows.Forms.Panel
        Me.TextBoxPLCMinGy = New System.Windows.Forms.TextBox
        Me.LabelPLCMinGy = New System.Windows.Forms.Label
        Me.TextBoxPLCAsyTol = New System.Windows.Forms.TextBox
        Me.TextBoxPLCZGRnd = New System.Windows.Forms.TextBox
        Me.LabelPLCZGRnd = New System.Windows.Forms.Label
        Me.LabelPadShape = New System.Windows.Forms.Label
        Me.TextBoxPLCFabTol = New System.Windows.Forms.TextBox
        Me.TextBoxPLCMinGx = New System.Windows.Forms.TextBox
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton
        Me.LabelPLCAsyTol = New System.Windows.Forms.Label
        Me.LabelPLCMinGx = New System.Windows.Forms.Label
        Me.LabelPLCFabTol = New System.Windows.Forms.Label
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton
        Me.GroupBoxPLCEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.ComboBoxPLCEnviron = New System.Windows.Forms.ComboBox
        Me.PanelPLCEnviron = New System.Windows.Forms.Panel
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxPLCToeGoal = New System.Windows.Forms.TextBox
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxPLCHeelGoal = New System.Windows.Forms.TextBox
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.TextBoxPLCXRnd = New System.Windows.Forms.TextBox
        Me.LabelPLCHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxPLCCYExcess = New System.Windows.Forms.TextBox
        Me.LabelPLCCYExcess = New System.Windows.Forms.Label
        Me.LabelPLCSideGoal = New System.Windows.Forms.Label
        Me.LabelPLCXRnd = New System.Windows.Forms.Label
        Me.LabelPLCToeGoal = New System.Windows.Forms.Label
        Me.TextBoxPLCSideGoal = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxPLCSettings.SuspendLayout()
        Me.PanelPLCSettings.SuspendLayout()
        Me.GroupBoxPLCEnviron.SuspendLayout()
        Me.PanelPLCEnviron.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxPLCSettings
        '
        Me.GroupBoxPLCSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxPLCSettings.Controls.Add(Me.PictureBox9)
        Me.GroupBoxPLCSettings.Controls.Add(Me.CheckBoxPLCSettings)
        Me.GroupBoxPLCSettings.Controls.Add(Me.PanelPLCSettings)
        Me.GroupBoxPLCSettings.Location = New System.Drawing.Point(8, 56)
        Me.GroupBoxPLCSettings.Name = "GroupBoxPLCSettings"
        Me.GroupBoxPLCSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxPLCSettings.TabIndex = 10
        Me.GroupBoxPLCSettings.TabStop = False
        Me.GroupBoxPLCSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Black
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(184, 80)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(160, 144)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox9.TabIndex = 397
        Me.PictureBox9.TabStop = False
        '
        'CheckBoxPLCSettings
        '
        Me.CheckBoxPLCSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxPLCSettings.Name = "CheckBoxPLCSettings"
        Me.CheckBoxPLCSettings.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxPLCSettings.TabIndex = 11
        Me.CheckBoxPLCSettings.TabStop = False
        Me.CheckBoxPLCSettings.Text = "use my settings"
        '
        'PanelPLCSettings
        '
        Me.PanelPLCSettings.Controls.Add(Me.TextBoxPLCMinGy)
        Me.PanelPLCSettings.Controls.Add(Me.LabelPLCMinGy)
        Me.PanelPLCSettings.Controls.Add(Me.TextBoxPLCAsyTol)
        Me.PanelPLCSettings.Controls.Add(Me.TextBoxPLCZGRnd)
        Me.PanelPLCSettings.Controls.Add(Me.LabelPLCZGRnd)
        Me.PanelPLCSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelPLCSettings.Controls.Add(Me.TextBoxPLCFabTol)
        Me.PanelPLCSettings.Controls.Add(Me.TextBoxPLCMinGx)
        Me.PanelPLCSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelPLCSettings.Controls.Add(Me.LabelPLCAsyTol)
        Me.PanelPLCSettings.Controls.Add(Me.LabelPLCMinGx)
        Me.PanelPLCSettings.Controls.Add(Me.LabelPLCFabTol)
        Me.PanelPLCSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelPLCSettings.Location = New System.Drawing.Point(8, 24)
        Me.PanelPLCSettings.Name = "PanelPLCSettings"
        Me.PanelPLCSettings.Size = New System.Drawing.Size(168, 200)
        Me.PanelPLCSettings.TabIndex = 13
        '
        'TextBoxPLCMinGy
        '
        Me.TextBoxPLCMinGy.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCMinGy.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxPLCMinGy.Name = "TextBoxPLCMinGy"
        Me.TextBoxPLCMinGy.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCMinGy.TabIndex = 17
        Me.TextBoxPLCMinGy.Text = ""
        Me.TextBoxPLCMinGy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCMinGy
        '
        Me.LabelPLCMinGy.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinGy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinGy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinGy.Location = New System.Drawing.Point(0, 96)
        Me.LabelPLCMinGy.Name = "LabelPLCMinGy"
        Me.LabelPLCMinGy.Size = New System.Drawing.Size(112, 16)
        Me.LabelPLCMinGy.TabIndex = 402
        Me.LabelPLCMinGy.Text = "Min. Allowable GY"
        Me.LabelPLCMinGy.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxPLCAsyTol
        '
        Me.TextBoxPLCAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCAsyTol.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxPLCAsyTol.Name = "TextBoxPLCAsyTol"
        Me.TextBoxPLCAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCAsyTol.TabIndex = 14
        Me.TextBoxPLCAsyTol.Text = ""
        Me.TextBoxPLCAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxPLCZGRnd
        '
        Me.TextBoxPLCZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCZGRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxPLCZGRnd.Name = "TextBoxPLCZGRnd"
        Me.TextBoxPLCZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCZGRnd.TabIndex = 15
        Me.TextBoxPLCZGRnd.Text = ""
        Me.TextBoxPLCZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCZGRnd
        '
        Me.LabelPLCZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCZGRnd.Location = New System.Drawing.Point(24, 48)
        Me.LabelPLCZGRnd.Name = "LabelPLCZGRnd"
        Me.LabelPLCZGRnd.Size = New System.Drawing.Size(88, 16)
        Me.LabelPLCZGRnd.TabIndex = 290
        Me.LabelPLCZGRnd.Text = "Z/G Roundoff"
        Me.LabelPLCZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelPadShape
        '
        Me.LabelPadShape.Location = New System.Drawing.Point(40, 128)
        Me.LabelPadShape.Name = "LabelPadShape"
        Me.LabelPadShape.Size = New System.Drawing.Size(64, 16)
        Me.LabelPadShape.TabIndex = 521
        Me.LabelPadShape.Text = "Pad Shape"
        Me.LabelPadShape.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBoxPLCFabTol
        '
        Me.TextBoxPLCFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCFabTol.Location = New System.Drawing.Point(120, 0)
        Me.TextBoxPLCFabTol.Name = "TextBoxPLCFabTol"
        Me.TextBoxPLCFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCFabTol.TabIndex = 13
        Me.TextBoxPLCFabTol.Text = ""
        Me.TextBoxPLCFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxPLCMinGx
        '
        Me.TextBoxPLCMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCMinGx.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxPLCMinGx.Name = "TextBoxPLCMinGx"
        Me.TextBoxPLCMinGx.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCMinGx.TabIndex = 16
        Me.TextBoxPLCMinGx.Text = ""
        Me.TextBoxPLCMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'LabelPLCAsyTol
        '
        Me.LabelPLCAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCAsyTol.Location = New System.Drawing.Point(8, 24)
        Me.LabelPLCAsyTol.Name = "LabelPLCAsyTol"
        Me.LabelPLCAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCAsyTol.TabIndex = 152
        Me.LabelPLCAsyTol.Text = "Placement Tol. (±)"
        Me.LabelPLCAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPLCMinGx
        '
        Me.LabelPLCMinGx.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinGx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinGx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinGx.Location = New System.Drawing.Point(0, 72)
        Me.LabelPLCMinGx.Name = "LabelPLCMinGx"
        Me.LabelPLCMinGx.Size = New System.Drawing.Size(112, 16)
        Me.LabelPLCMinGx.TabIndex = 398
        Me.LabelPLCMinGx.Text = "Min. Allowable GX"
        Me.LabelPLCMinGx.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelPLCFabTol
        '
        Me.LabelPLCFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelPLCFabTol.Location = New System.Drawing.Point(8, 0)
        Me.LabelPLCFabTol.Name = "LabelPLCFabTol"
        Me.LabelPLCFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCFabTol.TabIndex = 151
        Me.LabelPLCFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelPLCFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RadioButtonOval
        '
        Me.RadioButtonOval.Location = New System.Drawing.Point(120, 120)
        Me.RadioButtonOval.Name = "RadioButtonOval"
        Me.RadioButtonOval.Size = New System.Drawing.Size(48, 16)
        Me.RadioButtonOval.TabIndex = 18
        Me.RadioButtonOval.Text = "Oval"
        '
        'GroupBoxPLCEnviron
        '
        Me.GroupBoxPLCEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxPLCEnviron.Controls.Add(Me.ComboBoxPLCEnviron)
        Me.GroupBoxPLCEnviron.Controls.Add(Me.PanelPLCEnviron)
        Me.GroupBoxPLCEnviron.Location = New System.Drawing.Point(368, 56)
        Me.GroupBoxPLCEnviron.Name = "GroupBoxPLCEnviron"
        Me.GroupBoxPLCEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxPLCEnviron.TabIndex = 30
        Me.GroupBoxPLCEnviron.TabStop = False
        Me.GroupBoxPLCEnviron.Text = "Environmental Variables"
        '
        'LabelEnvironment
        '
        Me.LabelEnvironment.Location = New System.Drawing.Point(56, 24)
        Me.LabelEnvironment.Name = "LabelEnvironment"
        Me.LabelEnvironment.Size = New System.Drawing.Size(120, 16)
        Me.LabelEnvironment.TabIndex = 431
        Me.LabelEnvironment.Text = "Environment (is global)"
        Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ComboBoxPLCEnviron
        '
        Me.ComboBoxPLCEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxPLCEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPLCEnviron.ItemHeight = 13
        Me.ComboBoxPLCEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxPLCEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxPLCEnviron.Name = "ComboBoxPLCEnviron"
        Me.ComboBoxPLCEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxPLCEnviron.TabIndex = 31
        '
        'PanelPLCEnviron
        '
        Me.PanelPLCEnviron.Controls.Add(Me.PictureBox8)
        Me.PanelPLCEnviron.Controls.Add(Me.Label2)
        Me.PanelPLCEnviron.Controls.Add(Me.TextBoxPLCToeGoal)
        Me.PanelPLCEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.PanelPLCEnviron.Controls.Add(Me.TextBoxPLCHeelGoal)
        Me.PanelPLCEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.PanelPLCEnviron.Controls.Add(Me.TextBoxPLCXRnd)
        Me.PanelPLCEnviron.Controls.Add(Me.LabelPLCHeelGoal)
        Me.PanelPLCEnviron.Controls.Add(Me.TextBoxPLCCYExcess)
        Me.PanelPLCEnviron.Controls.Add(Me.LabelPLCCYExcess)
        Me.PanelPLCEnviron.Controls.Add(Me.LabelPLCSideGoal)
        Me.PanelPLCEnviron.Controls.Add(Me.LabelPLCXRnd)
        Me.PanelPLCEnviron.Controls.Add(Me.LabelPLCToeGoal)
        Me.PanelPLCEnviron.Controls.Add(Me.TextBoxPLCSideGoal)
        Me.PanelPLCEnviron.Location = New System.Drawing.Point(8, 48)
        Me.PanelPLCEnviron.Name = "PanelPLCEnviron"
        Me.PanelPLCEnviron.Size = New System.Drawing.Size(336, 176)
        Me.PanelPLCEnviron.TabIndex = 32
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Black
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(176, 32)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(160, 144)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox8.TabIndex = 398
        Me.PictureBox8.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(176, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 406
        Me.Label2.Text = "Last chars. in land pattern name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxPLCToeGoal
        '
        Me.TextBoxPLCToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCToeGoal.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxPLCToeGoal.Name = "TextBoxPLCToeGoal"
        Me.TextBoxPLCToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCToeGoal.TabIndex = 36
        Me.TextBoxPLCToeGoal.Text = ""
        Me.TextBoxPLCToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'TextBoxPLCHeelGoal
        '
        Me.TextBoxPLCHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCHeelGoal.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxPLCHeelGoal.Name = "TextBoxPLCHeelGoal"
        Me.TextBoxPLCHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCHeelGoal.TabIndex = 35
        Me.TextBoxPLCHeelGoal.Text = ""
        Me.TextBoxPLCHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'TextBoxPLCXRnd
        '
        Me.TextBoxPLCXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCXRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxPLCXRnd.Name = "TextBoxPLCXRnd"
        Me.TextBoxPLCXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCXRnd.TabIndex = 34
        Me.TextBoxPLCXRnd.Text = ""
        Me.TextBoxPLCXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCHeelGoal
        '
        Me.LabelPLCHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCHeelGoal.Location = New System.Drawing.Point(56, 72)
        Me.LabelPLCHeelGoal.Name = "LabelPLCHeelGoal"
        Me.LabelPLCHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelPLCHeelGoal.TabIndex = 272
        Me.LabelPLCHeelGoal.Text = "Heel Goal"
        Me.LabelPLCHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxPLCCYExcess
        '
        Me.TextBoxPLCCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCCYExcess.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxPLCCYExcess.Name = "TextBoxPLCCYExcess"
        Me.TextBoxPLCCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCCYExcess.TabIndex = 33
        Me.TextBoxPLCCYExcess.Text = ""
        Me.TextBoxPLCCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCCYExcess
        '
        Me.LabelPLCCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCCYExcess.Location = New System.Drawing.Point(8, 24)
        Me.LabelPLCCYExcess.Name = "LabelPLCCYExcess"
        Me.LabelPLCCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCCYExcess.TabIndex = 153
        Me.LabelPLCCYExcess.Text = "Courtyard Excess"
        Me.LabelPLCCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelPLCSideGoal
        '
        Me.LabelPLCSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCSideGoal.Location = New System.Drawing.Point(56, 120)
        Me.LabelPLCSideGoal.Name = "LabelPLCSideGoal"
        Me.LabelPLCSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelPLCSideGoal.TabIndex = 274
        Me.LabelPLCSideGoal.Text = "Side Goal"
        Me.LabelPLCSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelPLCXRnd
        '
        Me.LabelPLCXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCXRnd.Location = New System.Drawing.Point(48, 48)
        Me.LabelPLCXRnd.Name = "LabelPLCXRnd"
        Me.LabelPLCXRnd.Size = New System.Drawing.Size(64, 16)
        Me.LabelPLCXRnd.TabIndex = 288
        Me.LabelPLCXRnd.Text = "X Roundoff"
        Me.LabelPLCXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelPLCToeGoal
        '
        Me.LabelPLCToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCToeGoal.Location = New System.Drawing.Point(56, 96)
        Me.LabelPLCToeGoal.Name = "LabelPLCToeGoal"
        Me.LabelPLCToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelPLCToeGoal.TabIndex = 273
        Me.LabelPLCToeGoal.Text = "Toe Goal"
        Me.LabelPLCToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxPLCSideGoal
        '
        Me.TextBoxPLCSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxPLCSideGoal.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxPLCSideGoal.Name = "TextBoxPLCSideGoal"
        Me.TextBoxPLCSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPLCSideGoal.TabIndex = 37
        Me.TextBoxPLCSideGoal.Text = ""
        Me.TextBoxPLCSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'PLCPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 325)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxPLCEnviron)
        Me.Controls.Add(Me.GroupBoxPLCSettings)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 352)
        Me.Name = "PLCPref"
        Me.ShowInTaskbar = False
        Me.Text = "Preferences"
        Me.GroupBoxPLCSettings.ResumeLayout(False)
        Me.PanelPLCSettings.ResumeLayout(False)
        Me.GroupBoxPLCEnviron.ResumeLayout(False)
        Me.PanelPLCEnviron.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
