''' <summary>
''' Lets the user edit an ordered list of cross-reference file paths held in MainForm1.usrXrefFiles
''' as "XrefFile=" followed by semicolon-separated paths. On load the string is split into the list
''' box, and Add, Remove, Up and Down edit the list and enable the Save button. SaveChanges rebuilds
''' the string, writes it back, raises ListPrefSave and reloads the list. When the form closes while
''' Save is still enabled, the user is asked whether to save.
''' </summary>
Public Class XrefPref
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Raised right after the rebuilt list string has been written to MainForm1.usrXrefFiles.
    ''' </summary>
    Public Event ListPrefSave()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim strMessage As String
    Dim n As Integer
    ''' <summary>
    ''' While False, list edits do not enable the Save button.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Index shared by MoveFile and the Up/Down handlers, which reselect it after the move.
    ''' </summary>
    Dim SelectedItem As Integer
    Dim FileName As String
    ''' <summary>
    ''' "UP" moves the selection toward the top; any other value moves it down.
    ''' </summary>
    Dim Direction As String

    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        EnableSave = False
        UpdateFilePref()
        EnableSave = True

        ' Save starts disabled so closing without edits does not prompt.
        ToolBarButtonSave.Enabled = False

        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        Me.ListBoxXrefFile.Select()

    End Sub
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 ' Close
                Me.Close()
            Case 1 ' Save
                SaveChanges()
        End Select
    End Sub
    Private Sub MyBaseClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' An enabled Save button means there are unsaved edits.
        If ToolBarButtonSave.Enabled = True Then
            AskToSave()
        End If
    End Sub
    Sub AskToSave()
        Dim DResult As MsgBoxResult
        DResult = MsgBox("Save new Settings?", MsgBoxStyle.YesNo)
        If DResult = MsgBoxResult.Yes Then
            SaveChanges()
        End If
        ' Disabled after either answer so the prompt is not repeated.
        ToolBarButtonSave.Enabled = False
    End Sub
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        AddFile()
    End Sub
    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        RemoveFile()
    End Sub
    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        Direction = "UP"
        MoveFile()
        ListBoxXrefFile.SelectedIndex = SelectedItem
        Me.ListBoxXrefFile.Select()
    End Sub
    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        Direction = ""
        MoveFile()
        ListBoxXrefFile.SelectedIndex = SelectedItem
        Me.ListBoxXrefFile.Select()
    End Sub
    Sub UpdateFilePref()
        Dim separator As Char() = {";"c}
        ' Every "XrefFile=" is removed before splitting, so "XrefFile=a.xrf;b.xrf" yields "a.xrf"
        ' and "b.xrf"; empty pieces from stray semicolons are skipped below.
        Dim words As String() = MainForm1.usrXrefFiles.Replace("XrefFile=", "").Split(separator)
        Dim i As Integer

        ' The enumerator only drives the loop; i indexes words in step with it.
        Dim enumerator As IEnumerator = words.GetEnumerator()
        i = 0
        ListBoxXrefFile.Items.Clear()
        While enumerator.MoveNext()
            If words(i) <> "" Then

                ListBoxXrefFile.Items.Add(words(i))
            End If
            i = i + 1
        End While

    End Sub
    Sub AddFile()
        Dim I As Integer
        OpenFileDialog1.Filter = "Cross reference List Files|*.xrf|All Files|*.*"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            FileName = OpenFileDialog1.FileName
            ' Duplicates are found by exact string comparison against every existing entry.
            For I = 0 To ListBoxXrefFile.Items.Count - 1
                If ListBoxXrefFile.Items.Item(I).ToString = FileName Then
                    MsgBox("Cross reference file exists", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next
            ' The new file goes at the selected index and pushes that entry down; with no
            ' selection it is appended at the end.
            SelectedItem = ListBoxXrefFile.SelectedIndex
            If SelectedItem = -1 Then
                ListBoxXrefFile.Items.Add(FileName)
            Else
                ListBoxXrefFile.Items.Insert(SelectedItem, FileName)
            End If
            If EnableSave = True Then
                ToolBarButtonSave.Enabled = True
            End If
        End If
    End Sub

    Sub MoveFile()
        Dim I As Integer
        Dim S As String
        S = CStr(ListBoxXrefFile.SelectedItem)
        ' With no selection the item is Nothing and CStr gives "", and SelectedItem becomes -1 so
        ' the caller clears the selection.
        If S = "" Then
            MsgBox("Nothing Selected.", MsgBoxStyle.Information)
            SelectedItem = ListBoxXrefFile.SelectedIndex
            Exit Sub
        End If
        I = ListBoxXrefFile.SelectedIndex

        SelectedItem = I
        If Direction = "UP" Then
            If I = 0 Then Exit Sub
            ListBoxXrefFile.Items.RemoveAt(SelectedItem)
            SelectedItem = SelectedItem - 1
        Else
            If I = ListBoxXrefFile.Items.Count - 1 Then Exit Sub
            ListBoxXrefFile.Items.RemoveAt(SelectedItem)
            SelectedItem = SelectedItem + 1
        End If
        ' For [a,b,c] with b moved up: remove at 1 gives [a,c], insert at 0 gives [b,a,c], and
        ' SelectedItem 0 is reselected by the caller.
        ListBoxXrefFile.Items.Insert(SelectedItem, S)
        If EnableSave = True Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Sub RemoveFile()
        Dim I As Integer
        Dim S As String
        Dim Ans As MsgBoxResult
        S = CStr(ListBoxXrefFile.SelectedItem)
        I = ListBoxXrefFile.SelectedIndex

        If S = "" Then
            MsgBox("Nothing Selected.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Chr(63) adds a question mark to the prompt.
        Ans = MsgBox("Remove " & S & Chr(63), MsgBoxStyle.YesNo)
        If Ans = MsgBoxResult.No Then Exit Sub

        ListBoxXrefFile.Items.RemoveAt(I)
        If EnableSave = True Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Sub SaveChanges()
        Dim I As Integer
        Dim S As String
        S = "XrefFile"
        S = S & "="
        For I = 0 To ListBoxXrefFile.Items.Count - 1
            ' Each entry is read by selecting it, so the selection is cleared afterwards.
            ListBoxXrefFile.SelectedIndex = I
            ' Chr(59) is the semicolon separator; two entries give "XrefFile=;a;b".
            S = S & Chr(59) & ListBoxXrefFile.SelectedItem.ToString
        Next
        ListBoxXrefFile.SelectedIndex = -1
        ' Drops the separator right after "=", giving "XrefFile=a;b"; an empty list stays
        ' "XrefFile=".
        S = S.Replace("XrefFile=;", "XrefFile=")
        MainForm1.usrXrefFiles = S
        RaiseEvent ListPrefSave()

        ' Reloading from the saved string makes the list show exactly what was stored.
        EnableSave = False
        UpdateFilePref()
        EnableSave = True
        ToolBarButtonSave.Enabled = False
        Me.ListBoxXrefFile.Select()
    End Sub
    Sub MessageValidNumber()
        MsgBox("Invalid entry for " _
         & strMessage & Chr(46) & "  Changes not Saved", MsgBoxStyle.Critical)
    End Sub
    Sub MessageZero()
        MsgBox("Roundoff must be > 0. Changes not Saved", MsgBoxStyle.Critical)
    End Sub
End Class
