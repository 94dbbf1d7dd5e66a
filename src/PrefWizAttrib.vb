' A dialog for editing the attribute value held in WizPref.WizAttrib, which it shows preselected
' on load. Pressing Enter or clicking OK runs EntryOk, which rejects empty text or text containing
' a period, tab or semicolon, and otherwise stores the text, sets WizPref.AddNew and closes.
' Cancel closes without touching WizPref.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms
Public Class PrefWizAttrib

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub WizAttrib_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxWizAttrib.Text = WizPref.WizAttrib
        ' Selecting all before focusing means the first keystroke replaces the old value.
        TextBoxWizAttrib.SelectAll()
        TextBoxWizAttrib.Select()
    End Sub

    Private Sub TextBoxWizAttrib_Keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxWizAttrib.KeyDown
        If e.KeyCode = Keys.Enter Then EntryOk()
    End Sub

    Private Sub ButtonWizAttribOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonWizAttribOK.Click
        EntryOk()
    End Sub
    Public Sub EntryOk()
        If TextBoxWizAttrib.Text <> "" Then
            Dim tmpchars() As Char = {Chr(59), Chr(9), Chr(46)} ' a semicolon, a tab & a period
            ' IndexOfAny gives -1 when none match; "a.b" gives 1 and is rejected.
            If TextBoxWizAttrib.Text.IndexOfAny(tmpchars) >= 0 Then
                MsgBox("Attribute contains an illegal character." & vbCrLf & "Disallowed - period, tab, semicolon", MsgBoxStyle.Exclamation)
                TextBoxWizAttrib.SelectAll()
                TextBoxWizAttrib.Select()
            Else
                WizPref.WizAttrib = TextBoxWizAttrib.Text
                ' AddNew is set only when an entry is accepted.
                WizPref.AddNew = True
                Me.Close()
            End If
        Else
            MsgBox("Enter attribute or click Cancel to exit", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub ButtonWizAttiribCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonWizAttiribCancel.Click
        Me.Close()
    End Sub

    Public Event OK()
    Public Event Cancel()

End Class
