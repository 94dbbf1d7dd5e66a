Partial Class BGAPref
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BGAPref))
        Me.GroupBoxBGASettings = New System.Windows.Forms.GroupBox
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.LabelBGAMinGx = New System.Windows.Forms.Label
        Me.TextBoxBGAMinGX = New System.Windows.Forms.TextBox
        Me.TextBoxBGAAsyTol = New System.Windows.Forms.TextBox
        Me.LabelBGAAssyTol = New System.Windows.Forms.Label
        Me.TextBoxBGAFabTol = New System.Windows.Forms.TextBox
        Me.LabelBGAFabTol = New System.Windows.Forms.Label
        Me.LabelXRnd = New System.Windows.Forms.Label
        Me.TextBoxXRnd = New System.Windows.Forms.TextBox
        Me.TextBoxBallPercent = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBoxBGASettings = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.ComboBoxBGABall = New System.Windows.Forms.ComboBox
        Me.LabelBGASettings = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.RadioButtonCBalls = New System.Windows.Forms.RadioButton
        Me.RadioButtonNCBalls = New System.Windows.Forms.RadioButton
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.GroupBoxBGASettings.SuspendLayout()
        Me.PanelSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxBGASettings
        '
        Me.GroupBoxBGASettings.Controls.Add(Me.PanelSettings)
        Me.GroupBoxBGASettings.Controls.Add(Me.CheckBoxBGASettings)
        Me.GroupBoxBGASettings.Controls.Add(Me.PictureBox1)
        Me.GroupBoxBGASettings.Controls.Add(Me.CheckBoxHinName)
        Me.GroupBoxBGASettings.Location = New System.Drawing.Point(8, 96)
        Me.GroupBoxBGASettings.Name = "GroupBoxBGASettings"
        Me.GroupBoxBGASettings.Size = New System.Drawing.Size(352, 232)
        Me.GroupBoxBGASettings.TabIndex = 10
        Me.GroupBoxBGASettings.TabStop = False
        Me.GroupBoxBGASettings.Text = "Settings"
        '
        'PanelSettings
        '
        Me.PanelSettings.Controls.Add(Me.LabelBGAMinGx)
        Me.PanelSettings.Controls.Add(Me.TextBoxBGAMinGX)
        Me.PanelSettings.Controls.Add(Me.TextBoxBGAAsyTol)
        Me.PanelSettings.Controls.Add(Me.LabelBGAAssyTol)
        Me.PanelSettings.Controls.Add(Me.TextBoxBGAFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelBGAFabTol)
        Me.PanelSettings.Controls.Add(Me.LabelXRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxXRnd)
        Me.PanelSettings.Controls.Add(Me.TextBoxBallPercent)
        Me.PanelSettings.Controls.Add(Me.Label1)
        Me.PanelSettings.Location = New System.Drawing.Point(16, 24)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Size = New System.Drawing.Size(160, 136)
        Me.PanelSettings.TabIndex = 20
        '
        'LabelBGAMinGx
        '
        Me.LabelBGAMinGx.BackColor = System.Drawing.SystemColors.Control
        Me.LabelBGAMinGx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBGAMinGx.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelBGAMinGx.Location = New System.Drawing.Point(0, 112)
        Me.LabelBGAMinGx.Name = "LabelBGAMinGx"
        Me.LabelBGAMinGx.Size = New System.Drawing.Size(104, 16)
        Me.LabelBGAMinGx.TabIndex = 414
        Me.LabelBGAMinGx.Text = "Min. Allowable GX"
        Me.LabelBGAMinGx.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxBGAMinGX
        '
        Me.TextBoxBGAMinGX.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBGAMinGX.Location = New System.Drawing.Point(112, 112)
        Me.TextBoxBGAMinGX.Name = "TextBoxBGAMinGX"
        Me.TextBoxBGAMinGX.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxBGAMinGX.TabIndex = 25
        Me.TextBoxBGAMinGX.Text = ""
        Me.TextBoxBGAMinGX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxBGAAsyTol
        '
        Me.TextBoxBGAAsyTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBGAAsyTol.Location = New System.Drawing.Point(112, 24)
        Me.TextBoxBGAAsyTol.Name = "TextBoxBGAAsyTol"
        Me.TextBoxBGAAsyTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxBGAAsyTol.TabIndex = 22
        Me.TextBoxBGAAsyTol.Text = ""
        Me.TextBoxBGAAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelBGAAssyTol
        '
        Me.LabelBGAAssyTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelBGAAssyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBGAAssyTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LabelBGAAssyTol.Location = New System.Drawing.Point(0, 24)
        Me.LabelBGAAssyTol.Name = "LabelBGAAssyTol"
        Me.LabelBGAAssyTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelBGAAssyTol.TabIndex = 413
        Me.LabelBGAAssyTol.Text = "Placement Tol. (±)"
        Me.LabelBGAAssyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxBGAFabTol
        '
        Me.TextBoxBGAFabTol.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBGAFabTol.Location = New System.Drawing.Point(112, 0)
        Me.TextBoxBGAFabTol.Name = "TextBoxBGAFabTol"
        Me.TextBoxBGAFabTol.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxBGAFabTol.TabIndex = 21
        Me.TextBoxBGAFabTol.Text = ""
        Me.TextBoxBGAFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelBGAFabTol
        '
        Me.LabelBGAFabTol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelBGAFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBGAFabTol.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LabelBGAFabTol.Location = New System.Drawing.Point(0, 0)
        Me.LabelBGAFabTol.Name = "LabelBGAFabTol"
        Me.LabelBGAFabTol.Size = New System.Drawing.Size(104, 16)
        Me.LabelBGAFabTol.TabIndex = 412
        Me.LabelBGAFabTol.Text = "Fabrication Tol. (±)"
        Me.LabelBGAFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelXRnd
        '
        Me.LabelXRnd.Location = New System.Drawing.Point(0, 88)
        Me.LabelXRnd.Name = "LabelXRnd"
        Me.LabelXRnd.Size = New System.Drawing.Size(104, 16)
        Me.LabelXRnd.TabIndex = 408
        Me.LabelXRnd.Text = "Pad Roundoff"
        Me.LabelXRnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxXRnd
        '
        Me.TextBoxXRnd.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxXRnd.Location = New System.Drawing.Point(112, 88)
        Me.TextBoxXRnd.Name = "TextBoxXRnd"
        Me.TextBoxXRnd.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxXRnd.TabIndex = 24
        Me.TextBoxXRnd.Text = ""
        Me.TextBoxXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxBallPercent
        '
        Me.TextBoxBallPercent.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBallPercent.Location = New System.Drawing.Point(112, 56)
        Me.TextBoxBallPercent.Name = "TextBoxBallPercent"
        Me.TextBoxBallPercent.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxBallPercent.TabIndex = 23
        Me.TextBoxBallPercent.Text = ""
        Me.TextBoxBallPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 32)
        Me.Label1.TabIndex = 405
        Me.Label1.Text = "Periphery Goal (% of Ball Size)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxBGASettings
        '
        Me.CheckBoxBGASettings.Location = New System.Drawing.Point(192, 24)
        Me.CheckBoxBGASettings.Name = "CheckBoxBGASettings"
        Me.CheckBoxBGASettings.Size = New System.Drawing.Size(136, 16)
        Me.CheckBoxBGASettings.TabIndex = 11
        Me.CheckBoxBGASettings.TabStop = False
        Me.CheckBoxBGASettings.Text = "use my settings"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(184, 80)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(160, 144)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 408
        Me.PictureBox1.TabStop = False
        '
        'CheckBoxHinName
        '
        Me.CheckBoxHinName.Checked = True
        Me.CheckBoxHinName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHinName.Location = New System.Drawing.Point(192, 40)
        Me.CheckBoxHinName.Name = "CheckBoxHinName"
        Me.CheckBoxHinName.Size = New System.Drawing.Size(144, 32)
        Me.CheckBoxHinName.TabIndex = 12
        Me.CheckBoxHinName.Text = "Include Height in land pattern name"
        '
        'LabelUnits
        '
        Me.LabelUnits.Location = New System.Drawing.Point(160, 8)
        Me.LabelUnits.Name = "LabelUnits"
        Me.LabelUnits.Size = New System.Drawing.Size(96, 16)
        Me.LabelUnits.TabIndex = 639
        Me.LabelUnits.Text = "(Units are in mm)"
        Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxBGABall
        '
        Me.ComboBoxBGABall.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBGABall.ItemHeight = 13
        Me.ComboBoxBGABall.Items.AddRange(New Object() {"> 0.60mm", "0.40 - 0.59mm", "0.30 - 0.39mm", "0.20 - 0.29mm", "<0.20mm"})
        Me.ComboBoxBGABall.Location = New System.Drawing.Point(136, 64)
        Me.ComboBoxBGABall.MaxDropDownItems = 11
        Me.ComboBoxBGABall.Name = "ComboBoxBGABall"
        Me.ComboBoxBGABall.Size = New System.Drawing.Size(152, 21)
        Me.ComboBoxBGABall.TabIndex = 2
        '
        'LabelBGASettings
        '
        Me.LabelBGASettings.Location = New System.Drawing.Point(-16, 64)
        Me.LabelBGASettings.Name = "LabelBGASettings"
        Me.LabelBGASettings.Size = New System.Drawing.Size(144, 16)
        Me.LabelBGASettings.TabIndex = 50
        Me.LabelBGASettings.Text = "Settings for Nominal Ball:"
        Me.LabelBGASettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.ToolBar1.Size = New System.Drawing.Size(512, 26)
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
        Me.LabelUserProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 336)
        Me.LabelUserProfile.Name = "LabelUserProfile"
        Me.LabelUserProfile.Size = New System.Drawing.Size(496, 16)
        Me.LabelUserProfile.TabIndex = 30
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'RadioButtonCBalls
        '
        Me.RadioButtonCBalls.Location = New System.Drawing.Point(304, 56)
        Me.RadioButtonCBalls.Name = "RadioButtonCBalls"
        Me.RadioButtonCBalls.Size = New System.Drawing.Size(128, 16)
        Me.RadioButtonCBalls.TabIndex = 3
        Me.RadioButtonCBalls.Text = "Collapsable Ball"
        '
        'RadioButtonNCBalls
        '
        Me.RadioButtonNCBalls.Location = New System.Drawing.Point(304, 72)
        Me.RadioButtonNCBalls.Name = "RadioButtonNCBalls"
        Me.RadioButtonNCBalls.Size = New System.Drawing.Size(128, 16)
        Me.RadioButtonNCBalls.TabIndex = 4
        Me.RadioButtonNCBalls.Text = "Non-Collapsable Ball"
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
        Me.ComboBoxLibrary.Size = New System.Drawing.Size(368, 21)
        Me.ComboBoxLibrary.TabIndex = 1
        '
        'LabelLibrary
        '
        Me.LabelLibrary.Location = New System.Drawing.Point(32, 32)
        Me.LabelLibrary.Name = "LabelLibrary"
        Me.LabelLibrary.Size = New System.Drawing.Size(96, 16)
        Me.LabelLibrary.TabIndex = 644
        Me.LabelLibrary.Text = "Default Library:"
        Me.LabelLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BGAPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 365)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.RadioButtonCBalls)
        Me.Controls.Add(Me.RadioButtonNCBalls)
        Me.Controls.Add(Me.LabelUnits)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxBGASettings)
        Me.Controls.Add(Me.LabelBGASettings)
        Me.Controls.Add(Me.ComboBoxBGABall)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(520, 392)
        Me.Name = "BGAPref"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "BGA Preferences"
        Me.GroupBoxBGASettings.ResumeLayout(False)
        Me.PanelSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBoxBGASettings As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxBGASettings As System.Windows.Forms.CheckBox
    Friend WithEvents LabelBGASettings As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBallPercent As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelBGAMinGx As System.Windows.Forms.Label
    Friend WithEvents TextBoxBGAMinGX As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBGAAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelBGAAssyTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxBGAFabTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelBGAFabTol As System.Windows.Forms.Label
    Friend WithEvents RadioButtonNCBalls As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCBalls As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxBGABall As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
End Class
