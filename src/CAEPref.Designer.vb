Partial Class CAEPref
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ComboBoxCAEType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelCAEType As System.Windows.Forms.Label
    Friend WithEvents GroupBoxCAEEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxCAEEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxCAEEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents LabelCAESideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelCAEHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxCAESideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCAEHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCAEToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelCAEToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxCAECYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelCAECTExcess As System.Windows.Forms.Label
    Friend WithEvents GroupBoxCAESettings As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxCAESettings As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxCAEMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelCAEMinG As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCAESettings As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxCAEXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelCAEXRnd As System.Windows.Forms.Label
    Friend WithEvents LabelCAEZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxCAEZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCAEAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelCAEAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxCAEFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelCAEFabTol As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CAEPref))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxCAEType = New System.Windows.Forms.ComboBox
        Me.LabelCAEType = New System.Windows.Forms.Label
        Me.GroupBoxCAEEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.ComboBoxCAEEnviron = New System.Windows.Forms.ComboBox
        Me.PictureBoxCAEEnviron = New System.Windows.Forms.PictureBox
        Me.LabelCAESideGoal = New System.Windows.Forms.Label
        Me.LabelCAEHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxCAESideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxCAEHeelGoal = New System.Windows.Forms.TextBox
        Me.TextBoxCAEToeGoal = New System.Windows.Forms.TextBox
        Me.LabelCAEToeGoal = New System.Windows.Forms.Label
        Me.TextBoxCAECYExcess = New System.Windows.Forms.TextBox
        Me.LabelCAECTExcess = New System.Windows.Forms.Label
        Me.GroupBoxCAESettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBoxCAESettings = New System.Windows.Forms.PictureBox
        Me.TextBoxCAEMinG = New System.Windows.Forms.TextBox
        Me.LabelCAEMinG = New System.Windows.Forms.Label
        Me.CheckBoxCAESettings = New System.Windows.Forms.CheckBox
        Me.TextBoxCAEXRnd = New System.Windows.Forms.TextBox
        Me.LabelCAEXRnd = New System.Windows.Forms.Label
        Me.LabelCAEZGRnd = New System.Windows.Forms.Label
        Me.TextBoxCAEZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxCAEAsyTol = New System.Windows.Forms.TextBox
        Me.LabelCAEAsyTol = New System.Windows.Forms.Label
        Me.TextBoxCAEFabTol = New System.Windows.Forms.TextBox
        Me.LabelCAEFabTol = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxCAEEnviron.SuspendLayout()
        Me.GroupBoxCAESettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ComboBoxCAEType
        '
        Me.ComboBoxCAEType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCAEType.Items.AddRange(New Object() {"Height < 10mm", "Height = > 10mm"})
        Me.ComboBoxCAEType.Location = New System.Drawing.Point(136, 56)
        Me.ComboBoxCAEType.Name = "ComboBoxCAEType"
        Me.ComboBoxCAEType.Size = New System.Drawing.Size(280, 21)
        Me.ComboBoxCAEType.TabIndex = 2
        '
        'LabelCAEType
        '
        Me.LabelCAEType.Location = New System.Drawing.Point(56, 56)
        Me.LabelCAEType.Name = "LabelCAEType"
        Me.LabelCAEType.Size = New System.Drawing.Size(72, 16)
        Me.LabelCAEType.TabIndex = 421
        Me.LabelCAEType.Text = "Settings for:"
        Me.LabelCAEType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxCAEEnviron
        '
        Me.GroupBoxCAEEnviron.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelEnvironment, Me.Label2, Me.LabelNameSuffix, Me.TextBoxNameSuffix, Me.ComboBoxCAEEnviron, Me.PictureBoxCAEEnviron, Me.LabelCAESideGoal, Me.LabelCAEHeelGoal, Me.TextBoxCAESideGoal, Me.TextBoxCAEHeelGoal, Me.TextBoxCAEToeGoal, Me.LabelCAEToeGoal, Me.TextBoxCAECYExcess, Me.LabelCAECTExcess})
        Me.GroupBoxCAEEnviron.Location = New System.Drawing.Point(368, 88)
        Me.GroupBoxCAEEnviron.Name = "GroupBoxCAEEnviron"
        Me.GroupBoxCAEEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxCAEEnviron.TabIndex = 30
        Me.GroupBoxCAEEnviron.TabStop = False
        Me.GroupBoxCAEEnviron.Text = "Environmental Variables"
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
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(176, 48)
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
        Me.LabelNameSuffix.Location = New System.Drawing.Point(24, 48)
        Me.LabelNameSuffix.Name = "LabelNameSuffix"
        Me.LabelNameSuffix.Size = New System.Drawing.Size(96, 16)
        Me.LabelNameSuffix.TabIndex = 404
        Me.LabelNameSuffix.Text = "Name Suffix"
        Me.LabelNameSuffix.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxNameSuffix
        '
        Me.TextBoxNameSuffix.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxNameSuffix.Location = New System.Drawing.Point(128, 48)
        Me.TextBoxNameSuffix.Name = "TextBoxNameSuffix"
        Me.TextBoxNameSuffix.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxNameSuffix.TabIndex = 32
        Me.TextBoxNameSuffix.Text = ""
        Me.TextBoxNameSuffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBoxCAEEnviron
        '
        Me.ComboBoxCAEEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxCAEEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCAEEnviron.ItemHeight = 13
        Me.ComboBoxCAEEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxCAEEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxCAEEnviron.Name = "ComboBoxCAEEnviron"
        Me.ComboBoxCAEEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxCAEEnviron.TabIndex = 31
        '
        'PictureBoxCAEEnviron
        '
        Me.PictureBoxCAEEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxCAEEnviron.Image = CType(resources.GetObject("PictureBoxCAEEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxCAEEnviron.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxCAEEnviron.Name = "PictureBoxCAEEnviron"
        Me.PictureBoxCAEEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxCAEEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxCAEEnviron.TabIndex = 398
        Me.PictureBoxCAEEnviron.TabStop = False
        '
        'LabelCAESideGoal
        '
        Me.LabelCAESideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAESideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAESideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAESideGoal.Location = New System.Drawing.Point(64, 152)
        Me.LabelCAESideGoal.Name = "LabelCAESideGoal"
        Me.LabelCAESideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelCAESideGoal.TabIndex = 274
        Me.LabelCAESideGoal.Text = "Side Goal"
        Me.LabelCAESideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelCAEHeelGoal
        '
        Me.LabelCAEHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAEHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAEHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAEHeelGoal.Location = New System.Drawing.Point(64, 128)
        Me.LabelCAEHeelGoal.Name = "LabelCAEHeelGoal"
        Me.LabelCAEHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelCAEHeelGoal.TabIndex = 273
        Me.LabelCAEHeelGoal.Text = "Heel Goal"
        Me.LabelCAEHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxCAESideGoal
        '
        Me.TextBoxCAESideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAESideGoal.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxCAESideGoal.Name = "TextBoxCAESideGoal"
        Me.TextBoxCAESideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAESideGoal.TabIndex = 36
        Me.TextBoxCAESideGoal.Text = ""
        Me.TextBoxCAESideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCAEHeelGoal
        '
        Me.TextBoxCAEHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAEHeelGoal.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxCAEHeelGoal.Name = "TextBoxCAEHeelGoal"
        Me.TextBoxCAEHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAEHeelGoal.TabIndex = 35
        Me.TextBoxCAEHeelGoal.Text = ""
        Me.TextBoxCAEHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCAEToeGoal
        '
        Me.TextBoxCAEToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAEToeGoal.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxCAEToeGoal.Name = "TextBoxCAEToeGoal"
        Me.TextBoxCAEToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAEToeGoal.TabIndex = 34
        Me.TextBoxCAEToeGoal.Text = ""
        Me.TextBoxCAEToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCAEToeGoal
        '
        Me.LabelCAEToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAEToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAEToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAEToeGoal.Location = New System.Drawing.Point(64, 104)
        Me.LabelCAEToeGoal.Name = "LabelCAEToeGoal"
        Me.LabelCAEToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelCAEToeGoal.TabIndex = 272
        Me.LabelCAEToeGoal.Text = "Toe Goal"
        Me.LabelCAEToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxCAECYExcess
        '
        Me.TextBoxCAECYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAECYExcess.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxCAECYExcess.Name = "TextBoxCAECYExcess"
        Me.TextBoxCAECYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAECYExcess.TabIndex = 33
        Me.TextBoxCAECYExcess.Text = ""
        Me.TextBoxCAECYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCAECTExcess
        '
        Me.LabelCAECTExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAECTExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAECTExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAECTExcess.Location = New System.Drawing.Point(16, 80)
        Me.LabelCAECTExcess.Name = "LabelCAECTExcess"
        Me.LabelCAECTExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelCAECTExcess.TabIndex = 153
        Me.LabelCAECTExcess.Text = "Courtyard Excess"
        Me.LabelCAECTExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'GroupBoxCAESettings
        '
        Me.GroupBoxCAESettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxHinName, Me.PictureBoxCAESettings, Me.TextBoxCAEMinG, Me.LabelCAEMinG, Me.CheckBoxCAESettings, Me.TextBoxCAEXRnd, Me.LabelCAEXRnd, Me.LabelCAEZGRnd, Me.TextBoxCAEZGRnd, Me.TextBoxCAEAsyTol, Me.LabelCAEAsyTol, Me.TextBoxCAEFabTol, Me.LabelCAEFabTol})
        Me.GroupBoxCAESettings.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxCAESettings.Name = "GroupBoxCAESettings"
        Me.GroupBoxCAESettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxCAESettings.TabIndex = 10
        Me.GroupBoxCAESettings.TabStop = False
        Me.GroupBoxCAESettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxCAESettings
        '
        Me.PictureBoxCAESettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxCAESettings.Image = CType(resources.GetObject("PictureBoxCAESettings.Image"), System.Drawing.Image)
        Me.PictureBoxCAESettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxCAESettings.Name = "PictureBoxCAESettings"
        Me.PictureBoxCAESettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxCAESettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxCAESettings.TabIndex = 397
        Me.PictureBoxCAESettings.TabStop = False
        '
        'TextBoxCAEMinG
        '
        Me.TextBoxCAEMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAEMinG.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxCAEMinG.Name = "TextBoxCAEMinG"
        Me.TextBoxCAEMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAEMinG.TabIndex = 17
        Me.TextBoxCAEMinG.Text = ""
        Me.TextBoxCAEMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCAEMinG
        '
        Me.LabelCAEMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAEMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAEMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAEMinG.Location = New System.Drawing.Point(8, 128)
        Me.LabelCAEMinG.Name = "LabelCAEMinG"
        Me.LabelCAEMinG.Size = New System.Drawing.Size(120, 16)
        Me.LabelCAEMinG.TabIndex = 387
        Me.LabelCAEMinG.Text = "Minimum Allowable G"
        Me.LabelCAEMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CheckBoxCAESettings
        '
        Me.CheckBoxCAESettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxCAESettings.Name = "CheckBoxCAESettings"
        Me.CheckBoxCAESettings.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxCAESettings.TabIndex = 11
        Me.CheckBoxCAESettings.TabStop = False
        Me.CheckBoxCAESettings.Text = "use my settings"
        '
        'TextBoxCAEXRnd
        '
        Me.TextBoxCAEXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAEXRnd.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxCAEXRnd.Name = "TextBoxCAEXRnd"
        Me.TextBoxCAEXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAEXRnd.TabIndex = 16
        Me.TextBoxCAEXRnd.Text = ""
        Me.TextBoxCAEXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCAEXRnd
        '
        Me.LabelCAEXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAEXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAEXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAEXRnd.Location = New System.Drawing.Point(40, 104)
        Me.LabelCAEXRnd.Name = "LabelCAEXRnd"
        Me.LabelCAEXRnd.Size = New System.Drawing.Size(80, 16)
        Me.LabelCAEXRnd.TabIndex = 288
        Me.LabelCAEXRnd.Text = "X/Y Roundoff"
        Me.LabelCAEXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelCAEZGRnd
        '
        Me.LabelCAEZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAEZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAEZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAEZGRnd.Location = New System.Drawing.Point(48, 80)
        Me.LabelCAEZGRnd.Name = "LabelCAEZGRnd"
        Me.LabelCAEZGRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelCAEZGRnd.TabIndex = 290
        Me.LabelCAEZGRnd.Text = "C Roundoff"
        Me.LabelCAEZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxCAEZGRnd
        '
        Me.TextBoxCAEZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAEZGRnd.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxCAEZGRnd.Name = "TextBoxCAEZGRnd"
        Me.TextBoxCAEZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAEZGRnd.TabIndex = 15
        Me.TextBoxCAEZGRnd.Text = ""
        Me.TextBoxCAEZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCAEAsyTol
        '
        Me.TextBoxCAEAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAEAsyTol.Location = New System.Drawing.Point(128, 48)
        Me.TextBoxCAEAsyTol.Name = "TextBoxCAEAsyTol"
        Me.TextBoxCAEAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAEAsyTol.TabIndex = 14
        Me.TextBoxCAEAsyTol.Text = ""
        Me.TextBoxCAEAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCAEAsyTol
        '
        Me.LabelCAEAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAEAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAEAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCAEAsyTol.Location = New System.Drawing.Point(16, 48)
        Me.LabelCAEAsyTol.Name = "LabelCAEAsyTol"
        Me.LabelCAEAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelCAEAsyTol.TabIndex = 152
        Me.LabelCAEAsyTol.Text = "Placement Tol. (±)"
        Me.LabelCAEAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCAEFabTol
        '
        Me.TextBoxCAEFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCAEFabTol.Location = New System.Drawing.Point(128, 24)
        Me.TextBoxCAEFabTol.Name = "TextBoxCAEFabTol"
        Me.TextBoxCAEFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCAEFabTol.TabIndex = 13
        Me.TextBoxCAEFabTol.Text = ""
        Me.TextBoxCAEFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCAEFabTol
        '
        Me.LabelCAEFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCAEFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCAEFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelCAEFabTol.Location = New System.Drawing.Point(16, 24)
        Me.LabelCAEFabTol.Name = "LabelCAEFabTol"
        Me.LabelCAEFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelCAEFabTol.TabIndex = 151
        Me.LabelCAEFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelCAEFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.ToolBar1.TabIndex = 422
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
        'CAEPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 357)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.ComboBoxCAEType)
        Me.Controls.Add(Me.LabelCAEType)
        Me.Controls.Add(Me.GroupBoxCAEEnviron)
        Me.Controls.Add(Me.GroupBoxCAESettings)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 384)
        Me.Name = "CAEPref"
        Me.ShowInTaskbar = False
        Me.Text = "CAPAE Preferences"
        Me.GroupBoxCAEEnviron.ResumeLayout(False)
        Me.GroupBoxCAESettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
