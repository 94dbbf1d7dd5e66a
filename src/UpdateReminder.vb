Option Strict Off
Option Explicit On

''' <summary>
''' Shown by MainForm1.CheckForUpdate when the last version check is more than 60 days old.
''' </summary>
Public Class UpdateReminder
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button

    ''' <summary>
    ''' Builds the label and the OK button. OK is both the accept and the cancel button, so Enter,
    ''' Esc and a click all close the dialog with DialogResult.OK.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases the components container only when disposing is True and the container exists, then
    ''' lets the base form release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.LabelMessage = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelMessage
        '
        Me.LabelMessage.Location = New System.Drawing.Point(12, 12)
        Me.LabelMessage.Size = New System.Drawing.Size(326, 60)
        Me.LabelMessage.Text = "This program has not checked for a newer version in more than 60 days." & vbCrLf & _
            "Please connect to the internet to check for updates."
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(263, 80)
        Me.ButtonOK.Size = New System.Drawing.Size(75, 25)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'UpdateReminder
        '
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonOK
        Me.ClientSize = New System.Drawing.Size(350, 117)
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateReminder"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Reminder"
        Me.ResumeLayout(False)
    End Sub

End Class
