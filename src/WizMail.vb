''' <summary>
''' Edits the email fields held on Wiz1_IO: loading copies them into the text boxes, OK writes the
''' edited values back and clears emailCancel, and Cancel closes without writing anything back.
''' </summary>
Public Class WizMail

    Private Sub WizMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxTo.Text = Wiz1_IO.emailTo
        TextBoxCC.Text = Wiz1_IO.emailCc
        TextBoxBCC.Text = Wiz1_IO.emailBcc
        TextBoxSubject.Text = Wiz1_IO.emailSubject
        TextBoxBody.Text = Wiz1_IO.emailBody
        TextBoxAttachment.Text = Wiz1_IO.emailAttach
        ' Selecting the whole body and then focusing it lets typing replace the existing body text
        ' at once.
        TextBoxBody.SelectAll()
        TextBoxBody.Select()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        Wiz1_IO.emailTo = TextBoxTo.Text
        Wiz1_IO.emailCc = TextBoxCC.Text
        Wiz1_IO.emailBcc = TextBoxBCC.Text
        Wiz1_IO.emailSubject = TextBoxSubject.Text
        Wiz1_IO.emailBody = TextBoxBody.Text
        ' Only the OK path clears this flag.
        Wiz1_IO.emailCancel = False
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

End Class
