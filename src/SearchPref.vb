''' <summary>
''' Lets the user edit the ordered list of library file paths held in MainForm1.usrLibFiles. On
''' load, UpdateFilePref splits the stored string into the list box. AddFile, RemoveFile and
''' MoveFile change the list and turn on the Save button. SaveChanges joins the list back into the
''' stored form, raises SearchPrefSave and reloads the list. EnableSave is cleared during each
''' reload so that reloading alone never enables Save, and closing while Save is still enabled asks
''' whether to save.
''' </summary>
Public Class SearchPref
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub
    Dim strMessage As String
    Dim n As Integer
    ''' <summary>
    ''' When False, list edits do not enable the Save button; load and SaveChanges clear it while
    ''' they refill the list box.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Passes the target index from MoveFile back to the up/down handlers so they can reselect the
    ''' moved item; it is -1 when nothing was selected, which clears the selection.
    ''' </summary>
    Dim SelectedItem As Integer
    ''' <summary>
    ''' MoveFile moves up only for "UP"; any other value, including "", moves down.
    ''' </summary>
    Dim FileName As String, Direction As String
    ''' <summary>
    ''' Raised only after usrLibFiles already holds the new string, so handlers read the saved list.
    ''' </summary>
    Public Event SearchPrefSave()
#Region "Form Events"
    Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        UpdateFilePref()
        EnableSave = True
        ToolBarButtonSave.Enabled = False
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile

        ListBoxLibFile.Select()
    End Sub
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' The position of the button in ToolBar1 decides the action: index 0 closes and index 1
        ' saves.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                SaveChanges()
        End Select
    End Sub
    Private Sub MyBaseClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Save is enabled only while edits are unsaved, so this prompt appears only in that case.
        If ToolBarButtonSave.Enabled Then
            AskToSave()
        End If
    End Sub
#End Region
    Sub AskToSave()
        Dim msgboxresult As MsgBoxResult = MsgBox("Save new Settings?", MsgBoxStyle.YesNo)
        If msgboxresult = MsgBoxResult.Yes Then
            SaveChanges()
        End If
        ' Disabled after either answer so the prompt is not shown again.
        ToolBarButtonSave.Enabled = False
    End Sub
#Region "Button Events"
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        AddFile()
    End Sub

    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        RemoveFile()
    End Sub

    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        Direction = "UP"
        MoveFile()
        ListBoxLibFile.SelectedIndex = SelectedItem
        ListBoxLibFile.Select()
    End Sub

    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        Direction = ""
        MoveFile()
        ListBoxLibFile.SelectedIndex = SelectedItem
        ListBoxLibFile.Select()
    End Sub

#End Region
    Sub UpdateFilePref()
        Dim Delim() As Char = {";"c}
        ' The stored form is "LibFile=" followed by paths separated by ";".
        Dim tokens() As String = MainForm1.usrLibFiles.Replace("LibFile=", "").Split(Delim)
        Dim token As System.Collections.IEnumerator = tokens.GetEnumerator()
        Dim ctr = 0
        Dim li As ListViewItem
        ListBoxLibFile.Items.Clear()
        Do While token.MoveNext
            If Not tokens(ctr) = "" Then
                ListBoxLibFile.Items.Add(tokens(ctr))
            End If
            ctr = ctr + 1
        Loop

    End Sub
    Sub AddFile()
        Try

            OpenFileDialog1.Filter = "ZENVEREX Library Files (.plb)|*.plb|All Files|*.*"
            OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                FileName = OpenFileDialog1.FileName
                Dim i As Integer
                For i = 0 To ListBoxLibFile.Items.Count - 1
                    ' Exact string comparison, so paths that differ only in letter case are both
                    ' kept.
                    If ListBoxLibFile.Items(i).ToString = FileName Then
                        MsgBox("Library file exists", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                Next
                ' Inserting at the selected index puts the new file above the selected one; with
                ' no selection it goes to the end.
                SelectedItem = ListBoxLibFile.SelectedIndex
                If SelectedItem = -1 Then
                    ListBoxLibFile.Items.Add(FileName)
                Else
                    ListBoxLibFile.Items.Insert(SelectedItem, FileName)
                End If
                If EnableSave Then
                    ToolBarButtonSave.Enabled = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub MoveFile()
        Try
            Dim FileName As String
            FileName = CStr(ListBoxLibFile.SelectedItem)
            If FileName = "" Then
                SelectedItem = -1
                MsgBox("Nothing Selected.", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim index As Integer = ListBoxLibFile.SelectedIndex
            SelectedItem = index
            If Direction = "UP" Then
                ' An item at the edge cannot move; SelectedItem still holds its index, so the
                ' caller keeps it selected.
                If index = 0 Then
                    Exit Sub
                End If
                ListBoxLibFile.Items.RemoveAt(SelectedItem)
                SelectedItem -= 1
            Else
                If index = ListBoxLibFile.Items.Count - 1 Then
                    Exit Sub
                End If
                ListBoxLibFile.Items.RemoveAt(SelectedItem)
                SelectedItem += 1
            End If
            ' For a, b, c with b selected and moving up: RemoveAt(1) leaves a, c, and Insert(0)
            ' gives b, a, c.
            ListBoxLibFile.Items.Insert(SelectedItem, FileName)
            If EnableSave Then
                ToolBarButtonSave.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub RemoveFile()
        Try
            Dim FileName As String
            FileName = CStr(ListBoxLibFile.SelectedItem)
            Dim index As Integer = ListBoxLibFile.SelectedIndex
            ' The index is read before the confirmation so the item that was asked about is the
            ' one removed.
            If FileName = "" Then
                MsgBox("Nothing Selected.", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim msgboxresult As MsgBoxResult = MsgBox("Remove " & FileName & "?", MsgBoxStyle.YesNo)
            If msgboxresult = MsgBoxResult.No Then
                Exit Sub
            End If
            ListBoxLibFile.Items.RemoveAt(index)
            If EnableSave Then
                ToolBarButtonSave.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub SaveChanges()
        Dim pref As String = "LibFile="

        Dim i As Integer

        For i = 0 To ListBoxLibFile.Items.Count - 1
            ListBoxLibFile.SelectedIndex = i
            pref = pref & ";" & ListBoxLibFile.SelectedItem.ToString
        Next
        ' Clears the selection that the loop left on the last item.
        ListBoxLibFile.SelectedIndex = -1
        pref = pref.Replace("LibFile=;", "LibFile=")
        MainForm1.usrLibFiles = pref
        RaiseEvent SearchPrefSave()
        EnableSave = False
        ' Reloads from the saved string so the list shows exactly what was stored.
        UpdateFilePref()
        EnableSave = True
        ToolBarButtonSave.Enabled = False
        ListBoxLibFile.Select()
    End Sub
    Sub MessageValidNumber()
        ' strMessage supplies the name of the field shown in the message.
        MsgBox("Invalid entry for " & strMessage & ".  Changes not Saved", MsgBoxStyle.Critical)

    End Sub
    Sub MessageZero()
        MsgBox("Roundoff must be > 0. Changes not Saved", MsgBoxStyle.Critical)
    End Sub
End Class
