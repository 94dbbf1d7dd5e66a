<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChpPref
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
    Friend WithEvents GroupBoxCHPEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxCHPEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxCHPEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents LabelCHPSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelCHPHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxCHPSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCHPHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCHPToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelCHPToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxCHPCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelCHPCYExcess As System.Windows.Forms.Label
    Friend WithEvents GroupBoxCHPSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxCHPMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelCHPMinG As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCHPSettings As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxCHPXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelCHPXRnd As System.Windows.Forms.Label
    Friend WithEvents LabelCHPZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxCHPZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCHPAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelCHPAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxCHPFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelCHPFabTol As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCHPType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelCHPType As System.Windows.Forms.Label
    Friend WithEvents PictureBoxCHPSettings As System.Windows.Forms.PictureBox
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ChpPref))
        Me.GroupBoxCHPEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.ComboBoxCHPEnviron = New System.Windows.Forms.ComboBox
        Me.PictureBoxCHPEnviron = New System.Windows.Forms.PictureBox
        Me.LabelCHPSideGoal = New System.Windows.Forms.Label
        Me.LabelCHPHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxCHPSideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxCHPHeelGoal = New System.Windows.Forms.TextBox
        Me.TextBoxCHPToeGoal = New System.Windows.Forms.TextBox
        Me.LabelCHPToeGoal = New System.Windows.Forms.Label
        Me.TextBoxCHPCYExcess = New System.Windows.Forms.TextBox
        Me.LabelCHPCYExcess = New System.Windows.Forms.Label
        Me.GroupBoxCHPSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBoxCHPSettings = New System.Windows.Forms.PictureBox
        Me.TextBoxCHPMinG = New System.Windows.Forms.TextBox
        Me.LabelCHPMinG = New System.Windows.Forms.Label
        Me.CheckBoxCHPSettings = New System.Windows.Forms.CheckBox
        Me.TextBoxCHPXRnd = New System.Windows.Forms.TextBox
        Me.LabelCHPXRnd = New System.Windows.Forms.Label
        Me.LabelCHPZGRnd = New System.Windows.Forms.Label
        Me.TextBoxCHPZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxCHPAsyTol = New System.Windows.Forms.TextBox
        Me.LabelCHPAsyTol = New System.Windows.Forms.Label
        Me.TextBoxCHPFabTol = New System.Windows.Forms.TextBox
        Me.LabelCHPFabTol = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxCHPType = New System.Windows.Forms.ComboBox
        Me.LabelCHPType = New System.Windows.Forms.Label
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxCHPEnviron.SuspendLayout()
        Me.GroupBoxCHPSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxCHPEnviron
        '
        Me.GroupBoxCHPEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.Label2)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.ComboBoxCHPEnviron)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.PictureBoxCHPEnviron)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.LabelCHPSideGoal)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.LabelCHPHeelGoal)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.TextBoxCHPSideGoal)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.TextBoxCHPHeelGoal)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.TextBoxCHPToeGoal)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.LabelCHPToeGoal)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.TextBoxCHPCYExcess)
        Me.GroupBoxCHPEnviron.Controls.Add(Me.LabelCHPCYExcess)
        Me.GroupBoxCHPEnviron.Location = New System.Drawing.Point(368, 88)
        Me.GroupBoxCHPEnviron.Name = "GroupBoxCHPEnviron"
        Me.GroupBoxCHPEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxCHPEnviron.TabIndex = 30
        Me.GroupBoxCHPEnviron.TabStop = False
        Me.GroupBoxCHPEnviron.Text = "Environmental Variables"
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
        Me.LabelNameSuffix.TabIndex = 402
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
        'ComboBoxCHPEnviron
        '
        Me.ComboBoxCHPEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxCHPEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCHPEnviron.ItemHeight = 13
        Me.ComboBoxCHPEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxCHPEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxCHPEnviron.Name = "ComboBoxCHPEnviron"
        Me.ComboBoxCHPEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxCHPEnviron.TabIndex = 31
        '
        'PictureBoxCHPEnviron
        '
        Me.PictureBoxCHPEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxCHPEnviron.Image = CType(resources.GetObject("PictureBoxCHPEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxCHPEnviron.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxCHPEnviron.Name = "PictureBoxCHPEnviron"
        Me.PictureBoxCHPEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxCHPEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxCHPEnviron.TabIndex = 398
        Me.PictureBoxCHPEnviron.TabStop = False
        '
        'LabelCHPSideGoal
        '
        Me.LabelCHPSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPSideGoal.Location = New System.Drawing.Point(64, 152)
        Me.LabelCHPSideGoal.Name = "LabelCHPSideGoal"
        Me.LabelCHPSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelCHPSideGoal.TabIndex = 274
        Me.LabelCHPSideGoal.Text = "Side Goal"
        Me.LabelCHPSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelCHPHeelGoal
        '
        Me.LabelCHPHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPHeelGoal.Location = New System.Drawing.Point(64, 128)
        Me.LabelCHPHeelGoal.Name = "LabelCHPHeelGoal"
        Me.LabelCHPHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelCHPHeelGoal.TabIndex = 273
        Me.LabelCHPHeelGoal.Text = "Heel Goal"
        Me.LabelCHPHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxCHPSideGoal
        '
        Me.TextBoxCHPSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPSideGoal.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxCHPSideGoal.Name = "TextBoxCHPSideGoal"
        Me.TextBoxCHPSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPSideGoal.TabIndex = 36
        Me.TextBoxCHPSideGoal.Text = ""
        Me.TextBoxCHPSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCHPHeelGoal
        '
        Me.TextBoxCHPHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPHeelGoal.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxCHPHeelGoal.Name = "TextBoxCHPHeelGoal"
        Me.TextBoxCHPHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPHeelGoal.TabIndex = 35
        Me.TextBoxCHPHeelGoal.Text = ""
        Me.TextBoxCHPHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCHPToeGoal
        '
        Me.TextBoxCHPToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPToeGoal.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxCHPToeGoal.Name = "TextBoxCHPToeGoal"
        Me.TextBoxCHPToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPToeGoal.TabIndex = 34
        Me.TextBoxCHPToeGoal.Text = ""
        Me.TextBoxCHPToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCHPToeGoal
        '
        Me.LabelCHPToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPToeGoal.Location = New System.Drawing.Point(64, 104)
        Me.LabelCHPToeGoal.Name = "LabelCHPToeGoal"
        Me.LabelCHPToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelCHPToeGoal.TabIndex = 272
        Me.LabelCHPToeGoal.Text = "Toe Goal"
        Me.LabelCHPToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxCHPCYExcess
        '
        Me.TextBoxCHPCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPCYExcess.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxCHPCYExcess.Name = "TextBoxCHPCYExcess"
        Me.TextBoxCHPCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPCYExcess.TabIndex = 33
        Me.TextBoxCHPCYExcess.Text = ""
        Me.TextBoxCHPCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCHPCYExcess
        '
        Me.LabelCHPCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPCYExcess.Location = New System.Drawing.Point(24, 80)
        Me.LabelCHPCYExcess.Name = "LabelCHPCYExcess"
        Me.LabelCHPCYExcess.Size = New System.Drawing.Size(96, 16)
        Me.LabelCHPCYExcess.TabIndex = 153
        Me.LabelCHPCYExcess.Text = "Courtyard Excess"
        Me.LabelCHPCYExcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxCHPSettings
        '
        Me.GroupBoxCHPSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxCHPSettings.Controls.Add(Me.PictureBoxCHPSettings)
        Me.GroupBoxCHPSettings.Controls.Add(Me.TextBoxCHPMinG)
        Me.GroupBoxCHPSettings.Controls.Add(Me.LabelCHPMinG)
        Me.GroupBoxCHPSettings.Controls.Add(Me.CheckBoxCHPSettings)
        Me.GroupBoxCHPSettings.Controls.Add(Me.TextBoxCHPXRnd)
        Me.GroupBoxCHPSettings.Controls.Add(Me.LabelCHPXRnd)
        Me.GroupBoxCHPSettings.Controls.Add(Me.LabelCHPZGRnd)
        Me.GroupBoxCHPSettings.Controls.Add(Me.TextBoxCHPZGRnd)
        Me.GroupBoxCHPSettings.Controls.Add(Me.TextBoxCHPAsyTol)
        Me.GroupBoxCHPSettings.Controls.Add(Me.LabelCHPAsyTol)
        Me.GroupBoxCHPSettings.Controls.Add(Me.TextBoxCHPFabTol)
        Me.GroupBoxCHPSettings.Controls.Add(Me.LabelCHPFabTol)
        Me.GroupBoxCHPSettings.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxCHPSettings.Name = "GroupBoxCHPSettings"
        Me.GroupBoxCHPSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxCHPSettings.TabIndex = 10
        Me.GroupBoxCHPSettings.TabStop = False
        Me.GroupBoxCHPSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxCHPSettings
        '
        Me.PictureBoxCHPSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxCHPSettings.Image = CType(resources.GetObject("PictureBoxCHPSettings.Image"), System.Drawing.Image)
        Me.PictureBoxCHPSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxCHPSettings.Name = "PictureBoxCHPSettings"
        Me.PictureBoxCHPSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxCHPSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxCHPSettings.TabIndex = 397
        Me.PictureBoxCHPSettings.TabStop = False
        '
        'TextBoxCHPMinG
        '
        Me.TextBoxCHPMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPMinG.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxCHPMinG.Name = "TextBoxCHPMinG"
        Me.TextBoxCHPMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPMinG.TabIndex = 17
        Me.TextBoxCHPMinG.Text = ""
        Me.TextBoxCHPMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCHPMinG
        '
        Me.LabelCHPMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPMinG.Location = New System.Drawing.Point(8, 128)
        Me.LabelCHPMinG.Name = "LabelCHPMinG"
        Me.LabelCHPMinG.Size = New System.Drawing.Size(120, 16)
        Me.LabelCHPMinG.TabIndex = 387
        Me.LabelCHPMinG.Text = "Minimum Allowable G"
        Me.LabelCHPMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CheckBoxCHPSettings
        '
        Me.CheckBoxCHPSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxCHPSettings.Name = "CheckBoxCHPSettings"
        Me.CheckBoxCHPSettings.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxCHPSettings.TabIndex = 11
        Me.CheckBoxCHPSettings.TabStop = False
        Me.CheckBoxCHPSettings.Text = "use my settings"
        '
        'TextBoxCHPXRnd
        '
        Me.TextBoxCHPXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPXRnd.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxCHPXRnd.Name = "TextBoxCHPXRnd"
        Me.TextBoxCHPXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPXRnd.TabIndex = 16
        Me.TextBoxCHPXRnd.Text = ""
        Me.TextBoxCHPXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCHPXRnd
        '
        Me.LabelCHPXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPXRnd.Location = New System.Drawing.Point(32, 104)
        Me.LabelCHPXRnd.Name = "LabelCHPXRnd"
        Me.LabelCHPXRnd.Size = New System.Drawing.Size(88, 16)
        Me.LabelCHPXRnd.TabIndex = 288
        Me.LabelCHPXRnd.Text = "X/Y Roundoff"
        Me.LabelCHPXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelCHPZGRnd
        '
        Me.LabelCHPZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPZGRnd.Location = New System.Drawing.Point(48, 80)
        Me.LabelCHPZGRnd.Name = "LabelCHPZGRnd"
        Me.LabelCHPZGRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelCHPZGRnd.TabIndex = 290
        Me.LabelCHPZGRnd.Text = "C Roundoff"
        Me.LabelCHPZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxCHPZGRnd
        '
        Me.TextBoxCHPZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPZGRnd.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxCHPZGRnd.Name = "TextBoxCHPZGRnd"
        Me.TextBoxCHPZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPZGRnd.TabIndex = 15
        Me.TextBoxCHPZGRnd.Text = ""
        Me.TextBoxCHPZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxCHPAsyTol
        '
        Me.TextBoxCHPAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPAsyTol.Location = New System.Drawing.Point(128, 48)
        Me.TextBoxCHPAsyTol.Name = "TextBoxCHPAsyTol"
        Me.TextBoxCHPAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPAsyTol.TabIndex = 14
        Me.TextBoxCHPAsyTol.Text = ""
        Me.TextBoxCHPAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCHPAsyTol
        '
        Me.LabelCHPAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelCHPAsyTol.Location = New System.Drawing.Point(16, 48)
        Me.LabelCHPAsyTol.Name = "LabelCHPAsyTol"
        Me.LabelCHPAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelCHPAsyTol.TabIndex = 152
        Me.LabelCHPAsyTol.Text = "Placement Tol. (±)"
        Me.LabelCHPAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCHPFabTol
        '
        Me.TextBoxCHPFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCHPFabTol.Location = New System.Drawing.Point(128, 24)
        Me.TextBoxCHPFabTol.Name = "TextBoxCHPFabTol"
        Me.TextBoxCHPFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxCHPFabTol.TabIndex = 13
        Me.TextBoxCHPFabTol.Text = ""
        Me.TextBoxCHPFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelCHPFabTol
        '
        Me.LabelCHPFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCHPFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCHPFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelCHPFabTol.Location = New System.Drawing.Point(16, 24)
        Me.LabelCHPFabTol.Name = "LabelCHPFabTol"
        Me.LabelCHPFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelCHPFabTol.TabIndex = 151
        Me.LabelCHPFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelCHPFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.ToolBar1.TabIndex = 101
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
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ComboBoxCHPType
        '
        Me.ComboBoxCHPType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCHPType.Items.AddRange(New Object() {"Lmin < 1.6mm", "Lmax = > 1.6mm"})
        Me.ComboBoxCHPType.Location = New System.Drawing.Point(136, 56)
        Me.ComboBoxCHPType.Name = "ComboBoxCHPType"
        Me.ComboBoxCHPType.Size = New System.Drawing.Size(280, 21)
        Me.ComboBoxCHPType.TabIndex = 2
        '
        'LabelCHPType
        '
        Me.LabelCHPType.Location = New System.Drawing.Point(64, 56)
        Me.LabelCHPType.Name = "LabelCHPType"
        Me.LabelCHPType.Size = New System.Drawing.Size(72, 16)
        Me.LabelCHPType.TabIndex = 423
        Me.LabelCHPType.Text = "Settings for:"
        Me.LabelCHPType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'ChpPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 357)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ComboBoxCHPType)
        Me.Controls.Add(Me.LabelCHPType)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxCHPEnviron)
        Me.Controls.Add(Me.GroupBoxCHPSettings)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 384)
        Me.Name = "ChpPref"
        Me.ShowInTaskbar = False
        Me.Text = "Chip Preferences"
        Me.GroupBoxCHPEnviron.ResumeLayout(False)
        Me.GroupBoxCHPSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
End Class
