<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TOPref
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LabelTOAsyTol As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxTOFabTol As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelTOFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxTOAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents LabelTOXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxTOZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelTOZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxTOMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelTOMinG As System.Windows.Forms.Label
    Friend WithEvents TextBoxTOMinG As System.Windows.Forms.TextBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents TextBoxTOXRnd As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxTOSettings As System.Windows.Forms.CheckBox
    Friend WithEvents LabelTOSideGoal As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelTOMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents GroupBoxTO As System.Windows.Forms.GroupBox
    Friend WithEvents LabelTOHeelGoal As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxTOSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents LabelTOCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxTOCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelTOToeGoal As System.Windows.Forms.Label
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxTOEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxTOToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxTOHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxTOEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TOPref))
        Me.GroupBoxTO = New System.Windows.Forms.GroupBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.LabelTOMinGx = New System.Windows.Forms.Label
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.TextBoxTOMinG = New System.Windows.Forms.TextBox
        Me.LabelTOMinG = New System.Windows.Forms.Label
        Me.CheckBoxTOSettings = New System.Windows.Forms.CheckBox
        Me.TextBoxTOMinGx = New System.Windows.Forms.TextBox
        Me.LabelTOZGRnd = New System.Windows.Forms.Label
        Me.TextBoxTOZGRnd = New System.Windows.Forms.TextBox
        Me.TextBoxTOAsyTol = New System.Windows.Forms.TextBox
        Me.LabelTOAsyTol = New System.Windows.Forms.Label
        Me.TextBoxTOFabTol = New System.Windows.Forms.TextBox
        Me.LabelTOFabTol = New System.Windows.Forms.Label
        Me.LabelTOXRnd = New System.Windows.Forms.Label
        Me.TextBoxTOXRnd = New System.Windows.Forms.TextBox
        Me.GroupBoxTOEnviron = New System.Windows.Forms.GroupBox
        Me.LabelEnvironment = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelNameSuffix = New System.Windows.Forms.Label
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
        Me.ComboBoxTOEnviron = New System.Windows.Forms.ComboBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.LabelTOSideGoal = New System.Windows.Forms.Label
        Me.LabelTOHeelGoal = New System.Windows.Forms.Label
        Me.TextBoxTOSideGoal = New System.Windows.Forms.TextBox
        Me.TextBoxTOHeelGoal = New System.Windows.Forms.TextBox
        Me.TextBoxTOToeGoal = New System.Windows.Forms.TextBox
        Me.LabelTOToeGoal = New System.Windows.Forms.Label
        Me.TextBoxTOCYExcess = New System.Windows.Forms.TextBox
        Me.LabelTOCYExcess = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.GroupBoxTO.SuspendLayout()
        Me.GroupBoxTOEnviron.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxTO
        '
        Me.GroupBoxTO.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxTO.Controls.Add(Me.LabelTOMinGx)
        Me.GroupBoxTO.Controls.Add(Me.PictureBox7)
        Me.GroupBoxTO.Controls.Add(Me.TextBoxTOMinG)
        Me.GroupBoxTO.Controls.Add(Me.LabelTOMinG)
        Me.GroupBoxTO.Controls.Add(Me.CheckBoxTOSettings)
        Me.GroupBoxTO.Controls.Add(Me.TextBoxTOMinGx)
        Me.GroupBoxTO.Controls.Add(Me.LabelTOZGRnd)
        Me.GroupBoxTO.Controls.Add(Me.TextBoxTOZGRnd)
        Me.GroupBoxTO.Controls.Add(Me.TextBoxTOAsyTol)
        Me.GroupBoxTO.Controls.Add(Me.LabelTOAsyTol)
        Me.GroupBoxTO.Controls.Add(Me.TextBoxTOFabTol)
        Me.GroupBoxTO.Controls.Add(Me.LabelTOFabTol)
        Me.GroupBoxTO.Controls.Add(Me.LabelTOXRnd)
        Me.GroupBoxTO.Controls.Add(Me.TextBoxTOXRnd)
        Me.GroupBoxTO.Location = New System.Drawing.Point(8, 56)
        Me.GroupBoxTO.Name = "GroupBoxTO"
        Me.GroupBoxTO.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxTO.TabIndex = 10
        Me.GroupBoxTO.TabStop = False
        Me.GroupBoxTO.Text = "Spacing and Tolerance Settings"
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
        'LabelTOMinGx
        '
        Me.LabelTOMinGx.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOMinGx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOMinGx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOMinGx.Location = New System.Drawing.Point(8, 152)
        Me.LabelTOMinGx.Name = "LabelTOMinGx"
        Me.LabelTOMinGx.Size = New System.Drawing.Size(120, 16)
        Me.LabelTOMinGx.TabIndex = 398
        Me.LabelTOMinGx.Text = "Minimum Allowable Gx"
        Me.LabelTOMinGx.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Black
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(184, 80)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(160, 144)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox7.TabIndex = 397
        Me.PictureBox7.TabStop = False
        '
        'TextBoxTOMinG
        '
        Me.TextBoxTOMinG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOMinG.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxTOMinG.Name = "TextBoxTOMinG"
        Me.TextBoxTOMinG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOMinG.TabIndex = 17
        Me.TextBoxTOMinG.Text = ""
        Me.TextBoxTOMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTOMinG
        '
        Me.LabelTOMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOMinG.Location = New System.Drawing.Point(8, 128)
        Me.LabelTOMinG.Name = "LabelTOMinG"
        Me.LabelTOMinG.Size = New System.Drawing.Size(120, 16)
        Me.LabelTOMinG.TabIndex = 387
        Me.LabelTOMinG.Text = "Minimum Allowable G"
        Me.LabelTOMinG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'CheckBoxTOSettings
        '
        Me.CheckBoxTOSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxTOSettings.Name = "CheckBoxTOSettings"
        Me.CheckBoxTOSettings.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxTOSettings.TabIndex = 11
        Me.CheckBoxTOSettings.TabStop = False
        Me.CheckBoxTOSettings.Text = "use my settings"
        '
        'TextBoxTOMinGx
        '
        Me.TextBoxTOMinGx.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOMinGx.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxTOMinGx.Name = "TextBoxTOMinGx"
        Me.TextBoxTOMinGx.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOMinGx.TabIndex = 18
        Me.TextBoxTOMinGx.Text = ""
        Me.TextBoxTOMinGx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTOZGRnd
        '
        Me.LabelTOZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOZGRnd.Location = New System.Drawing.Point(32, 80)
        Me.LabelTOZGRnd.Name = "LabelTOZGRnd"
        Me.LabelTOZGRnd.Size = New System.Drawing.Size(88, 16)
        Me.LabelTOZGRnd.TabIndex = 290
        Me.LabelTOZGRnd.Text = "C Roundoff"
        Me.LabelTOZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxTOZGRnd
        '
        Me.TextBoxTOZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOZGRnd.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxTOZGRnd.Name = "TextBoxTOZGRnd"
        Me.TextBoxTOZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOZGRnd.TabIndex = 15
        Me.TextBoxTOZGRnd.Text = ""
        Me.TextBoxTOZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTOAsyTol
        '
        Me.TextBoxTOAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOAsyTol.Location = New System.Drawing.Point(128, 48)
        Me.TextBoxTOAsyTol.Name = "TextBoxTOAsyTol"
        Me.TextBoxTOAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOAsyTol.TabIndex = 14
        Me.TextBoxTOAsyTol.Text = ""
        Me.TextBoxTOAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTOAsyTol
        '
        Me.LabelTOAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOAsyTol.Location = New System.Drawing.Point(16, 48)
        Me.LabelTOAsyTol.Name = "LabelTOAsyTol"
        Me.LabelTOAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelTOAsyTol.TabIndex = 152
        Me.LabelTOAsyTol.Text = "Placement Tol. (±)"
        Me.LabelTOAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxTOFabTol
        '
        Me.TextBoxTOFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOFabTol.Location = New System.Drawing.Point(128, 24)
        Me.TextBoxTOFabTol.Name = "TextBoxTOFabTol"
        Me.TextBoxTOFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOFabTol.TabIndex = 13
        Me.TextBoxTOFabTol.Text = ""
        Me.TextBoxTOFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTOFabTol
        '
        Me.LabelTOFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelTOFabTol.Location = New System.Drawing.Point(16, 24)
        Me.LabelTOFabTol.Name = "LabelTOFabTol"
        Me.LabelTOFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelTOFabTol.TabIndex = 151
        Me.LabelTOFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelTOFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTOXRnd
        '
        Me.LabelTOXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOXRnd.Location = New System.Drawing.Point(40, 104)
        Me.LabelTOXRnd.Name = "LabelTOXRnd"
        Me.LabelTOXRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelTOXRnd.TabIndex = 288
        Me.LabelTOXRnd.Text = "X/Y Roundoff"
        Me.LabelTOXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxTOXRnd
        '
        Me.TextBoxTOXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOXRnd.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxTOXRnd.Name = "TextBoxTOXRnd"
        Me.TextBoxTOXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOXRnd.TabIndex = 16
        Me.TextBoxTOXRnd.Text = ""
        Me.TextBoxTOXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxTOEnviron
        '
        Me.GroupBoxTOEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxTOEnviron.Controls.Add(Me.Label2)
        Me.GroupBoxTOEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.GroupBoxTOEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.GroupBoxTOEnviron.Controls.Add(Me.ComboBoxTOEnviron)
        Me.GroupBoxTOEnviron.Controls.Add(Me.PictureBox6)
        Me.GroupBoxTOEnviron.Controls.Add(Me.LabelTOSideGoal)
        Me.GroupBoxTOEnviron.Controls.Add(Me.LabelTOHeelGoal)
        Me.GroupBoxTOEnviron.Controls.Add(Me.TextBoxTOSideGoal)
        Me.GroupBoxTOEnviron.Controls.Add(Me.TextBoxTOHeelGoal)
        Me.GroupBoxTOEnviron.Controls.Add(Me.TextBoxTOToeGoal)
        Me.GroupBoxTOEnviron.Controls.Add(Me.LabelTOToeGoal)
        Me.GroupBoxTOEnviron.Controls.Add(Me.TextBoxTOCYExcess)
        Me.GroupBoxTOEnviron.Controls.Add(Me.LabelTOCYExcess)
        Me.GroupBoxTOEnviron.Location = New System.Drawing.Point(368, 56)
        Me.GroupBoxTOEnviron.Name = "GroupBoxTOEnviron"
        Me.GroupBoxTOEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxTOEnviron.TabIndex = 20
        Me.GroupBoxTOEnviron.TabStop = False
        Me.GroupBoxTOEnviron.Text = "Environmental Variables"
        '
        'LabelEnvironment
        '
        Me.LabelEnvironment.Location = New System.Drawing.Point(16, 24)
        Me.LabelEnvironment.Name = "LabelEnvironment"
        Me.LabelEnvironment.Size = New System.Drawing.Size(160, 16)
        Me.LabelEnvironment.TabIndex = 428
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
        Me.Label2.TabIndex = 409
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
        Me.LabelNameSuffix.TabIndex = 408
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
        'ComboBoxTOEnviron
        '
        Me.ComboBoxTOEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxTOEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTOEnviron.ItemHeight = 13
        Me.ComboBoxTOEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxTOEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxTOEnviron.Name = "ComboBoxTOEnviron"
        Me.ComboBoxTOEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxTOEnviron.TabIndex = 21
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(184, 80)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(160, 144)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox6.TabIndex = 398
        Me.PictureBox6.TabStop = False
        '
        'LabelTOSideGoal
        '
        Me.LabelTOSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOSideGoal.Location = New System.Drawing.Point(64, 152)
        Me.LabelTOSideGoal.Name = "LabelTOSideGoal"
        Me.LabelTOSideGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelTOSideGoal.TabIndex = 274
        Me.LabelTOSideGoal.Text = "Side Goal"
        Me.LabelTOSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelTOHeelGoal
        '
        Me.LabelTOHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOHeelGoal.Location = New System.Drawing.Point(64, 128)
        Me.LabelTOHeelGoal.Name = "LabelTOHeelGoal"
        Me.LabelTOHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelTOHeelGoal.TabIndex = 273
        Me.LabelTOHeelGoal.Text = "Heel Goal"
        Me.LabelTOHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxTOSideGoal
        '
        Me.TextBoxTOSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOSideGoal.Location = New System.Drawing.Point(128, 152)
        Me.TextBoxTOSideGoal.Name = "TextBoxTOSideGoal"
        Me.TextBoxTOSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOSideGoal.TabIndex = 26
        Me.TextBoxTOSideGoal.Text = ""
        Me.TextBoxTOSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTOHeelGoal
        '
        Me.TextBoxTOHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOHeelGoal.Location = New System.Drawing.Point(128, 128)
        Me.TextBoxTOHeelGoal.Name = "TextBoxTOHeelGoal"
        Me.TextBoxTOHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOHeelGoal.TabIndex = 25
        Me.TextBoxTOHeelGoal.Text = ""
        Me.TextBoxTOHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTOToeGoal
        '
        Me.TextBoxTOToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOToeGoal.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxTOToeGoal.Name = "TextBoxTOToeGoal"
        Me.TextBoxTOToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOToeGoal.TabIndex = 24
        Me.TextBoxTOToeGoal.Text = ""
        Me.TextBoxTOToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTOToeGoal
        '
        Me.LabelTOToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOToeGoal.Location = New System.Drawing.Point(64, 104)
        Me.LabelTOToeGoal.Name = "LabelTOToeGoal"
        Me.LabelTOToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelTOToeGoal.TabIndex = 272
        Me.LabelTOToeGoal.Text = "Toe Goal"
        Me.LabelTOToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxTOCYExcess
        '
        Me.TextBoxTOCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTOCYExcess.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxTOCYExcess.Name = "TextBoxTOCYExcess"
        Me.TextBoxTOCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTOCYExcess.TabIndex = 23
        Me.TextBoxTOCYExcess.Text = ""
        Me.TextBoxTOCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelTOCYExcess
        '
        Me.LabelTOCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTOCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTOCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelTOCYExcess.Location = New System.Drawing.Point(16, 80)
        Me.LabelTOCYExcess.Name = "LabelTOCYExcess"
        Me.LabelTOCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelTOCYExcess.TabIndex = 153
        Me.LabelTOCYExcess.Text = "Courtyard Excess"
        Me.LabelTOCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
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
        Me.ToolBarButtonSave.ToolTipText = "Save Preferences"
        '
        'LabelUserProfile
        '
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 296)
        Me.LabelUserProfile.Name = "LabelUserProfile"
        Me.LabelUserProfile.Size = New System.Drawing.Size(712, 16)
        Me.LabelUserProfile.TabIndex = 30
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
        Me.LabelLibrary.TabIndex = 650
        Me.LabelLibrary.Text = "Default Library:"
        Me.LabelLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxLibrary
        '
        Me.ComboBoxLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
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
        'TOPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 333)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxTO)
        Me.Controls.Add(Me.GroupBoxTOEnviron)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 360)
        Me.Name = "TOPref"
        Me.ShowInTaskbar = False
        Me.Text = "TO Preferences"
        Me.GroupBoxTO.ResumeLayout(False)
        Me.GroupBoxTOEnviron.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
