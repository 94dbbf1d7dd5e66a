Partial Class OSCPref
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

    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxOSCSettings As System.Windows.Forms.GroupBox
    Friend WithEvents LabelOSCZGRnd As System.Windows.Forms.Label
    Friend WithEvents LabelAssyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents LabelOSCFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxOSCEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxOSCMinG As System.Windows.Forms.TextBox
    Friend WithEvents LabelOSCMinG As System.Windows.Forms.Label
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents CheckBoxOSCSettings As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelOSCXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxOSCEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents LabelOSCSidelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxOSCCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelOSCCYEcess As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelOSCMinGx As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCminGX As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxOSCType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelOSCType As System.Windows.Forms.Label
    Friend WithEvents LabelOSCInsideGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCOutsideGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelOSCOutsideGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxOSCInsideGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents PictureBoxOSCCGoals As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxOSCCSettings As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxOSCSSettings As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxOSCSGoals As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxOSCJlSettings As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxOSCJlGoals As System.Windows.Forms.PictureBox
    Friend WithEvents txtOSCCVOutsideGoal As System.Windows.Forms.Label
    Friend WithEvents PanelPriphery As System.Windows.Forms.Panel
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OSCPref))
        Me.GroupBoxOSCEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.PanelPriphery = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBoxOSCCGoals = New System.Windows.Forms.PictureBox
        Me.txtOSCCVOutsideGoal = New System.Windows.Forms.Label
        Me.PictureBoxOSCJlGoals = New System.Windows.Forms.PictureBox
        Me.PictureBoxOSCSGoals = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxOSCEnviron = New System.Windows.Forms.ComboBox
        Me.LabelOSCSidelGoal = New System.Windows.Forms.Label
        Me.LabelOSCInsideGoal = New System.Windows.Forms.Label
        Me.TextBoxOSCSideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxOSCInsideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxOSCOutsideGoal = New System.Windows.Forms.TextBox
        Me.LabelOSCOutsideGoal = New System.Windows.Forms.Label
        Me.TextBoxOSCCYExcess = New System.Windows.Forms.TextBox
        Me.LabelOSCCYEcess = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.GroupBoxOSCSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.PictureBoxOSCJlSettings = New System.Windows.Forms.PictureBox
        Me.PictureBoxOSCSSettings = New System.Windows.Forms.PictureBox
        Me.LabelOSCMinGx = New System.Windows.Forms.Label
        Me.TextBoxOSCminGX = New System.Windows.Forms.TextBox
        Me.TextBoxOSCMinG = New System.Windows.Forms.TextBox
        Me.LabelOSCMinG = New System.Windows.Forms.Label
        Me.CheckBoxOSCSettings = New System.Windows.Forms.CheckBox
        Me.TextBoxOSCXRnd = New System.Windows.Forms.TextBox
        Me.LabelOSCXRnd = New System.Windows.Forms.Label
        Me.LabelOSCZGRnd = New System.Windows.Forms.Label
        Me.TextBoxOSCZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxOSCAsyTol = New System.Windows.Forms.TextBox
        Me.LabelAssyTol = New System.Windows.Forms.Label
        Me.TextBoxOSCFabTol = New System.Windows.Forms.TextBox
        Me.LabelOSCFabTol = New System.Windows.Forms.Label
        Me.PictureBoxOSCCSettings = New System.Windows.Forms.PictureBox
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.ComboBoxOSCType = New System.Windows.Forms.ComboBox
        Me.LabelOSCType = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxOSCEnviron.SuspendLayout()
        Me.PanelPriphery.SuspendLayout()
        Me.GroupBoxOSCSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxOSCEnviron
        '
        Me.GroupBoxOSCEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.PanelPriphery)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.PictureBoxOSCCGoals)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.txtOSCCVOutsideGoal)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.PictureBoxOSCJlGoals)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.PictureBoxOSCSGoals)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.Label2)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.ComboBoxOSCEnviron)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.LabelOSCSidelGoal)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.LabelOSCInsideGoal)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.TextBoxOSCSideGoal)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.TextBoxOSCInsideGoal)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.TextBoxOSCOutsideGoal)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.LabelOSCOutsideGoal)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.TextBoxOSCCYExcess)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.LabelOSCCYEcess)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.GroupBoxOSCEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.GroupBoxOSCEnviron.Location = New System.Drawing.Point(368, 88)
        Me.GroupBoxOSCEnviron.Name = "GroupBoxOSCEnviron"
        Me.GroupBoxOSCEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxOSCEnviron.TabIndex = 20
        Me.GroupBoxOSCEnviron.TabStop = False
        Me.GroupBoxOSCEnviron.Text = "Environmental Variables"
        '
        'LabelEnvironment
        '
        Me.LabelEnvironment.Location = New System.Drawing.Point(16, 24)
        Me.LabelEnvironment.Name = "LabelEnvironment"
        Me.LabelEnvironment.Size = New System.Drawing.Size(160, 16)
        Me.LabelEnvironment.TabIndex = 430
        Me.LabelEnvironment.Text = "Environment (is global)"
        Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PanelPriphery
        '
        Me.PanelPriphery.Controls.Add(Me.Label1)
        Me.PanelPriphery.Controls.Add(Me.Label3)
        Me.PanelPriphery.Location = New System.Drawing.Point(8, 128)
        Me.PanelPriphery.Name = "PanelPriphery"
        Me.PanelPriphery.Size = New System.Drawing.Size(112, 40)
        Me.PanelPriphery.TabIndex = 429
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(0, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 276
        Me.Label1.Text = "Outer Periphery Goal"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 275
        Me.Label3.Text = "Inner Periphery Goal"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PictureBoxOSCCGoals
        '
        Me.PictureBoxOSCCGoals.BackColor = System.Drawing.Color.Black
        Me.PictureBoxOSCCGoals.Image = CType(resources.GetObject("PictureBoxOSCCGoals.Image"), System.Drawing.Image)
        Me.PictureBoxOSCCGoals.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxOSCCGoals.Name = "PictureBoxOSCCGoals"
        Me.PictureBoxOSCCGoals.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxOSCCGoals.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxOSCCGoals.TabIndex = 398
        Me.PictureBoxOSCCGoals.TabStop = False
        '
        'txtOSCCVOutsideGoal
        '
        Me.txtOSCCVOutsideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.txtOSCCVOutsideGoal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtOSCCVOutsideGoal.Location = New System.Drawing.Point(128, 104)
        Me.txtOSCCVOutsideGoal.Name = "txtOSCCVOutsideGoal"
        Me.txtOSCCVOutsideGoal.Size = New System.Drawing.Size(48, 20)
        Me.txtOSCCVOutsideGoal.TabIndex = 24
        Me.txtOSCCVOutsideGoal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxOSCJlGoals
        '
        Me.PictureBoxOSCJlGoals.BackColor = System.Drawing.Color.Black
        Me.PictureBoxOSCJlGoals.Image = CType(resources.GetObject("PictureBoxOSCJlGoals.Image"), System.Drawing.Image)
        Me.PictureBoxOSCJlGoals.Location = New System.Drawing.Point(184, 72)
        Me.PictureBoxOSCJlGoals.Name = "PictureBoxOSCJlGoals"
        Me.PictureBoxOSCJlGoals.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxOSCJlGoals.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxOSCJlGoals.TabIndex = 428
        Me.PictureBoxOSCJlGoals.TabStop = False
        '
        'PictureBoxOSCSGoals
        '
        Me.PictureBoxOSCSGoals.BackColor = System.Drawing.Color.Black
        Me.PictureBoxOSCSGoals.Image = CType(resources.GetObject("PictureBoxOSCSGoals.Image"), System.Drawing.Image)
        Me.PictureBoxOSCSGoals.Location = New System.Drawing.Point(184, 72)
        Me.PictureBoxOSCSGoals.Name = "PictureBoxOSCSGoals"
        Me.PictureBoxOSCSGoals.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxOSCSGoals.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxOSCSGoals.TabIndex = 427
        Me.PictureBoxOSCSGoals.TabStop = False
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
        'ComboBoxOSCEnviron
        '
        Me.ComboBoxOSCEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxOSCEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOSCEnviron.ItemHeight = 13
        Me.ComboBoxOSCEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxOSCEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxOSCEnviron.Name = "ComboBoxOSCEnviron"
        Me.ComboBoxOSCEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxOSCEnviron.TabIndex = 21
        '
        'LabelOSCSidelGoal
        '
        Me.LabelOSCSidelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCSidelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCSidelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCSidelGoal.Location = New System.Drawing.Point(64, 152)
        Me.LabelOSCSidelGoal.Name = "LabelOSCSidelGoal"
        Me.LabelOSCSidelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelOSCSidelGoal.TabIndex = 274
        Me.LabelOSCSidelGoal.Text = "Side Goal"
        Me.LabelOSCSidelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelOSCInsideGoal
        '
        Me.LabelOSCInsideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCInsideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCInsideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCInsideGoal.Location = New System.Drawing.Point(64, 128)
        Me.LabelOSCInsideGoal.Name = "LabelOSCInsideGoal"
        Me.LabelOSCInsideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelOSCInsideGoal.TabIndex = 273
        Me.LabelOSCInsideGoal.Text = "Heel Goal"
        Me.LabelOSCInsideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxOSCSideGoal
        '
        Me.TextBoxOSCSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCSideGoal.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxOSCSideGoal.Name = "TextBoxOSCSideGoal"
        Me.TextBoxOSCSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCSideGoal.TabIndex = 26
        Me.TextBoxOSCSideGoal.Text = ""
        Me.TextBoxOSCSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxOSCInsideGoal
        '
        Me.TextBoxOSCInsideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCInsideGoal.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxOSCInsideGoal.Name = "TextBoxOSCInsideGoal"
        Me.TextBoxOSCInsideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCInsideGoal.TabIndex = 25
        Me.TextBoxOSCInsideGoal.Text = ""
        Me.TextBoxOSCInsideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxOSCOutsideGoal
        '
        Me.TextBoxOSCOutsideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCOutsideGoal.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxOSCOutsideGoal.Name = "TextBoxOSCOutsideGoal"
        Me.TextBoxOSCOutsideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCOutsideGoal.TabIndex = 24
        Me.TextBoxOSCOutsideGoal.Text = ""
        Me.TextBoxOSCOutsideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOSCOutsideGoal
        '
        Me.LabelOSCOutsideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCOutsideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCOutsideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCOutsideGoal.Location = New System.Drawing.Point(56, 104)
        Me.LabelOSCOutsideGoal.Name = "LabelOSCOutsideGoal"
        Me.LabelOSCOutsideGoal.Size = New System.Drawing.Size(64, 16)
        Me.LabelOSCOutsideGoal.TabIndex = 272
        Me.LabelOSCOutsideGoal.Text = "Toe Goal"
        Me.LabelOSCOutsideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxOSCCYExcess
        '
        Me.TextBoxOSCCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCCYExcess.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxOSCCYExcess.Name = "TextBoxOSCCYExcess"
        Me.TextBoxOSCCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCCYExcess.TabIndex = 23
        Me.TextBoxOSCCYExcess.Text = ""
        Me.TextBoxOSCCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOSCCYEcess
        '
        Me.LabelOSCCYEcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCCYEcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCCYEcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCCYEcess.Location = New System.Drawing.Point(24, 80)
        Me.LabelOSCCYEcess.Name = "LabelOSCCYEcess"
        Me.LabelOSCCYEcess.Size = New System.Drawing.Size(96, 16)
        Me.LabelOSCCYEcess.TabIndex = 153
        Me.LabelOSCCYEcess.Text = "Courtyard Excess"
        Me.LabelOSCCYEcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.TextBoxNameSuffix.TabIndex = 22
        Me.TextBoxNameSuffix.Text = ""
        Me.TextBoxNameSuffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxOSCSettings
        '
        Me.GroupBoxOSCSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxOSCSettings.Controls.Add(Me.PictureBoxOSCJlSettings)
        Me.GroupBoxOSCSettings.Controls.Add(Me.PictureBoxOSCSSettings)
        Me.GroupBoxOSCSettings.Controls.Add(Me.LabelOSCMinGx)
        Me.GroupBoxOSCSettings.Controls.Add(Me.TextBoxOSCminGX)
        Me.GroupBoxOSCSettings.Controls.Add(Me.TextBoxOSCMinG)
        Me.GroupBoxOSCSettings.Controls.Add(Me.LabelOSCMinG)
        Me.GroupBoxOSCSettings.Controls.Add(Me.CheckBoxOSCSettings)
        Me.GroupBoxOSCSettings.Controls.Add(Me.TextBoxOSCXRnd)
        Me.GroupBoxOSCSettings.Controls.Add(Me.LabelOSCXRnd)
        Me.GroupBoxOSCSettings.Controls.Add(Me.LabelOSCZGRnd)
        Me.GroupBoxOSCSettings.Controls.Add(Me.TextBoxOSCZGRnd)
        Me.GroupBoxOSCSettings.Controls.Add(Me.TextBoxOSCAsyTol)
        Me.GroupBoxOSCSettings.Controls.Add(Me.LabelAssyTol)
        Me.GroupBoxOSCSettings.Controls.Add(Me.TextBoxOSCFabTol)
        Me.GroupBoxOSCSettings.Controls.Add(Me.LabelOSCFabTol)
        Me.GroupBoxOSCSettings.Controls.Add(Me.PictureBoxOSCCSettings)
        Me.GroupBoxOSCSettings.Location = New System.Drawing.Point(8, 88)
        Me.GroupBoxOSCSettings.Name = "GroupBoxOSCSettings"
        Me.GroupBoxOSCSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxOSCSettings.TabIndex = 10
        Me.GroupBoxOSCSettings.TabStop = False
        Me.GroupBoxOSCSettings.Text = "Spacing and Tolerance Settings"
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
        'PictureBoxOSCJlSettings
        '
        Me.PictureBoxOSCJlSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxOSCJlSettings.Image = CType(resources.GetObject("PictureBoxOSCJlSettings.Image"), System.Drawing.Image)
        Me.PictureBoxOSCJlSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxOSCJlSettings.Name = "PictureBoxOSCJlSettings"
        Me.PictureBoxOSCJlSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxOSCJlSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxOSCJlSettings.TabIndex = 410
        Me.PictureBoxOSCJlSettings.TabStop = False
        '
        'PictureBoxOSCSSettings
        '
        Me.PictureBoxOSCSSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxOSCSSettings.Image = CType(resources.GetObject("PictureBoxOSCSSettings.Image"), System.Drawing.Image)
        Me.PictureBoxOSCSSettings.Location = New System.Drawing.Point(184, 72)
        Me.PictureBoxOSCSSettings.Name = "PictureBoxOSCSSettings"
        Me.PictureBoxOSCSSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxOSCSSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxOSCSSettings.TabIndex = 409
        Me.PictureBoxOSCSSettings.TabStop = False
        '
        'LabelOSCMinGx
        '
        Me.LabelOSCMinGx.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCMinGx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCMinGx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCMinGx.Location = New System.Drawing.Point(16, 152)
        Me.LabelOSCMinGx.Name = "LabelOSCMinGx"
        Me.LabelOSCMinGx.Size = New System.Drawing.Size(104, 16)
        Me.LabelOSCMinGx.TabIndex = 408
        Me.LabelOSCMinGx.Text = "Min. Allowable GX"
        Me.LabelOSCMinGx.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxOSCminGX
        '
        Me.TextBoxOSCminGX.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCminGX.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxOSCminGX.Name = "TextBoxOSCminGX"
        Me.TextBoxOSCminGX.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCminGX.TabIndex = 18
        Me.TextBoxOSCminGX.Text = ""
        Me.TextBoxOSCminGX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxOSCMinG
        '
        Me.TextBoxOSCMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCMinG.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxOSCMinG.Name = "TextBoxOSCMinG"
        Me.TextBoxOSCMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCMinG.TabIndex = 17
        Me.TextBoxOSCMinG.Text = ""
        Me.TextBoxOSCMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOSCMinG
        '
        Me.LabelOSCMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCMinG.Location = New System.Drawing.Point(8, 128)
        Me.LabelOSCMinG.Name = "LabelOSCMinG"
        Me.LabelOSCMinG.Size = New System.Drawing.Size(112, 16)
        Me.LabelOSCMinG.TabIndex = 387
        Me.LabelOSCMinG.Text = "Min. Allowable G"
        Me.LabelOSCMinG.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'CheckBoxOSCSettings
        '
        Me.CheckBoxOSCSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxOSCSettings.Name = "CheckBoxOSCSettings"
        Me.CheckBoxOSCSettings.Size = New System.Drawing.Size(128, 16)
        Me.CheckBoxOSCSettings.TabIndex = 11
        Me.CheckBoxOSCSettings.TabStop = False
        Me.CheckBoxOSCSettings.Text = "use my settings"
        '
        'TextBoxOSCXRnd
        '
        Me.TextBoxOSCXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCXRnd.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxOSCXRnd.Name = "TextBoxOSCXRnd"
        Me.TextBoxOSCXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCXRnd.TabIndex = 16
        Me.TextBoxOSCXRnd.Text = ""
        Me.TextBoxOSCXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOSCXRnd
        '
        Me.LabelOSCXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCXRnd.Location = New System.Drawing.Point(48, 104)
        Me.LabelOSCXRnd.Name = "LabelOSCXRnd"
        Me.LabelOSCXRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelOSCXRnd.TabIndex = 288
        Me.LabelOSCXRnd.Text = "X/Y Roundoff"
        Me.LabelOSCXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelOSCZGRnd
        '
        Me.LabelOSCZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelOSCZGRnd.Location = New System.Drawing.Point(48, 80)
        Me.LabelOSCZGRnd.Name = "LabelOSCZGRnd"
        Me.LabelOSCZGRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelOSCZGRnd.TabIndex = 290
        Me.LabelOSCZGRnd.Text = "C Roundoff"
        Me.LabelOSCZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxOSCZGRnd
        '
        Me.TextBoxOSCZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCZGRnd.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxOSCZGRnd.Name = "TextBoxOSCZGRnd"
        Me.TextBoxOSCZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCZGRnd.TabIndex = 15
        Me.TextBoxOSCZGRnd.Text = ""
        Me.TextBoxOSCZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxOSCAsyTol
        '
        Me.TextBoxOSCAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCAsyTol.Location = New System.Drawing.Point(128, 48)
        Me.TextBoxOSCAsyTol.Name = "TextBoxOSCAsyTol"
        Me.TextBoxOSCAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCAsyTol.TabIndex = 14
        Me.TextBoxOSCAsyTol.Text = ""
        Me.TextBoxOSCAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'TextBoxOSCFabTol
        '
        Me.TextBoxOSCFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxOSCFabTol.Location = New System.Drawing.Point(128, 24)
        Me.TextBoxOSCFabTol.Name = "TextBoxOSCFabTol"
        Me.TextBoxOSCFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxOSCFabTol.TabIndex = 13
        Me.TextBoxOSCFabTol.Text = ""
        Me.TextBoxOSCFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelOSCFabTol
        '
        Me.LabelOSCFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelOSCFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelOSCFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelOSCFabTol.Location = New System.Drawing.Point(16, 24)
        Me.LabelOSCFabTol.Name = "LabelOSCFabTol"
        Me.LabelOSCFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelOSCFabTol.TabIndex = 151
        Me.LabelOSCFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelOSCFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBoxOSCCSettings
        '
        Me.PictureBoxOSCCSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxOSCCSettings.Image = CType(resources.GetObject("PictureBoxOSCCSettings.Image"), System.Drawing.Image)
        Me.PictureBoxOSCCSettings.Location = New System.Drawing.Point(184, 72)
        Me.PictureBoxOSCCSettings.Name = "PictureBoxOSCCSettings"
        Me.PictureBoxOSCCSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxOSCCSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxOSCCSettings.TabIndex = 397
        Me.PictureBoxOSCCSettings.TabStop = False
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
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'LabelUserProfile
        '
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 328)
        Me.LabelUserProfile.Name = "LabelUserProfile"
        Me.LabelUserProfile.Size = New System.Drawing.Size(712, 16)
        Me.LabelUserProfile.TabIndex = 30
        '
        'ComboBoxOSCType
        '
        Me.ComboBoxOSCType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOSCType.Items.AddRange(New Object() {"Corner concave", "Side flat/concave", "J lead", "L bend"})
        Me.ComboBoxOSCType.Location = New System.Drawing.Point(136, 56)
        Me.ComboBoxOSCType.Name = "ComboBoxOSCType"
        Me.ComboBoxOSCType.Size = New System.Drawing.Size(224, 21)
        Me.ComboBoxOSCType.TabIndex = 2
        '
        'LabelOSCType
        '
        Me.LabelOSCType.Location = New System.Drawing.Point(8, 56)
        Me.LabelOSCType.Name = "LabelOSCType"
        Me.LabelOSCType.Size = New System.Drawing.Size(120, 16)
        Me.LabelOSCType.TabIndex = 435
        Me.LabelOSCType.Text = "Settings for lead style:"
        Me.LabelOSCType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 648
        Me.Label4.Text = "Default Library:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'OSCPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 365)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.ComboBoxOSCType)
        Me.Controls.Add(Me.LabelOSCType)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxOSCSettings)
        Me.Controls.Add(Me.GroupBoxOSCEnviron)
        Me.MinimumSize = New System.Drawing.Size(736, 392)
        Me.Name = "OSCPref"
        Me.ShowInTaskbar = False
        Me.Text = "Oscillator Preferences"
        Me.GroupBoxOSCEnviron.ResumeLayout(False)
        Me.PanelPriphery.ResumeLayout(False)
        Me.GroupBoxOSCSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
