Partial Class XrefPref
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

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBoxLibraries As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents ListBoxXrefFile As System.Windows.Forms.ListBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(XrefPref))
        Me.GroupBoxLibraries = New System.Windows.Forms.GroupBox
        Me.ListBoxXrefFile = New System.Windows.Forms.ListBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ButtonRemove = New System.Windows.Forms.Button
        Me.ButtonUp = New System.Windows.Forms.Button
        Me.ButtonDown = New System.Windows.Forms.Button
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.GroupBoxLibraries.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxLibraries
        '
        Me.GroupBoxLibraries.Controls.Add(Me.ListBoxXrefFile)
        Me.GroupBoxLibraries.Location = New System.Drawing.Point(8, 32)
        Me.GroupBoxLibraries.Name = "GroupBoxLibraries"
        Me.GroupBoxLibraries.Size = New System.Drawing.Size(600, 272)
        Me.GroupBoxLibraries.TabIndex = 100
        Me.GroupBoxLibraries.TabStop = False
        Me.GroupBoxLibraries.Text = "Search Libraries List"
        '
        'ListBoxXrefFile
        '
        Me.ListBoxXrefFile.HorizontalScrollbar = True
        Me.ListBoxXrefFile.Location = New System.Drawing.Point(8, 16)
        Me.ListBoxXrefFile.Name = "ListBoxXrefFile"
        Me.ListBoxXrefFile.Size = New System.Drawing.Size(584, 251)
        Me.ListBoxXrefFile.TabIndex = 1
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Location = New System.Drawing.Point(624, 56)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(64, 24)
        Me.ButtonAdd.TabIndex = 2
        Me.ButtonAdd.Text = "Add"
        '
        'ButtonRemove
        '
        Me.ButtonRemove.Location = New System.Drawing.Point(624, 88)
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Size = New System.Drawing.Size(64, 24)
        Me.ButtonRemove.TabIndex = 3
        Me.ButtonRemove.Text = "Remove"
        '
        'ButtonUp
        '
        Me.ButtonUp.Location = New System.Drawing.Point(624, 120)
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(64, 24)
        Me.ButtonUp.TabIndex = 4
        Me.ButtonUp.Text = "Up"
        '
        'ButtonDown
        '
        Me.ButtonDown.Location = New System.Drawing.Point(624, 152)
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(64, 24)
        Me.ButtonDown.TabIndex = 5
        Me.ButtonDown.Text = "Down"
        '
        'LabelUserProfile
        '
        Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 312)
        Me.LabelUserProfile.Name = "LabelUserProfile"
        Me.LabelUserProfile.Size = New System.Drawing.Size(600, 16)
        Me.LabelUserProfile.TabIndex = 425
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
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(704, 26)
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
        'XrefPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(704, 341)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.ButtonDown)
        Me.Controls.Add(Me.ButtonUp)
        Me.Controls.Add(Me.ButtonRemove)
        Me.Controls.Add(Me.ButtonAdd)
        Me.Controls.Add(Me.GroupBoxLibraries)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(712, 344)
        Me.Name = "XrefPref"
        Me.ShowInTaskbar = False
        Me.Text = "Cross Reference Preferences"
        Me.GroupBoxLibraries.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
