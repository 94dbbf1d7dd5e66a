Option Strict Off
Option Explicit On

''' <summary>
''' Shown by MainForm1.CheckForUpdate when the web holds a newer version number.
''' "Visit web page" points MainForm1.dataLink at the vendor's home page and raises OpenWebPage,
''' which MainForm1 handles with WebLink.
''' </summary>
Public Class WebUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised only by ButtonVisit_Click, after dataLink has been set, so a handler that reads
    ''' dataLink sees the home page address.
    ''' </summary>
    Public Event OpenWebPage()

    Private components As System.ComponentModel.IContainer
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents ButtonVisit As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button

    ''' <summary>
    ''' Visit is the accept button and Close is the cancel button, so Enter visits the page and Esc
    ''' closes with DialogResult.Cancel.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
        Me.ButtonVisit = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelMessage
        '
        Me.LabelMessage.Location = New System.Drawing.Point(12, 12)
        Me.LabelMessage.Size = New System.Drawing.Size(326, 50)
        Me.LabelMessage.Text = "A newer version of this program is available." & vbCrLf & "Click 'Visit web page' to download the update."
        '
        'ButtonVisit
        '
        Me.ButtonVisit.Location = New System.Drawing.Point(152, 72)
        Me.ButtonVisit.Size = New System.Drawing.Size(105, 25)
        Me.ButtonVisit.TabIndex = 0
        Me.ButtonVisit.Text = "Visit web page"
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(263, 72)
        Me.ButtonClose.Size = New System.Drawing.Size(75, 25)
        Me.ButtonClose.TabIndex = 1
        Me.ButtonClose.Text = "Close"
        '
        'WebUpdate
        '
        Me.AcceptButton = Me.ButtonVisit
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(350, 110)
        Me.Controls.Add(Me.LabelMessage)
        Me.Controls.Add(Me.ButtonVisit)
        Me.Controls.Add(Me.ButtonClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WebUpdate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Available"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The order matters, because dataLink must hold the address before the event runs its
    ''' handlers.
    ''' </summary>
    Private Sub ButtonVisit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonVisit.Click
        MainForm1.dataLink = MainForm1.ZENVEREXWebHomeAddr
        RaiseEvent OpenWebPage()
        ' Closes a modal dialog with OK, which the caller can tell apart from the Cancel result of
        ' the Close button.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
