<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QFNPref
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LabelPLCMinGx As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents LabelPLCMinGy As System.Windows.Forms.Label
    Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
    Friend WithEvents PanelEnviron As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxQFNEnviron As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxQFNEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents LabelQFNSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
    Friend WithEvents LabelQFNHeelGoal As System.Windows.Forms.Label
    Friend WithEvents TextBoxQFNSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxQFNHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxQFNToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelQFNToeGoal As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents TextBoxQFNCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents LabelQFNCYExcess As System.Windows.Forms.Label
    Friend WithEvents TextBoxQFNXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelQFNXRnd As System.Windows.Forms.Label
    Friend WithEvents GroupBoxQFNSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxQFNminGY As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxQFNminG As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxQFNSettings As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxQFNminGX As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents LabelQFNZGRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxQFNZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxQFNAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelQFNAsyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxQFNFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelQFNFabTol As System.Windows.Forms.Label
    Friend WithEvents LabelPLCMinG As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PanelQFNSettings As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxQFNType As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelQFNType As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents PanelPeriphery As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxQFNNormalEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxQFNPBEnviron As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxQFNOvalSettings As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxQFNRectSettings As System.Windows.Forms.PictureBox
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(QFNPref))
        Me.GroupBoxQFNSettings = New System.Windows.Forms.GroupBox()
        Me.PictureBoxQFNRectSettings = New System.Windows.Forms.PictureBox()
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox()
        Me.PictureBoxQFNOvalSettings = New System.Windows.Forms.PictureBox()
        Me.CheckBoxQFNSettings = New System.Windows.Forms.CheckBox()
        Me.PanelQFNSettings = New System.Windows.Forms.Panel()
        Me.RadioButtonRect = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOval = New System.Windows.Forms.RadioButton()
        Me.LabelPadShape = New System.Windows.Forms.Label()
        Me.LabelPLCMinG = New System.Windows.Forms.Label()
        Me.TextBoxQFNFabTol = New System.Windows.Forms.TextBox()
        Me.TextBoxQFNminGY = New System.Windows.Forms.TextBox()
        Me.TextBoxQFNminGX = New System.Windows.Forms.TextBox()
        Me.LabelQFNFabTol = New System.Windows.Forms.Label()
        Me.LabelQFNXRnd = New System.Windows.Forms.Label()
        Me.LabelPLCMinGy = New System.Windows.Forms.Label()
        Me.TextBoxQFNXRnd = New System.Windows.Forms.TextBox()
        Me.LabelPLCMinGx = New System.Windows.Forms.Label()
        Me.TextBoxQFNAsyTol = New System.Windows.Forms.TextBox()
        Me.TextBoxQFNZGRnd = New System.Windows.Forms.TextBox()
        Me.LabelQFNZGRnd = New System.Windows.Forms.Label()
        Me.LabelQFNAsyTol = New System.Windows.Forms.Label()
        Me.TextBoxQFNminG = New System.Windows.Forms.TextBox()
        Me.GroupBoxQFNEnviron = New System.Windows.Forms.GroupBox()
        Me.LabelEnvironment = New System.Windows.Forms.Label()
        Me.ComboBoxQFNEnviron = New System.Windows.Forms.ComboBox()
        Me.PanelEnviron = New System.Windows.Forms.Panel()
        Me.PanelPeriphery = New System.Windows.Forms.Panel()
        Me.PictureBoxQFNPBEnviron = New System.Windows.Forms.PictureBox()
        Me.LabelQFNCYExcess = New System.Windows.Forms.Label()
        Me.LabelQFNSideGoal = New System.Windows.Forms.Label()
        Me.LabelQFNHeelGoal = New System.Windows.Forms.Label()
        Me.TextBoxQFNSideGoal = New System.Windows.Forms.TextBox()
        Me.TextBoxQFNHeelGoal = New System.Windows.Forms.TextBox()
        Me.TextBoxQFNToeGoal = New System.Windows.Forms.TextBox()
        Me.LabelQFNToeGoal = New System.Windows.Forms.Label()
        Me.TextBoxQFNCYExcess = New System.Windows.Forms.TextBox()
        Me.LabelNameSuffix = New System.Windows.Forms.Label()
        Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox()
        Me.PictureBoxQFNNormalEnviron = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton()
        Me.LabelUserProfile = New System.Windows.Forms.Label()
        Me.LabelUnits = New System.Windows.Forms.Label()
        Me.ComboBoxQFNType = New System.Windows.Forms.ComboBox()
        Me.LabelQFNType = New System.Windows.Forms.Label()
        Me.LabelLibrary = New System.Windows.Forms.Label()
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox()
        Me.GroupBoxQFNSettings.SuspendLayout()
        Me.PanelQFNSettings.SuspendLayout()
        Me.GroupBoxQFNEnviron.SuspendLayout()
        Me.PanelEnviron.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxQFNSettings
        '
        Me.GroupBoxQFNSettings.Controls.Add(Me.PictureBoxQFNRectSettings)
        Me.GroupBoxQFNSettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxQFNSettings.Controls.Add(Me.PictureBoxQFNOvalSettings)
        Me.GroupBoxQFNSettings.Controls.Add(Me.CheckBoxQFNSettings)
        Me.GroupBoxQFNSettings.Controls.Add(Me.PanelQFNSettings)
        Me.GroupBoxQFNSettings.Location = New System.Drawing.Point(8, 80)
        Me.GroupBoxQFNSettings.Name = "GroupBoxQFNSettings"
        Me.GroupBoxQFNSettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxQFNSettings.TabIndex = 10
        Me.GroupBoxQFNSettings.TabStop = False
        Me.GroupBoxQFNSettings.Text = "Spacing and Tolerance Settings"
        '
        'PictureBoxQFNRectSettings
        '
        Me.PictureBoxQFNRectSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxQFNRectSettings.Image = CType(resources.GetObject("PictureBoxQFNRectSettings.Image"), System.Drawing.Image)
        Me.PictureBoxQFNRectSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxQFNRectSettings.Name = "PictureBoxQFNRectSettings"
        Me.PictureBoxQFNRectSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxQFNRectSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxQFNRectSettings.TabIndex = 401
        Me.PictureBoxQFNRectSettings.TabStop = False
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
        'PictureBoxQFNOvalSettings
        '
        Me.PictureBoxQFNOvalSettings.BackColor = System.Drawing.Color.Black
        Me.PictureBoxQFNOvalSettings.Image = CType(resources.GetObject("PictureBoxQFNOvalSettings.Image"), System.Drawing.Image)
        Me.PictureBoxQFNOvalSettings.Location = New System.Drawing.Point(184, 80)
        Me.PictureBoxQFNOvalSettings.Name = "PictureBoxQFNOvalSettings"
        Me.PictureBoxQFNOvalSettings.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxQFNOvalSettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxQFNOvalSettings.TabIndex = 397
        Me.PictureBoxQFNOvalSettings.TabStop = False
        '
        'CheckBoxQFNSettings
        '
        Me.CheckBoxQFNSettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxQFNSettings.Name = "CheckBoxQFNSettings"
        Me.CheckBoxQFNSettings.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxQFNSettings.TabIndex = 11
        Me.CheckBoxQFNSettings.TabStop = False
        Me.CheckBoxQFNSettings.Text = "use my settings"
        '
        'PanelQFNSettings
        '
        Me.PanelQFNSettings.Controls.Add(Me.RadioButtonRect)
        Me.PanelQFNSettings.Controls.Add(Me.RadioButtonOval)
        Me.PanelQFNSettings.Controls.Add(Me.LabelPadShape)
        Me.PanelQFNSettings.Controls.Add(Me.LabelPLCMinG)
        Me.PanelQFNSettings.Controls.Add(Me.TextBoxQFNFabTol)
        Me.PanelQFNSettings.Controls.Add(Me.TextBoxQFNminGY)
        Me.PanelQFNSettings.Controls.Add(Me.TextBoxQFNminGX)
        Me.PanelQFNSettings.Controls.Add(Me.LabelQFNFabTol)
        Me.PanelQFNSettings.Controls.Add(Me.LabelQFNXRnd)
        Me.PanelQFNSettings.Controls.Add(Me.LabelPLCMinGy)
        Me.PanelQFNSettings.Controls.Add(Me.TextBoxQFNXRnd)
        Me.PanelQFNSettings.Controls.Add(Me.LabelPLCMinGx)
        Me.PanelQFNSettings.Controls.Add(Me.TextBoxQFNAsyTol)
        Me.PanelQFNSettings.Controls.Add(Me.TextBoxQFNZGRnd)
        Me.PanelQFNSettings.Controls.Add(Me.LabelQFNZGRnd)
        Me.PanelQFNSettings.Controls.Add(Me.LabelQFNAsyTol)
        Me.PanelQFNSettings.Controls.Add(Me.TextBoxQFNminG)
        Me.PanelQFNSettings.Location = New System.Drawing.Point(8, 24)
        Me.PanelQFNSettings.Name = "PanelQFNSettings"
        Me.PanelQFNSettings.Size = New System.Drawing.Size(168, 200)
        Me.PanelQFNSettings.TabIndex = 13
        '
        'RadioButtonRect
        '
        Me.RadioButtonRect.Location = New System.Drawing.Point(120, 184)
        Me.RadioButtonRect.Name = "RadioButtonRect"
        Me.RadioButtonRect.Size = New System.Drawing.Size(48, 16)
        Me.RadioButtonRect.TabIndex = 21
        Me.RadioButtonRect.Text = "Rect."
        '
        'RadioButtonOval
        '
        Me.RadioButtonOval.Checked = True
        Me.RadioButtonOval.Location = New System.Drawing.Point(120, 168)
        Me.RadioButtonOval.Name = "RadioButtonOval"
        Me.RadioButtonOval.Size = New System.Drawing.Size(48, 16)
        Me.RadioButtonOval.TabIndex = 20
        Me.RadioButtonOval.TabStop = True
        Me.RadioButtonOval.Text = "Oval"
        '
        'LabelPadShape
        '
        Me.LabelPadShape.Location = New System.Drawing.Point(48, 176)
        Me.LabelPadShape.Name = "LabelPadShape"
        Me.LabelPadShape.Size = New System.Drawing.Size(64, 16)
        Me.LabelPadShape.TabIndex = 522
        Me.LabelPadShape.Text = "Pad Shape"
        Me.LabelPadShape.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelPLCMinG
        '
        Me.LabelPLCMinG.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinG.Location = New System.Drawing.Point(8, 96)
        Me.LabelPLCMinG.Name = "LabelPLCMinG"
        Me.LabelPLCMinG.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCMinG.TabIndex = 403
        Me.LabelPLCMinG.Text = "Min. Allowable G"
        Me.LabelPLCMinG.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFNFabTol
        '
        Me.TextBoxQFNFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNFabTol.Location = New System.Drawing.Point(120, 0)
        Me.TextBoxQFNFabTol.Name = "TextBoxQFNFabTol"
        Me.TextBoxQFNFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNFabTol.TabIndex = 13
        Me.TextBoxQFNFabTol.Text = ""
        Me.TextBoxQFNFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxQFNminGY
        '
        Me.TextBoxQFNminGY.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNminGY.Location = New System.Drawing.Point(120, 144)
        Me.TextBoxQFNminGY.Name = "TextBoxQFNminGY"
        Me.TextBoxQFNminGY.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNminGY.TabIndex = 19
        Me.TextBoxQFNminGY.Text = ""
        Me.TextBoxQFNminGY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxQFNminGX
        '
        Me.TextBoxQFNminGX.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNminGX.Location = New System.Drawing.Point(120, 120)
        Me.TextBoxQFNminGX.Name = "TextBoxQFNminGX"
        Me.TextBoxQFNminGX.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNminGX.TabIndex = 18
        Me.TextBoxQFNminGX.Text = ""
        Me.TextBoxQFNminGX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelQFNFabTol
        '
        Me.LabelQFNFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelQFNFabTol.Location = New System.Drawing.Point(8, 0)
        Me.LabelQFNFabTol.Name = "LabelQFNFabTol"
        Me.LabelQFNFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelQFNFabTol.TabIndex = 151
        Me.LabelQFNFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelQFNFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelQFNXRnd
        '
        Me.LabelQFNXRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNXRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFNXRnd.Location = New System.Drawing.Point(32, 72)
        Me.LabelQFNXRnd.Name = "LabelQFNXRnd"
        Me.LabelQFNXRnd.Size = New System.Drawing.Size(72, 16)
        Me.LabelQFNXRnd.TabIndex = 288
        Me.LabelQFNXRnd.Text = "X/Y Roundoff"
        Me.LabelQFNXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelPLCMinGy
        '
        Me.LabelPLCMinGy.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinGy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinGy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinGy.Location = New System.Drawing.Point(8, 144)
        Me.LabelPLCMinGy.Name = "LabelPLCMinGy"
        Me.LabelPLCMinGy.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCMinGy.TabIndex = 405
        Me.LabelPLCMinGy.Text = "Min. Allowable GY"
        Me.LabelPLCMinGy.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFNXRnd
        '
        Me.TextBoxQFNXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNXRnd.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxQFNXRnd.Name = "TextBoxQFNXRnd"
        Me.TextBoxQFNXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNXRnd.TabIndex = 16
        Me.TextBoxQFNXRnd.Text = ""
        Me.TextBoxQFNXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelPLCMinGx
        '
        Me.LabelPLCMinGx.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPLCMinGx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPLCMinGx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelPLCMinGx.Location = New System.Drawing.Point(8, 120)
        Me.LabelPLCMinGx.Name = "LabelPLCMinGx"
        Me.LabelPLCMinGx.Size = New System.Drawing.Size(104, 16)
        Me.LabelPLCMinGx.TabIndex = 404
        Me.LabelPLCMinGx.Text = "Min. Allowable GX"
        Me.LabelPLCMinGx.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFNAsyTol
        '
        Me.TextBoxQFNAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNAsyTol.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxQFNAsyTol.Name = "TextBoxQFNAsyTol"
        Me.TextBoxQFNAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNAsyTol.TabIndex = 14
        Me.TextBoxQFNAsyTol.Text = ""
        Me.TextBoxQFNAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxQFNZGRnd
        '
        Me.TextBoxQFNZGRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNZGRnd.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxQFNZGRnd.Name = "TextBoxQFNZGRnd"
        Me.TextBoxQFNZGRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNZGRnd.TabIndex = 15
        Me.TextBoxQFNZGRnd.Text = ""
        Me.TextBoxQFNZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelQFNZGRnd
        '
        Me.LabelQFNZGRnd.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFNZGRnd.Location = New System.Drawing.Point(24, 48)
        Me.LabelQFNZGRnd.Name = "LabelQFNZGRnd"
        Me.LabelQFNZGRnd.Size = New System.Drawing.Size(88, 16)
        Me.LabelQFNZGRnd.TabIndex = 290
        Me.LabelQFNZGRnd.Text = "C Roundoff"
        Me.LabelQFNZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelQFNAsyTol
        '
        Me.LabelQFNAsyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNAsyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNAsyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFNAsyTol.Location = New System.Drawing.Point(8, 24)
        Me.LabelQFNAsyTol.Name = "LabelQFNAsyTol"
        Me.LabelQFNAsyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelQFNAsyTol.TabIndex = 152
        Me.LabelQFNAsyTol.Text = "Placement Tol. (±)"
        Me.LabelQFNAsyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxQFNminG
        '
        Me.TextBoxQFNminG.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNminG.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxQFNminG.Name = "TextBoxQFNminG"
        Me.TextBoxQFNminG.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNminG.TabIndex = 17
        Me.TextBoxQFNminG.Text = ""
        Me.TextBoxQFNminG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBoxQFNEnviron
        '
        Me.GroupBoxQFNEnviron.Controls.Add(Me.LabelEnvironment)
        Me.GroupBoxQFNEnviron.Controls.Add(Me.ComboBoxQFNEnviron)
        Me.GroupBoxQFNEnviron.Controls.Add(Me.PanelEnviron)
        Me.GroupBoxQFNEnviron.Location = New System.Drawing.Point(368, 80)
        Me.GroupBoxQFNEnviron.Name = "GroupBoxQFNEnviron"
        Me.GroupBoxQFNEnviron.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxQFNEnviron.TabIndex = 30
        Me.GroupBoxQFNEnviron.TabStop = False
        Me.GroupBoxQFNEnviron.Text = "Environmental Variables"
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
        'ComboBoxQFNEnviron
        '
        Me.ComboBoxQFNEnviron.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxQFNEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxQFNEnviron.ItemHeight = 13
        Me.ComboBoxQFNEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
        Me.ComboBoxQFNEnviron.Location = New System.Drawing.Point(184, 24)
        Me.ComboBoxQFNEnviron.Name = "ComboBoxQFNEnviron"
        Me.ComboBoxQFNEnviron.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxQFNEnviron.TabIndex = 31
        '
        'PanelEnviron
        '
        Me.PanelEnviron.Controls.Add(Me.PanelPeriphery)
        Me.PanelEnviron.Controls.Add(Me.PictureBoxQFNPBEnviron)
        Me.PanelEnviron.Controls.Add(Me.LabelQFNCYExcess)
        Me.PanelEnviron.Controls.Add(Me.LabelQFNSideGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelQFNHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFNSideGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFNHeelGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFNToeGoal)
        Me.PanelEnviron.Controls.Add(Me.LabelQFNToeGoal)
        Me.PanelEnviron.Controls.Add(Me.TextBoxQFNCYExcess)
        Me.PanelEnviron.Controls.Add(Me.LabelNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.TextBoxNameSuffix)
        Me.PanelEnviron.Controls.Add(Me.PictureBoxQFNNormalEnviron)
        Me.PanelEnviron.Controls.Add(Me.Label2)
        Me.PanelEnviron.Location = New System.Drawing.Point(8, 48)
        Me.PanelEnviron.Name = "PanelEnviron"
        Me.PanelEnviron.Size = New System.Drawing.Size(336, 176)
        Me.PanelEnviron.TabIndex = 32
        '
        'PanelPeriphery
        '
        Me.PanelPeriphery.Location = New System.Drawing.Point(0, 48)
        Me.PanelPeriphery.Name = "PanelPeriphery"
        Me.PanelPeriphery.Size = New System.Drawing.Size(168, 48)
        Me.PanelPeriphery.TabIndex = 432
        '
        'PictureBoxQFNPBEnviron
        '
        Me.PictureBoxQFNPBEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxQFNPBEnviron.Image = CType(resources.GetObject("PictureBoxQFNPBEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxQFNPBEnviron.Location = New System.Drawing.Point(176, 32)
        Me.PictureBoxQFNPBEnviron.Name = "PictureBoxQFNPBEnviron"
        Me.PictureBoxQFNPBEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxQFNPBEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxQFNPBEnviron.TabIndex = 433
        Me.PictureBoxQFNPBEnviron.TabStop = False
        '
        'LabelQFNCYExcess
        '
        Me.LabelQFNCYExcess.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNCYExcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNCYExcess.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFNCYExcess.Location = New System.Drawing.Point(8, 24)
        Me.LabelQFNCYExcess.Name = "LabelQFNCYExcess"
        Me.LabelQFNCYExcess.Size = New System.Drawing.Size(104, 16)
        Me.LabelQFNCYExcess.TabIndex = 153
        Me.LabelQFNCYExcess.Text = "Courtyard Excess"
        Me.LabelQFNCYExcess.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelQFNSideGoal
        '
        Me.LabelQFNSideGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNSideGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNSideGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFNSideGoal.Location = New System.Drawing.Point(8, 96)
        Me.LabelQFNSideGoal.Name = "LabelQFNSideGoal"
        Me.LabelQFNSideGoal.Size = New System.Drawing.Size(104, 16)
        Me.LabelQFNSideGoal.TabIndex = 274
        Me.LabelQFNSideGoal.Text = "Side Goal"
        Me.LabelQFNSideGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelQFNHeelGoal
        '
        Me.LabelQFNHeelGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFNHeelGoal.Location = New System.Drawing.Point(56, 72)
        Me.LabelQFNHeelGoal.Name = "LabelQFNHeelGoal"
        Me.LabelQFNHeelGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelQFNHeelGoal.TabIndex = 273
        Me.LabelQFNHeelGoal.Text = "Heel Goal"
        Me.LabelQFNHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFNSideGoal
        '
        Me.TextBoxQFNSideGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNSideGoal.Location = New System.Drawing.Point(120, 96)
        Me.TextBoxQFNSideGoal.Name = "TextBoxQFNSideGoal"
        Me.TextBoxQFNSideGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNSideGoal.TabIndex = 36
        Me.TextBoxQFNSideGoal.Text = ""
        Me.TextBoxQFNSideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxQFNHeelGoal
        '
        Me.TextBoxQFNHeelGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNHeelGoal.Location = New System.Drawing.Point(120, 72)
        Me.TextBoxQFNHeelGoal.Name = "TextBoxQFNHeelGoal"
        Me.TextBoxQFNHeelGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNHeelGoal.TabIndex = 35
        Me.TextBoxQFNHeelGoal.Text = ""
        Me.TextBoxQFNHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxQFNToeGoal
        '
        Me.TextBoxQFNToeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNToeGoal.Location = New System.Drawing.Point(120, 48)
        Me.TextBoxQFNToeGoal.Name = "TextBoxQFNToeGoal"
        Me.TextBoxQFNToeGoal.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNToeGoal.TabIndex = 34
        Me.TextBoxQFNToeGoal.Text = ""
        Me.TextBoxQFNToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelQFNToeGoal
        '
        Me.LabelQFNToeGoal.BackColor = System.Drawing.SystemColors.Control
        Me.LabelQFNToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelQFNToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelQFNToeGoal.Location = New System.Drawing.Point(56, 48)
        Me.LabelQFNToeGoal.Name = "LabelQFNToeGoal"
        Me.LabelQFNToeGoal.Size = New System.Drawing.Size(56, 16)
        Me.LabelQFNToeGoal.TabIndex = 272
        Me.LabelQFNToeGoal.Text = "Toe Goal"
        Me.LabelQFNToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxQFNCYExcess
        '
        Me.TextBoxQFNCYExcess.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxQFNCYExcess.Location = New System.Drawing.Point(120, 24)
        Me.TextBoxQFNCYExcess.Name = "TextBoxQFNCYExcess"
        Me.TextBoxQFNCYExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxQFNCYExcess.TabIndex = 33
        Me.TextBoxQFNCYExcess.Text = ""
        Me.TextBoxQFNCYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'PictureBoxQFNNormalEnviron
        '
        Me.PictureBoxQFNNormalEnviron.BackColor = System.Drawing.Color.Black
        Me.PictureBoxQFNNormalEnviron.Image = CType(resources.GetObject("PictureBoxQFNNormalEnviron.Image"), System.Drawing.Image)
        Me.PictureBoxQFNNormalEnviron.Location = New System.Drawing.Point(176, 32)
        Me.PictureBoxQFNNormalEnviron.Name = "PictureBoxQFNNormalEnviron"
        Me.PictureBoxQFNNormalEnviron.Size = New System.Drawing.Size(160, 144)
        Me.PictureBoxQFNNormalEnviron.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBoxQFNNormalEnviron.TabIndex = 398
        Me.PictureBoxQFNNormalEnviron.TabStop = False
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
        Me.ToolBar1.TabIndex = 0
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
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 320)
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
        'ComboBoxQFNType
        '
        Me.ComboBoxQFNType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxQFNType.Items.AddRange(New Object() {"Normal Leads", "Pullback Leads"})
        Me.ComboBoxQFNType.Location = New System.Drawing.Point(136, 56)
        Me.ComboBoxQFNType.Name = "ComboBoxQFNType"
        Me.ComboBoxQFNType.Size = New System.Drawing.Size(280, 21)
        Me.ComboBoxQFNType.TabIndex = 2
        '
        'LabelQFNType
        '
        Me.LabelQFNType.Location = New System.Drawing.Point(56, 56)
        Me.LabelQFNType.Name = "LabelQFNType"
        Me.LabelQFNType.Size = New System.Drawing.Size(72, 16)
        Me.LabelQFNType.TabIndex = 642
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
        'QFNPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(728, 349)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.ComboBoxQFNType)
        Me.Controls.Add(Me.LabelQFNType)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxQFNSettings)
        Me.Controls.Add(Me.GroupBoxQFNEnviron)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(736, 376)
        Me.Name = "QFNPref"
        Me.ShowInTaskbar = False
        Me.Text = "QFN Preferences"
        Me.GroupBoxQFNSettings.ResumeLayout(False)
        Me.PanelQFNSettings.ResumeLayout(False)
        Me.GroupBoxQFNEnviron.ResumeLayout(False)
        Me.PanelEnviron.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
