<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MLFPref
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

    Friend WithEvents GroupBoxMLFSettings As System.Windows.Forms.GroupBox
    Friend WithEvents LabelMLFZGRnd As System.Windows.Forms.Label
    Friend WithEvents LabelAssyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLFFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLFFabTol As System.Windows.Forms.Label
    Friend WithEvents GroupBoxMLFEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxMLFSettings As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxMLFMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLFMinG As System.Windows.Forms.Label
    Friend WithEvents CheckBoxMLFSettings As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxMLFXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLFXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLFZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxMLFEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxMLFGoals As System.Windows.Forms.PictureBox
    Friend WithEvents LabelMLFSidelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelMLFHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLFSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMLFHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLFToeGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLFCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelMLFCYEcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxMLFToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMLFAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MLFPref))
        Me.GroupBoxMLFEnviron = New System.Windows.Forms.GroupBox()
        Me.LabelEnvironment = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxMLFEnviron = New System.Windows.Forms.ComboBox()
        Me.PictureBoxMLFGoals = New System.Windows.Forms.PictureBox()
        Me.LabelMLFSidelGoal = New System.Windows.Forms.Label()
        Me.LabelMLFHeelGoal = New System.Windows.Forms.Label()
        Me.TextBoxMLFSideGoal = New System.Windows.Forms.TextBox()
        Me.TextBoxMLFHeelGoal = New System.Windows.Forms.TextBox()
        Me.TextBoxMLFToeGoal = New System.Windows.Forms.TextBox()
        Me.LabelMLFToeGoal = New System.Windows.Forms.Label()
        Me.TextBoxMLFCYExcess = New System.Windows.Forms.TextBox()
        Me.LabelMLFCYEcess = New System.Windows.Forms.Label()
        Me.LabelNameSuffix = New System.Windows.Forms.Label()
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox()
        Me.GroupBoxMLFSettings = New System.Windows.Forms.GroupBox()
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox()
        Me.PictureBoxMLFSettings = New System.Windows.Forms.PictureBox()
        Me.TextBoxMLFMinG = New System.Windows.Forms.TextBox()
        Me.LabelMLFMinG = New System.Windows.Forms.Label()
        Me.CheckBoxMLFSettings = New System.Windows.Forms.CheckBox()
        Me.TextBoxMLFXRnd = New System.Windows.Forms.TextBox()
        Me.LabelMLFXRnd = New System.Windows.Forms.Label()
        Me.LabelMLFZGRnd = New System.Windows.Forms.Label()
        Me.TextBoxMLFZGRnd = New System.Windows.Forms.TextBox()
        Me.TextBoxMLFAsyTol = New System.Windows.Forms.TextBox()
        Me.LabelAssyTol = New System.Windows.Forms.Label()
        Me.TextBoxMLFFabTol = New System.Windows.Forms.TextBox()
        Me.LabelMLFFabTol = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton()
        Me.LabelUserProfile = New System.Windows.Forms.Label()
        Me.LabelUnits = New System.Windows.Forms.Label()
        Me.LabelLibrary = New System.Windows.Forms.Label()
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox()
        Me.GroupBoxMLFEnviron.SuspendLayout()
        Me.GroupBoxMLFSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxMLFEnviron
        '
        Me.GroupBoxMLFEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.Label2)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.ComboBoxMLFEnviron)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.PictureBoxMLFGoals)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.LabelMLFSidelGoal)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.LabelMLFHeelGoal)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.TextBoxMLFSideGoal)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.TextBoxMLFHeelGoal)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.TextBoxMLFToeGoal)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.LabelMLFToeGoal)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.TextBoxMLFCYExcess)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.LabelMLFCYEcess)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.GroupBoxMLFEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.GroupBoxMLFEnviron.Location = New System.Drawing.Point(368, 64)
        Me.GroupBoxMLFEnviron.Name = "GroupBoxMLFEnviron"
        Me.GroupBoxMLFEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxMLFEnviron.TabIndex = 30
        Me.GroupBoxMLFEnviron.TabStop = False
        Me.GroupBoxMLFEnviron.Text = "Environmental Variables"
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
        Me.Label2.TabIndex = 426
        Me.Label2.Text = "Last chars. in land pattern name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ComboBoxMLFEnviron
        '
        Me.ComboBoxMLFEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxMLFEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMLFEnviron.ItemHeight = 13
        Me.ComboBoxMLFEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxMLFEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxMLFEnviron.Name = "ComboBoxMLFEnviron"
        Me.ComboBoxMLFEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxMLFEnviron.TabIndex = 31
        '
        'PictureBoxMLFGoals
        '
        Me.PictureBoxMLFGoals.BackColor = System.Drawing.Color.Black
        Me.PictureBoxMLFGoals.Image = CType(resources.GetObject("PictureBoxMLFGoals.Image"), System.Drawing.Image)
        Me.PictureBoxMLFGoals.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxMLFGoals.Name = "PictureBoxMLFGoals"
        Me.PictureBoxMLFGoals.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxMLFGoals.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxMLFGoals.TabIndex = 398
        Me.PictureBoxMLFGoals.TabStop = False
        '
        'LabelMLFSidelGoal
        '
        Me.LabelMLFSidelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFSidelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFSidelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLFSidelGoal.Location = New System.Drawing.Point(64, 152)
        Me.LabelMLFSidelGoal.Name = "LabelMLFSidelGoal"
        Me.LabelMLFSidelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelMLFSidelGoal.TabIndex = 274
        Me.LabelMLFSidelGoal.Text = "Side Goal"
        Me.LabelMLFSidelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelMLFHeelGoal
        '
        Me.LabelMLFHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLFHeelGoal.Location = New System.Drawing.Point(64, 128)
        Me.LabelMLFHeelGoal.Name = "LabelMLFHeelGoal"
        Me.LabelMLFHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelMLFHeelGoal.TabIndex = 273
        Me.LabelMLFHeelGoal.Text = "Heel Goal"
        Me.LabelMLFHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxMLFSideGoal
        '
        Me.TextBoxMLFSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFSideGoal.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxMLFSideGoal.Name = "TextBoxMLFSideGoal"
        Me.TextBoxMLFSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFSideGoal.TabIndex = 36
        Me.TextBoxMLFSideGoal.Text = ""
        Me.TextBoxMLFSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMLFHeelGoal
        '
        Me.TextBoxMLFHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFHeelGoal.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxMLFHeelGoal.Name = "TextBoxMLFHeelGoal"
        Me.TextBoxMLFHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFHeelGoal.TabIndex = 35
        Me.TextBoxMLFHeelGoal.Text = ""
        Me.TextBoxMLFHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMLFToeGoal
        '
        Me.TextBoxMLFToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFToeGoal.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxMLFToeGoal.Name = "TextBoxMLFToeGoal"
        Me.TextBoxMLFToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFToeGoal.TabIndex = 34
        Me.TextBoxMLFToeGoal.Text = ""
        Me.TextBoxMLFToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLFToeGoal
        '
        Me.LabelMLFToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLFToeGoal.Location = New System.Drawing.Point(64, 104)
        Me.LabelMLFToeGoal.Name = "LabelMLFToeGoal"
        Me.LabelMLFToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelMLFToeGoal.TabIndex = 272
        Me.LabelMLFToeGoal.Text = "Toe Goal"
        Me.LabelMLFToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxMLFCYExcess
        '
        Me.TextBoxMLFCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFCYExcess.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxMLFCYExcess.Name = "TextBoxMLFCYExcess"
        Me.TextBoxMLFCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFCYExcess.TabIndex = 33
        Me.TextBoxMLFCYExcess.Text = ""
        Me.TextBoxMLFCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLFCYEcess
        '
        Me.LabelMLFCYEcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFCYEcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFCYEcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLFCYEcess.Location = New System.Drawing.Point(24, 80)
        Me.LabelMLFCYEcess.Name = "LabelMLFCYEcess"
        Me.LabelMLFCYEcess.Size = New System.Drawing.Size(96, 16)
        Me.LabelMLFCYEcess.TabIndex = 153
        Me.LabelMLFCYEcess.Text = "Courtyard Excess"
        Me.LabelMLFCYEcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNameSuffix
        '
        Me.LabelNameSuffix.BackColor = System.Drawing.SystemColors.Control
        Me.LabelNameSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNameSuffix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelNameSuffix.Location = New System.Drawing.Point(24, 48)
        Me.LabelNameSuffix.Name = "LabelNameSuffix"
        Me.LabelNameSuffix.Size = New System.Drawing.Size(96, 16)
        Me.LabelNameSuffix.TabIndex = 425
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
        'GroupBoxMLFSettings
        '
        Me.GroupBoxMLFSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxMLFSettings.Controls.Add(Me.PictureBoxMLFSettings)
        Me.GroupBoxMLFSettings.Controls.Add(Me.TextBoxMLFMinG)
        Me.GroupBoxMLFSettings.Controls.Add(Me.LabelMLFMinG)
        Me.GroupBoxMLFSettings.Controls.Add(Me.CheckBoxMLFSettings)
        Me.GroupBoxMLFSettings.Controls.Add(Me.TextBoxMLFXRnd)
        Me.GroupBoxMLFSettings.Controls.Add(Me.LabelMLFXRnd)
        Me.GroupBoxMLFSettings.Controls.Add(Me.LabelMLFZGRnd)
        Me.GroupBoxMLFSettings.Controls.Add(Me.TextBoxMLFZGRnd)
        Me.GroupBoxMLFSettings.Controls.Add(Me.TextBoxMLFAsyTol)
        Me.GroupBoxMLFSettings.Controls.Add(Me.LabelAssyTol)
        Me.GroupBoxMLFSettings.Controls.Add(Me.TextBoxMLFFabTol)
        Me.GroupBoxMLFSettings.Controls.Add(Me.LabelMLFFabTol)
        Me.GroupBoxMLFSettings.Location = New System.Drawing.Point(8, 64)
        Me.GroupBoxMLFSettings.Name = "GroupBoxMLFSettings"
        Me.GroupBoxMLFSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxMLFSettings.TabIndex = 10
        Me.GroupBoxMLFSettings.TabStop = False
        Me.GroupBoxMLFSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxMLFSettings
        '
        Me.PictureBoxMLFSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxMLFSettings.Image = CType(resources.GetObject("PictureBoxMLFSettings.Image"), System.Drawing.Image)
        Me.PictureBoxMLFSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxMLFSettings.Name = "PictureBoxMLFSettings"
        Me.PictureBoxMLFSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxMLFSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxMLFSettings.TabIndex = 397
        Me.PictureBoxMLFSettings.TabStop = False
        '
        'TextBoxMLFMinG
        '
        Me.TextBoxMLFMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFMinG.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxMLFMinG.Name = "TextBoxMLFMinG"
        Me.TextBoxMLFMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFMinG.TabIndex = 17
        Me.TextBoxMLFMinG.Text = ""
        Me.TextBoxMLFMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLFMinG
        '
        Me.LabelMLFMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLFMinG.Location = New System.Drawing.Point(8, 128)
        Me.LabelMLFMinG.Name = "LabelMLFMinG"
        Me.LabelMLFMinG.Size = New System.Drawing.Size(120, 16)
        Me.LabelMLFMinG.TabIndex = 387
        Me.LabelMLFMinG.Text = "Minimum Allowable G"
        Me.LabelMLFMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CheckBoxMLFSettings
        '
        Me.CheckBoxMLFSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxMLFSettings.Name = "CheckBoxMLFSettings"
        Me.CheckBoxMLFSettings.Size = New System.Drawing.Size(144, 16)
        Me.CheckBoxMLFSettings.TabIndex = 11
        Me.CheckBoxMLFSettings.TabStop = False
        Me.CheckBoxMLFSettings.Text = "use my settings"
        '
        'TextBoxMLFXRnd
        '
        Me.TextBoxMLFXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFXRnd.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxMLFXRnd.Name = "TextBoxMLFXRnd"
        Me.TextBoxMLFXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFXRnd.TabIndex = 16
        Me.TextBoxMLFXRnd.Text = ""
        Me.TextBoxMLFXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLFXRnd
        '
        Me.LabelMLFXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLFXRnd.Location = New System.Drawing.Point(40, 104)
        Me.LabelMLFXRnd.Name = "LabelMLFXRnd"
        Me.LabelMLFXRnd.Size = New System.Drawing.Size(80, 16)
        Me.LabelMLFXRnd.TabIndex = 288
        Me.LabelMLFXRnd.Text = "X/Y Roundoff"
        Me.LabelMLFXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelMLFZGRnd
        '
        Me.LabelMLFZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelMLFZGRnd.Location = New System.Drawing.Point(48, 80)
        Me.LabelMLFZGRnd.Name = "LabelMLFZGRnd"
        Me.LabelMLFZGRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelMLFZGRnd.TabIndex = 290
        Me.LabelMLFZGRnd.Text = "C Roundoff"
        Me.LabelMLFZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxMLFZGRnd
        '
        Me.TextBoxMLFZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFZGRnd.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxMLFZGRnd.Name = "TextBoxMLFZGRnd"
        Me.TextBoxMLFZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFZGRnd.TabIndex = 15
        Me.TextBoxMLFZGRnd.Text = ""
        Me.TextBoxMLFZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMLFAsyTol
        '
        Me.TextBoxMLFAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFAsyTol.Location = New System.Drawing.Point(128, 48)
        Me.TextBoxMLFAsyTol.Name = "TextBoxMLFAsyTol"
        Me.TextBoxMLFAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFAsyTol.TabIndex = 14
        Me.TextBoxMLFAsyTol.Text = ""
        Me.TextBoxMLFAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelAssyTol
        '
        Me.LabelAssyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelAssyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAssyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelAssyTol.Location = New System.Drawing.Point(16, 48)
        Me.LabelAssyTol.Name = "LabelAssyTol"
        Me.LabelAssyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelAssyTol.TabIndex = 152
        Me.LabelAssyTol.Text = "Placement Tol. (±)"
        Me.LabelAssyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxMLFFabTol
        '
        Me.TextBoxMLFFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxMLFFabTol.Location = New System.Drawing.Point(128, 24)
        Me.TextBoxMLFFabTol.Name = "TextBoxMLFFabTol"
        Me.TextBoxMLFFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxMLFFabTol.TabIndex = 13
        Me.TextBoxMLFFabTol.Text = ""
        Me.TextBoxMLFFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelMLFFabTol
        '
        Me.LabelMLFFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMLFFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLFFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelMLFFabTol.Location = New System.Drawing.Point(16, 24)
        Me.LabelMLFFabTol.Name = "LabelMLFFabTol"
        Me.LabelMLFFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelMLFFabTol.TabIndex = 151
        Me.LabelMLFFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelMLFFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.ToolBar1.TabIndex = 423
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
        'MLFPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 333)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxMLFSettings)
        Me.Controls.Add(Me.GroupBoxMLFEnviron)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 360)
        Me.Name = "MLFPref"
        Me.ShowInTaskbar = False
        Me.Text = "MELF Preferences"
        Me.GroupBoxMLFEnviron.ResumeLayout(False)
        Me.GroupBoxMLFSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
