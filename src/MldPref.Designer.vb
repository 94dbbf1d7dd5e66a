Option Strict Off

Partial Class MldPref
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
    Friend WithEvents GroupBoxMLDSettings As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxMLDSettings As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLDMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLDMinG As System.Windows.Forms.Label
    Friend WithEvents CheckBoxMLDSettings As System.Windows.Forms.CheckBox
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLDXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLDXRnd As System.Windows.Forms.Label
    Friend WithEvents LabelMLDZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLDZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents LabelMLDCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLDAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLDCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLDHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLDHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMLDToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxMLDSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents LabelMLDToeGoal As System.Windows.Forms.Label
    Friend WithEvents LabelMLDSideGoal As System.Windows.Forms.Label
    Friend WithEvents PictureBoxMLDEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxMLDEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxMLDEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelMLDFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLDFabTol As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents LabelMLDAsyTol As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MldPref))
        Me.GroupBoxMLDEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.ComboBoxMLDEnviron = New System.Windows.Forms.ComboBox
        Me.PictureBoxMLDEnviron = New System.Windows.Forms.PictureBox
        Me.LabelMLDSideGoal = New System.Windows.Forms.Label
        Me.LabelMLDToeGoal = New System.Windows.Forms.Label
        Me.TextBoxMLDSideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxMLDToeGoal = New System.Windows.Forms.TextBox
        Me.TextBoxMLDHeelGoal = New System.Windows.Forms.TextBox
        Me.LabelMLDHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxMLDCYExcess = New System.Windows.Forms.TextBox
        Me.LabelMLDCYExcess = New System.Windows.Forms.Label
        Me.GroupBoxMLDSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBoxMLDSettings = New System.Windows.Forms.PictureBox
        Me.TextBoxMLDMinG = New System.Windows.Forms.TextBox
        Me.LabelMLDMinG = New System.Windows.Forms.Label
        Me.CheckBoxMLDSettings = New System.Windows.Forms.CheckBox
        Me.TextBoxMLDXRnd = New System.Windows.Forms.TextBox
        Me.LabelMLDXRnd = New System.Windows.Forms.Label
        Me.LabelMLDZGRnd = New System.Windows.Forms.Label
        Me.TextBoxMLDZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxMLDAsyTol = New System.Windows.Forms.TextBox
        Me.LabelMLDAsyTol = New System.Windows.Forms.Label
        Me.TextBoxMLDFabTol = New System.Windows.Forms.TextBox
        Me.LabelMLDFabTol = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxMLDEnviron.SuspendLayout()
        Me.GroupBoxMLDSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxMLDEnviron
        '
        Me.GroupBoxMLDEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.Label2)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.ComboBoxMLDEnviron)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.PictureBoxMLDEnviron)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.LabelMLDSideGoal)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.LabelMLDToeGoal)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.TextBoxMLDSideGoal)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.TextBoxMLDToeGoal)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.TextBoxMLDHeelGoal)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.LabelMLDHeelGoal)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.TextBoxMLDCYExcess)
        Me.GroupBoxMLDEnviron.Controls.Add(Me.LabelMLDCYExcess)
        Me.GroupBoxMLDEnviron.Location = New System.Drawing.Point(368, 64)
        Me.GroupBoxMLDEnviron.Name = "GroupBoxMLDEnviron"
        Me.GroupBoxMLDEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxMLDEnviron.TabIndex = 30
        Me.GroupBoxMLDEnviron.TabStop = False
        Me.GroupBoxMLDEnviron.Text = "Environmental Variables"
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
        'ComboBoxMLDEnviron
        '
        Me.ComboBoxMLDEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxMLDEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMLDEnviron.ItemHeight = 13
        Me.ComboBoxMLDEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxMLDEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxMLDEnviron.Name = "ComboBoxMLDEnviron"
        Me.ComboBoxMLDEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxMLDEnviron.TabIndex = 31
        '
        'PictureBoxMLDEnviron
        '
        Me.PictureBoxMLDEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxMLDEnviron.Image = CType(resources.GetObject("PictureBoxMLDEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxMLDEnviron.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxMLDEnviron.Name = "PictureBoxMLDEnviron"
        Me.PictureBoxMLDEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxMLDEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxMLDEnviron.TabIndex = 398
        Me.PictureBoxMLDEnviron.TabStop = False
        '
        'LabelMLDSideGoal
        '
        Me.LabelMLDSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDSideGoal.Location = New System.Drawing.Point(64, 152)
        Me.LabelMLDSideGoal.Name = "LabelMLDSideGoal"
        Me.LabelMLDSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelMLDSideGoal.TabIndex = 274
        Me.LabelMLDSideGoal.Text = "Side Goal"
        Me.LabelMLDSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelMLDToeGoal
        '
        Me.LabelMLDToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDToeGoal.Location = New System.Drawing.Point(64, 128)
        Me.LabelMLDToeGoal.Name = "LabelMLDToeGoal"
        Me.LabelMLDToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelMLDToeGoal.TabIndex = 273
        Me.LabelMLDToeGoal.Text = "Toe Goal"
        Me.LabelMLDToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxMLDSideGoal
        '
        Me.TextBoxMLDSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDSideGoal.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxMLDSideGoal.Name = "TextBoxMLDSideGoal"
        Me.TextBoxMLDSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDSideGoal.TabIndex = 36
        Me.TextBoxMLDSideGoal.Text = ""
        Me.TextBoxMLDSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMLDToeGoal
        '
        Me.TextBoxMLDToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDToeGoal.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxMLDToeGoal.Name = "TextBoxMLDToeGoal"
        Me.TextBoxMLDToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDToeGoal.TabIndex = 35
        Me.TextBoxMLDToeGoal.Text = ""
        Me.TextBoxMLDToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMLDHeelGoal
        '
        Me.TextBoxMLDHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDHeelGoal.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxMLDHeelGoal.Name = "TextBoxMLDHeelGoal"
        Me.TextBoxMLDHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDHeelGoal.TabIndex = 34
        Me.TextBoxMLDHeelGoal.Text = ""
        Me.TextBoxMLDHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLDHeelGoal
        '
        Me.LabelMLDHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDHeelGoal.Location = New System.Drawing.Point(64, 104)
        Me.LabelMLDHeelGoal.Name = "LabelMLDHeelGoal"
        Me.LabelMLDHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelMLDHeelGoal.TabIndex = 272
        Me.LabelMLDHeelGoal.Text = "Heel Goal"
        Me.LabelMLDHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxMLDCYExcess
        '
        Me.TextBoxMLDCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDCYExcess.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxMLDCYExcess.Name = "TextBoxMLDCYExcess"
        Me.TextBoxMLDCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDCYExcess.TabIndex = 33
        Me.TextBoxMLDCYExcess.Text = ""
        Me.TextBoxMLDCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLDCYExcess
        '
        Me.LabelMLDCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDCYExcess.Location = New System.Drawing.Point(16, 80)
        Me.LabelMLDCYExcess.Name = "LabelMLDCYExcess"
        Me.LabelMLDCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelMLDCYExcess.TabIndex = 153
        Me.LabelMLDCYExcess.Text = "Courtyard Excess"
        Me.LabelMLDCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'GroupBoxMLDSettings
        '
        Me.GroupBoxMLDSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxMLDSettings.Controls.Add(Me.PictureBoxMLDSettings)
        Me.GroupBoxMLDSettings.Controls.Add(Me.TextBoxMLDMinG)
        Me.GroupBoxMLDSettings.Controls.Add(Me.LabelMLDMinG)
        Me.GroupBoxMLDSettings.Controls.Add(Me.CheckBoxMLDSettings)
        Me.GroupBoxMLDSettings.Controls.Add(Me.TextBoxMLDXRnd)
        Me.GroupBoxMLDSettings.Controls.Add(Me.LabelMLDXRnd)
        Me.GroupBoxMLDSettings.Controls.Add(Me.LabelMLDZGRnd)
        Me.GroupBoxMLDSettings.Controls.Add(Me.TextBoxMLDZGRnd)
        Me.GroupBoxMLDSettings.Controls.Add(Me.TextBoxMLDAsyTol)
        Me.GroupBoxMLDSettings.Controls.Add(Me.LabelMLDAsyTol)
        Me.GroupBoxMLDSettings.Controls.Add(Me.TextBoxMLDFabTol)
        Me.GroupBoxMLDSettings.Controls.Add(Me.LabelMLDFabTol)
        Me.GroupBoxMLDSettings.Location = New System.Drawing.Point(8, 64)
        Me.GroupBoxMLDSettings.Name = "GroupBoxMLDSettings"
        Me.GroupBoxMLDSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxMLDSettings.TabIndex = 10
        Me.GroupBoxMLDSettings.TabStop = False
        Me.GroupBoxMLDSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxMLDSettings
        '
        Me.PictureBoxMLDSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxMLDSettings.Image = CType(resources.GetObject("PictureBoxMLDSettings.Image"), System.Drawing.Image)
        Me.PictureBoxMLDSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxMLDSettings.Name = "PictureBoxMLDSettings"
        Me.PictureBoxMLDSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxMLDSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxMLDSettings.TabIndex = 397
        Me.PictureBoxMLDSettings.TabStop = False
        '
        'TextBoxMLDMinG
        '
        Me.TextBoxMLDMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDMinG.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxMLDMinG.Name = "TextBoxMLDMinG"
        Me.TextBoxMLDMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDMinG.TabIndex = 16
        Me.TextBoxMLDMinG.Text = ""
        Me.TextBoxMLDMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLDMinG
        '
        Me.LabelMLDMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDMinG.Location = New System.Drawing.Point(8, 128)
        Me.LabelMLDMinG.Name = "LabelMLDMinG"
        Me.LabelMLDMinG.Size = New System.Drawing.Size(120, 16)
        Me.LabelMLDMinG.TabIndex = 387
        Me.LabelMLDMinG.Text = "Minimum Allowable G"
        Me.LabelMLDMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CheckBoxMLDSettings
        '
        Me.CheckBoxMLDSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxMLDSettings.Name = "CheckBoxMLDSettings"
        Me.CheckBoxMLDSettings.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxMLDSettings.TabIndex = 11
        Me.CheckBoxMLDSettings.TabStop = False
        Me.CheckBoxMLDSettings.Text = "use my settings"
        '
        'TextBoxMLDXRnd
        '
        Me.TextBoxMLDXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDXRnd.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxMLDXRnd.Name = "TextBoxMLDXRnd"
        Me.TextBoxMLDXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDXRnd.TabIndex = 15
        Me.TextBoxMLDXRnd.Text = ""
        Me.TextBoxMLDXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLDXRnd
        '
        Me.LabelMLDXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDXRnd.Location = New System.Drawing.Point(40, 104)
        Me.LabelMLDXRnd.Name = "LabelMLDXRnd"
        Me.LabelMLDXRnd.Size = New System.Drawing.Size(80, 16)
        Me.LabelMLDXRnd.TabIndex = 288
        Me.LabelMLDXRnd.Text = "X/Y Roundoff"
        Me.LabelMLDXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelMLDZGRnd
        '
        Me.LabelMLDZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDZGRnd.Location = New System.Drawing.Point(48, 80)
        Me.LabelMLDZGRnd.Name = "LabelMLDZGRnd"
        Me.LabelMLDZGRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelMLDZGRnd.TabIndex = 290
        Me.LabelMLDZGRnd.Text = "C Roundoff"
        Me.LabelMLDZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxMLDZGRnd
        '
        Me.TextBoxMLDZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDZGRnd.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxMLDZGRnd.Name = "TextBoxMLDZGRnd"
        Me.TextBoxMLDZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDZGRnd.TabIndex = 15
        Me.TextBoxMLDZGRnd.Text = ""
        Me.TextBoxMLDZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMLDAsyTol
        '
        Me.TextBoxMLDAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDAsyTol.Location = New System.Drawing.Point(128, 48)
        Me.TextBoxMLDAsyTol.Name = "TextBoxMLDAsyTol"
        Me.TextBoxMLDAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDAsyTol.TabIndex = 14
        Me.TextBoxMLDAsyTol.Text = ""
        Me.TextBoxMLDAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLDAsyTol
        '
        Me.LabelMLDAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLDAsyTol.Location = New System.Drawing.Point(16, 48)
        Me.LabelMLDAsyTol.Name = "LabelMLDAsyTol"
        Me.LabelMLDAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelMLDAsyTol.TabIndex = 152
        Me.LabelMLDAsyTol.Text = "Placement Tol. (±)"
        Me.LabelMLDAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxMLDFabTol
        '
        Me.TextBoxMLDFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLDFabTol.Location = New System.Drawing.Point(128, 24)
        Me.TextBoxMLDFabTol.Name = "TextBoxMLDFabTol"
        Me.TextBoxMLDFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLDFabTol.TabIndex = 13
        Me.TextBoxMLDFabTol.Text = ""
        Me.TextBoxMLDFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLDFabTol
        '
        Me.LabelMLDFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLDFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLDFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelMLDFabTol.Location = New System.Drawing.Point(16, 24)
        Me.LabelMLDFabTol.Name = "LabelMLDFabTol"
        Me.LabelMLDFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelMLDFabTol.TabIndex = 151
        Me.LabelMLDFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelMLDFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.ToolBar1.TabIndex = 419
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
        'MldPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 333)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxMLDEnviron)
        Me.Controls.Add(Me.GroupBoxMLDSettings)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 360)
        Me.Name = "MldPref"
        Me.ShowInTaskbar = False
        Me.Text = "Molded Body Preferences"
        Me.GroupBoxMLDEnviron.ResumeLayout(False)
        Me.GroupBoxMLDSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
