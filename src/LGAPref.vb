' A preferences form shows the session's libraries and a name option, then writes the user's
' choices back into MainForm1's shared fields and raises LGAPrefSave. UpdateLGAPref fills the
' controls from MainForm1 while EnableSave is False, so the change handlers, which enable Save
' only while EnableSave is True, don't count loading as an edit. SaveChanges writes back, reloads
' the controls and sets Saved, which Pref_Closing reads when unsaved edits prompt a save.
Imports System.ComponentModel

Public Class LGAPref

    Public Event LGAPrefSave()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Dim txtMsg As String
    Dim EnableSave As Boolean
    Dim Saved As Boolean
    ''' <summary>
    ''' Holds the part after the first ';' or '=' of MainForm1.usrNameSuffix, so "User=abc" gives
    ''' "abc"; SaveChanges adds "User=" back.
    ''' </summary>
    Dim usrNameSuffix As String

    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        ToolBarButtonSave.Enabled = False

        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile

        UpdateLGAPref()
        ComboBoxLibrary.Select()
    End Sub

    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled = True Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            ' "Y" saves and keeps the form open if Saved is still False; "C" cancels the close;
            ' any other answer closes without saving.
            If txtMsg = "Y" Then
                SaveChanges()
                If Saved = False Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are matched by their position in the toolbar, so reordering them changes which
        ' action runs.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0          'Close Button
                Me.Close()
            Case 1          'Save Button
                SaveChanges()
        End Select
    End Sub
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave = True Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Public Sub UpdateLGAPref()
        EnableSave = False
        Dim delims As Char()
        Dim y As Integer
        Dim CurrentIndex As Integer
        Dim e As System.Collections.IEnumerator
        Dim strLibs() As String
        Dim tmpLGAlib As String
        Dim tmpLibFile As String
        Dim arrUsrSuffix As String()
        Dim userNameSuffix As String

        ' Removing the key prefixes lets each list entry be compared directly with the current
        ' library name.
        tmpLibFile = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        tmpLGAlib = MainForm1.LGAlib.Replace("LGALib=", "")
        delims = New Char() {";"c, "="c}
        y = 0
        CurrentIndex = y
        ' Splitting on ';' gives one entry per library: "a.lib;b.lib;" yields
        ' "a.lib", "b.lib" and "". Empty entries are not added.
        strLibs = tmpLibFile.Split(";"c)
        e = strLibs.GetEnumerator
        Me.ComboBoxLibrary.Items.Clear()
        Me.ComboBoxLibrary.Items.Add("Select a library")
        While e.MoveNext()
            tmpLibFile = e.Current.ToString()
            If tmpLibFile <> "" Then
                y = y + 1
                Me.ComboBoxLibrary.Items.Add(e.Current)
                ' CurrentIndex counts only added entries after the placeholder at index 0, so a
                ' match on "b.lib" gives 2; with no match the placeholder stays selected.
                If tmpLibFile = tmpLGAlib Then CurrentIndex = y
            End If
        End While
        Me.ComboBoxLibrary.SelectedIndex = CurrentIndex

        userNameSuffix = MainForm1.usrNameSuffix
        ' "User=abc" splits into "User" and "abc"; input with neither delimiter leaves no element
        ' 1.
        arrUsrSuffix = userNameSuffix.Split(delims)
        arrUsrSuffix = userNameSuffix.Split(delims)
        usrNameSuffix = arrUsrSuffix(1)

        ' Only "T" checks the box; any other value leaves it unchecked.
        If MainForm1.GenVar(1) = "T" Then
            Me.CheckBoxHinName.Checked = True
        Else
            Me.CheckBoxHinName.Checked = False
        End If

        EnableSave = True
    End Sub
    Public Sub SaveChanges()
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        If Me.CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If

        ' Index 0 is the placeholder, so LGAlib changes only when a real library is chosen.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.LGAlib = "LGALib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Raised after MainForm1's fields are updated, so handlers see the new values.
        RaiseEvent LGAPrefSave()

        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateLGAPref()
        EnableSave = True
        Saved = True

        Me.ComboBoxLibrary.Select()
    End Sub

End Class
