Option Strict Off
Option Explicit On

''' <summary>
''' Registration dialog shown by MainForm1.RegisterUser, again and again on one instance.
''' OK hands the entered name, company and serial number to MainForm1's shared fields;
''' Cancel (or the window box) leaves strSerialNumber empty, which RegisterUser reads as a cancel.
''' </summary>
Public Class Register
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents LabelCompanyName As System.Windows.Forms.Label
    Friend WithEvents LabelSerialNumber As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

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
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.LabelCompanyName = New System.Windows.Forms.Label
        Me.LabelSerialNumber = New System.Windows.Forms.Label
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.TextBoxCompanyName = New System.Windows.Forms.TextBox
        Me.TextBoxSerialNumber = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelUserName
        '
        Me.LabelUserName.Location = New System.Drawing.Point(12, 15)
        Me.LabelUserName.Size = New System.Drawing.Size(100, 20)
        Me.LabelUserName.Text = "Name:"
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.Location = New System.Drawing.Point(12, 45)
        Me.LabelCompanyName.Size = New System.Drawing.Size(100, 20)
        Me.LabelCompanyName.Text = "Company:"
        '
        'LabelSerialNumber
        '
        Me.LabelSerialNumber.Location = New System.Drawing.Point(12, 75)
        Me.LabelSerialNumber.Size = New System.Drawing.Size(100, 20)
        Me.LabelSerialNumber.Text = "Serial Number:"
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(115, 12)
        Me.TextBoxUserName.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxUserName.TabIndex = 0
        '
        'TextBoxCompanyName
        '
        Me.TextBoxCompanyName.Location = New System.Drawing.Point(115, 42)
        Me.TextBoxCompanyName.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxCompanyName.TabIndex = 1
        '
        'TextBoxSerialNumber
        '
        Me.TextBoxSerialNumber.Location = New System.Drawing.Point(115, 72)
        Me.TextBoxSerialNumber.MaxLength = 19
        Me.TextBoxSerialNumber.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxSerialNumber.TabIndex = 2
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(179, 108)
        Me.ButtonOK.Size = New System.Drawing.Size(75, 25)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(260, 108)
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 25)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "Cancel"
        '
        'Register
        '
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(350, 145)
        Me.Controls.Add(Me.LabelUserName)
        Me.Controls.Add(Me.LabelCompanyName)
        Me.Controls.Add(Me.LabelSerialNumber)
        Me.Controls.Add(Me.TextBoxUserName)
        Me.Controls.Add(Me.TextBoxCompanyName)
        Me.Controls.Add(Me.TextBoxSerialNumber)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Register"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Register"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Runs on hide as well as show, so the early exit limits the reload to showing; each
    ''' ShowDialog on the reused instance then starts from MainForm1's current values instead of the
    ''' last text typed, including a serial emptied by an earlier cancel.
    ''' </summary>
    Private Sub Register_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        TextBoxUserName.Text = MainForm1.strUserName
        TextBoxCompanyName.Text = MainForm1.strCompanyName
        TextBoxSerialNumber.Text = MainForm1.strSerialNumber
    End Sub

    ''' <summary>
    ''' Trimming means text such as " AB12 " is stored as "AB12", and a serial of only spaces is
    ''' stored empty. Setting DialogResult to OK closes the modal dialog, which raises Closing with
    ''' OK already set.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        MainForm1.strUserName = TextBoxUserName.Text.Trim()
        MainForm1.strCompanyName = TextBoxCompanyName.Text.Trim()
        MainForm1.strSerialNumber = TextBoxSerialNumber.Text.Trim()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Runs for every way the dialog closes, including Escape through CancelButton. Only the serial
    ''' is cleared; name and company keep whatever they held, since only ButtonOK_Click writes them.
    ''' </summary>
    Private Sub Register_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
            MainForm1.strSerialNumber = ""
        End If
    End Sub

End Class
