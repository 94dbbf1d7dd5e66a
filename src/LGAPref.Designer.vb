Partial Class LGAPref
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents LabelLibrary As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(LGAPref))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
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
        Me.ToolBar1.Size = New System.Drawing.Size(624, 26)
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
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'LabelUserProfile
        '
        Me.LabelUserProfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 88)
        Me.LabelUserProfile.Name = "LabelUserProfile"
        Me.LabelUserProfile.Size = New System.Drawing.Size(608, 16)
        Me.LabelUserProfile.TabIndex = 30
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ComboBoxLibrary
        '
        Me.ComboBoxLibrary.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLibrary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLibrary.ItemHeight = 13
        Me.ComboBoxLibrary.Items.AddRange(New Object() {"> 0.60mm", "0.40 - 0.59mm", "0.30 - 0.39mm", "0.20 - 0.29mm", "<0.20mm"})
        Me.ComboBoxLibrary.Location = New System.Drawing.Point(104, 32)
        Me.ComboBoxLibrary.MaxDropDownItems = 11
        Me.ComboBoxLibrary.Name = "ComboBoxLibrary"
        Me.ComboBoxLibrary.Size = New System.Drawing.Size(512, 21)
        Me.ComboBoxLibrary.TabIndex = 1
        '
        'LabelLibrary
        '
        Me.LabelLibrary.Location = New System.Drawing.Point(8, 32)
        Me.LabelLibrary.Name = "LabelLibrary"
        Me.LabelLibrary.Size = New System.Drawing.Size(88, 16)
        Me.LabelLibrary.TabIndex = 644
        Me.LabelLibrary.Text = "Default Library:"
        Me.LabelLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxHinName
        '
        Me.CheckBoxHinName.Checked = True
        Me.CheckBoxHinName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHinName.Location = New System.Drawing.Point(104, 64)
        Me.CheckBoxHinName.Name = "CheckBoxHinName"
        Me.CheckBoxHinName.Size = New System.Drawing.Size(224, 18)
        Me.CheckBoxHinName.TabIndex = 2
        Me.CheckBoxHinName.Text = "Include Height in land pattern name"
        '
        'LGAPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 117)
        Me.Controls.Add(Me.CheckBoxHinName)
        Me.Controls.Add(Me.LabelLibrary)
        Me.Controls.Add(Me.ComboBoxLibrary)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ToolBar1)
        Me.MinimumSize = New System.Drawing.Size(632, 144)
        Me.Name = "LGAPref"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "LGA Preferences"
        Me.ResumeLayout(False)

    End Sub

End Class
