Option Strict On
Option Explicit On 

Imports System.Windows.Forms
Partial Class PrefWizAttrib
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents LabelWizAttrib As System.Windows.Forms.Label
    Friend WithEvents TextBoxWizAttrib As System.Windows.Forms.TextBox
    Friend WithEvents ButtonWizAttribOK As System.Windows.Forms.Button
    Friend WithEvents ButtonWizAttiribCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PrefWizAttrib))
        Me.LabelWizAttrib = New System.Windows.Forms.Label
        Me.TextBoxWizAttrib = New System.Windows.Forms.TextBox
        Me.ButtonWizAttribOK = New System.Windows.Forms.Button
        Me.ButtonWizAttiribCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelWizAttrib
        '
        Me.LabelWizAttrib.Location = New System.Drawing.Point(16, 8)
        Me.LabelWizAttrib.Name = "LabelWizAttrib"
        Me.LabelWizAttrib.Size = New System.Drawing.Size(152, 16)
        Me.LabelWizAttrib.TabIndex = 0
        Me.LabelWizAttrib.Text = "New Attribute Name"
        '
        'TextBoxWizAttrib
        '
        Me.TextBoxWizAttrib.Location = New System.Drawing.Point(16, 24)
        Me.TextBoxWizAttrib.Name = "TextBoxWizAttrib"
        Me.TextBoxWizAttrib.Size = New System.Drawing.Size(256, 20)
        Me.TextBoxWizAttrib.TabIndex = 1
        Me.TextBoxWizAttrib.Text = ""
        '
        'ButtonWizAttribOK
        '
        Me.ButtonWizAttribOK.Location = New System.Drawing.Point(136, 56)
        Me.ButtonWizAttribOK.Name = "ButtonWizAttribOK"
        Me.ButtonWizAttribOK.Size = New System.Drawing.Size(64, 24)
        Me.ButtonWizAttribOK.TabIndex = 2
        Me.ButtonWizAttribOK.Text = "OK"
        '
        'ButtonWizAttiribCancel
        '
        Me.ButtonWizAttiribCancel.Location = New System.Drawing.Point(208, 56)
        Me.ButtonWizAttiribCancel.Name = "ButtonWizAttiribCancel"
        Me.ButtonWizAttiribCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButtonWizAttiribCancel.TabIndex = 3
        Me.ButtonWizAttiribCancel.Text = "Cancel"
        '
        'PrefWizAttrib
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(312, 101)
        Me.Controls.Add(Me.ButtonWizAttiribCancel)
        Me.Controls.Add(Me.ButtonWizAttribOK)
        Me.Controls.Add(Me.TextBoxWizAttrib)
        Me.Controls.Add(Me.LabelWizAttrib)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 128)
        Me.Name = "PrefWizAttrib"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZENVEREX Preference Wizard Add Attribute"
        Me.ResumeLayout(False)

    End Sub

End Class
