' Edits the SOJ preferences held on MainForm1. It loads a library list, 33 numeric settings and
' the environment choice into controls, lets the user change them, then checks them and writes
' them back. UpdateSOJPref fills valSOJ from MainForm1.strSOJ and drives SetSOJSettings and
' SetSOJEnvironment, which copy either the user's values or preset blocks from valSOJ into the
' text boxes. Every change handler enables the Save button only while EnableSave is true, so
' refills done by code do not mark the form as changed. SaveChanges checks the fields, encodes the
' values into MainForm1.usrSOJ, updates GenVar and the library, raises SOJPrefSave and reloads the
' form; closing with unsaved changes asks first.
Partial Public Class SOJPref

    Public Event SOJPrefSave()
    ''' <summary>
    ''' Index in valSOJ where the preset blocks start: 14–18, 19–23 and 24–28 hold the three
    ''' environment presets and 29–33 the default settings. It also sizes saveSOJ, so only indices 1
    ''' to 13 are written back.
    ''' </summary>
    Private SOJProcessStart As Integer = 14
    Private strSOJ As String
    ''' <summary>
    ''' Settings parsed from strSOJ at indices 1 to 33; index 0 is never filled. Indices above 3
    ''' hold values already scaled by ConvFactor_u2mm, so they match what the text boxes show.
    ''' </summary>
    Private valSOJ(33) As Double
    Private txtMsg As String
    ''' <summary>
    ''' While EnableSave is False, change handlers leave the Save button alone; code that fills
    ''' controls clears it first and restores it afterwards.
    ''' </summary>
    Private n As Integer, EnableSave As Boolean
    ''' <summary>
    ''' Saved turns True only when SaveChanges runs to its end, which lets Pref_Closing tell a
    ''' failed check from a finished save.
    ''' </summary>
    Private Saved As Boolean, usrNameSuffix As String
    ''' <summary>
    ''' One-letter environment code stored into GenVar(2) on save: M, N, L, U, or X when the user
    ''' declines to make the choice the default.
    ''' </summary>
    Private strEnvironment As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Form Events"
    ''' <summary>
    ''' Refills all controls with EnableSave off so their change events do not enable Save, then
    ''' turns change tracking on.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateSOJPref()
        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        TextBoxSOJFabTol.Select()
    End Sub
    ''' <summary>
    ''' Asks only when Save is enabled, meaning something changed. A reply of Y saves and keeps the
    ''' form open if a field failed its check; C cancels closing; any other reply closes and drops
    ''' the changes.
    ''' </summary>
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges()
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "Tool Bar Functions"
    ''' <summary>
    ''' The button's position decides the action: index 0 closes, which may prompt through
    ''' Pref_Closing, and index 1 saves.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 : 'Close Current Form
                Me.Close()
            Case 1 : 'Save Pref
                SaveChanges()
        End Select
    End Sub
#End Region

#Region "Programmed Functions"
    ''' <summary>
    ''' A library picked by the user marks the form as changed; the selection made in UpdateSOJPref
    ''' does not, because EnableSave is False then.
    ''' </summary>
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

#End Region

#Region "SOJ Settings and Variable Textboxes"
    Private Sub TextBoxSOJFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJFabTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJAsyTol.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJZGRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJMinG.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJMinGx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJMinGx.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Refills the settings fields for the new checkbox state before marking the form as changed;
    ''' SetSOJSettings suspends EnableSave itself, so its own text changes do not count.
    ''' </summary>
    Private Sub CheckBoxSOJSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSOJSettings.CheckedChanged
        SetSOJSettings()
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows either the user's own settings (valSOJ 9–13, with the shape flag in 3) or the defaults
    ''' at SOJProcessStart+15 to +19, that is 29–33, with the panel locked and Oval forced. The
    ''' "#.00" format prints 0.5 as ".50". EnableSave is saved and restored rather than set True, so
    ''' this can run inside UpdateSOJPref while tracking stays off.
    ''' </summary>
    Sub SetSOJSettings()
        Dim TempFlag As Boolean
        TempFlag = EnableSave
        EnableSave = False
        If CheckBoxSOJSettings.Checked Then
            'use my settings
            PanelSettings.Enabled = True
            'update user values
            TextBoxSOJFabTol.Text = valSOJ(9).ToString("#.00")
            TextBoxSOJAsyTol.Text = valSOJ(10).ToString("#.00")
            TextBoxSOJZGRnd.Text = valSOJ(11).ToString("#.00")
            TextBoxSOJMinG.Text = valSOJ(12).ToString("#.00")
            TextBoxSOJMinGx.Text = valSOJ(13).ToString("#.00")
            ' A shape value of 0 selects Oval; any other value selects Rect.
            If valSOJ(3) = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        Else
            PanelSettings.Enabled = False
            TextBoxSOJFabTol.Text = valSOJ(SOJProcessStart + 15).ToString("#.00")
            TextBoxSOJAsyTol.Text = valSOJ(SOJProcessStart + 16).ToString("#.00")
            TextBoxSOJZGRnd.Text = valSOJ(SOJProcessStart + 17).ToString("#.00")
            TextBoxSOJMinG.Text = valSOJ(SOJProcessStart + 18).ToString("#.00")
            TextBoxSOJMinGx.Text = valSOJ(SOJProcessStart + 19).ToString("#.00")
            RadioButtonOval.Checked = True
            'get default user values
        End If
        EnableSave = TempFlag
    End Sub
#End Region

#Region "Environment Combobox Function"
    Private Sub ComboBoxSOJEnviron_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSOJEnviron.SelectedIndexChanged
        SetSOJEnvironment()
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the five environment fields from the block matching the combo index: 0 uses 14–18, 1
    ''' uses 19–23, 2 uses 24–28, and any other index, including 3 and -1, uses the user's values at
    ''' 4–8 with the panel unlocked. For example, index 1 reads SOJProcessStart+5 = 19 as the heel
    ''' goal.
    ''' </summary>
    Sub SetSOJEnvironment()
        Dim nEnv As Integer, TempFlag As Boolean

        TempFlag = EnableSave
        EnableSave = False

        nEnv = ComboBoxSOJEnviron.SelectedIndex
        PanelEnviron.Enabled = False
        If nEnv = 0 Then
            'MOST
            TextBoxSOJHeelGoal.Text = valSOJ(SOJProcessStart).ToString("#.00")
            TextBoxSOJToeGoal.Text = valSOJ(SOJProcessStart + 1).ToString("#.00")
            TextBoxSOJSideGoal.Text = valSOJ(SOJProcessStart + 2).ToString("#.00")
            TextBoxSOJCYExcess.Text = valSOJ(SOJProcessStart + 3).ToString("#.00")
            TextBoxSOJXRnd.Text = valSOJ(SOJProcessStart + 4).ToString("#.00")
            ' Writing the suffix raises TextBoxNameSuffix_TextChanged, which ignores it because
            ' the index is not 3.
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text

        ElseIf nEnv = 1 Then
            'NOMINAL
            TextBoxSOJHeelGoal.Text = valSOJ(SOJProcessStart + 5).ToString("#.00")
            TextBoxSOJToeGoal.Text = valSOJ(SOJProcessStart + 6).ToString("#.00")
            TextBoxSOJSideGoal.Text = valSOJ(SOJProcessStart + 7).ToString("#.00")
            TextBoxSOJCYExcess.Text = valSOJ(SOJProcessStart + 8).ToString("#.00")
            TextBoxSOJXRnd.Text = valSOJ(SOJProcessStart + 9).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text

        ElseIf nEnv = 2 Then
            'LEAST
            TextBoxSOJHeelGoal.Text = valSOJ(SOJProcessStart + 10).ToString("#.00")
            TextBoxSOJToeGoal.Text = valSOJ(SOJProcessStart + 11).ToString("#.00")
            TextBoxSOJSideGoal.Text = valSOJ(SOJProcessStart + 12).ToString("#.00")
            TextBoxSOJCYExcess.Text = valSOJ(SOJProcessStart + 13).ToString("#.00")
            TextBoxSOJXRnd.Text = valSOJ(SOJProcessStart + 14).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text

        Else
            TextBoxSOJHeelGoal.Text = valSOJ(4).ToString("#.00")
            TextBoxSOJToeGoal.Text = valSOJ(5).ToString("#.00")
            TextBoxSOJSideGoal.Text = valSOJ(6).ToString("#.00")
            TextBoxSOJCYExcess.Text = valSOJ(7).ToString("#.00")
            TextBoxSOJXRnd.Text = valSOJ(8).ToString("#.00")
            ' With index 3 the suffix handler stores this text back into usrNameSuffix; EnableSave
            ' is off here, so Save stays as it was.
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            PanelEnviron.Enabled = True
        End If
        EnableSave = TempFlag
        ' The default prompt appears only for changes made by the user, since EnableSave is False
        ' during UpdateSOJPref. It fires when the stored default is X or differs from the new
        ' letter. Answering N stores X, so on the next load the combo falls back to the index
        ' saved in valSOJ(2).
        If EnableSave And (MainForm1.GenVar(2) = "X" Or Not strEnvironment = MainForm1.GenVar(2)) Then
            txtMsg = ModuleMessages.Messages.MessageMakeDefault()
            If txtMsg = "N" Then
                strEnvironment = "X"
            Else 'lets not discuss it for now
            End If
        End If
    End Sub
#End Region

#Region "Environmental Variable Text Changed Functions"
    Private Sub TextBoxSOJXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJXRnd.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJCYExcess.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJHeelGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJToeGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxSOJSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSOJSideGoal.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Only the user environment (index 3) keeps a custom suffix. Text of up to 3 characters is
    ''' stored; longer text shows a warning and leaves usrNameSuffix at its last accepted value. So
    ''' typing ABCD keeps ABC while the box still shows ABCD.
    ''' </summary>
    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        If ComboBoxSOJEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave Then ToolBarButtonSave.Enabled = True
            Else
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds every control from MainForm1. It clears EnableSave and leaves it False; callers set
    ''' it back to True afterwards.
    ''' </summary>
    Sub UpdateSOJPref()
        EnableSave = False
        Dim charSpaceSet() As Char, strTemp As String, n As Integer
        'SOJ Updates
        Dim SOJlib1 As String
        Dim SOJlib2 As String
        Dim CurrentLib As Integer

        'Library
        SOJlib1 = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        SOJlib2 = MainForm1.SOJlib.Replace("SOJLib=", "")
        charSpaceSet = New Char() {";"c, "="c}
        n = 0
        ' Splitting "a;b;" gives a, b and an empty string; empty entries are skipped. Each kept
        ' entry's combo index equals its count n because the placeholder holds index 0, so if
        ' SOJlib names b, CurrentLib becomes 2. With no match the placeholder stays selected; with
        ' duplicates the last match wins.
        Dim ValLibs() As String = SOJlib1.Split(";"c)
        Dim FileEnum As System.Collections.IEnumerator = ValLibs.GetEnumerator()

        With ComboBoxLibrary
            .Items.Clear()
            .Items.Add("Select a library")
            CurrentLib = 0 'Set Current to 1 less so they start at 0
            While FileEnum.MoveNext()
                SOJlib1 = FileEnum.Current.ToString
                If SOJlib1 <> "" Then
                    n = n + 1
                    .Items.Add(FileEnum.Current)
                    If SOJlib1 = SOJlib2 Then
                        CurrentLib = n
                    End If
                End If
            End While
            .SelectedIndex = CurrentLib
        End With
        'End Library


        'SOJ Preferences
        LabelEnvironment.Text = MainForm1.strEnvironment
        strSOJ = MainForm1.strSOJ
        Dim valSOJ1(28) As String

        'SOJ Settings and Variables
        strTemp = strSOJ
        ' Splitting on both ; and = puts the key at index 0 and the values from 1 on, so strSOJ
        ' must hold at least 33 values or the loop below throws. The Split result replaces the
        ' 29-element array declared above.
        valSOJ1 = strTemp.Split(charSpaceSet)
        ' Flags 1 to 3 are kept as read; values above 3 are converted to whole numbers and scaled
        ' by ConvFactor_u2mm, while SaveChanges scales by ConvFactor_mm2u before writing.
        For n = 1 To 33
            If n > 3 Then
                valSOJ(n) = MainForm1.ConvFactor_u2mm * CInt(valSOJ1(n))
            Else
                valSOJ(n) = CInt(valSOJ1(n))
            End If
        Next

        'Determine name suffix
        strTemp = MainForm1.usrNameSuffix
        ' A stored value such as User=ABC yields ABC; SaveChanges writes the same User= prefix
        ' back. The text must contain = or index 1 is out of range.
        valSOJ1 = strTemp.Split(charSpaceSet)
        usrNameSuffix = valSOJ1(1)

        ' Setting Checked to its current value raises no CheckedChanged, so SetSOJSettings is
        ' called directly below to make sure the fields are filled.
        If valSOJ(1) = 1 Then
            CheckBoxSOJSettings.Checked = True
        Else
            CheckBoxSOJSettings.Checked = False
        End If
        'Determine OtherSettings
        SetSOJSettings()

        'CheckBoxHinName
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

        'strSOJEnviron
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxSOJEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxSOJEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxSOJEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxSOJEnviron.SelectedIndex = 3
        Else
            ' Any other GenVar(2), such as X, falls back to the environment index saved in
            ' valSOJ(2).
            ComboBoxSOJEnviron.SelectedIndex = CInt(valSOJ(2))
        End If
        ' Called directly because assigning an unchanged SelectedIndex raises no
        ' SelectedIndexChanged; when the index did change, the handler has already run it once and
        ' this refills the same fields again with EnableSave still off.
        SetSOJEnvironment()

    End Sub

    ''' <summary>
    ''' Checks the fields, encodes indices 1 to 13 as "SOJ127=" followed by whole numbers separated
    ''' by semicolons, and pushes them to MainForm1. An invalid field shows a message, selects that
    ''' box and exits early with Saved still False, so nothing is written.
    ''' </summary>
    Sub SaveChanges()
        Dim strTemp As String
        Dim saveSOJ() As Double
        Dim n As Integer, charSpaceSet() As Char
        Saved = False
        'SOJ
        strTemp = "SOJ127="

        ' SOJProcessStart - 1 = 13 gives indices 0 to 13; index 0 is never written or emitted.
        ReDim saveSOJ(SOJProcessStart - 1)

        If CheckBoxSOJSettings.Checked Then
            saveSOJ(1) = 1
            If RadioButtonOval.Checked Then
                saveSOJ(3) = 0
            Else
                saveSOJ(3) = 1
            End If

            If IsNumeric(TextBoxSOJFabTol.Text) Then
                saveSOJ(9) = CDbl(TextBoxSOJFabTol.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                TextBoxSOJFabTol.SelectAll()
                TextBoxSOJFabTol.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOJAsyTol.Text) Then
                saveSOJ(10) = CDbl(TextBoxSOJAsyTol.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
                TextBoxSOJAsyTol.SelectAll()
                TextBoxSOJAsyTol.Select()
                Exit Sub
            End If

            txtMsg = "C/Y Round"
            If IsNumeric(TextBoxSOJZGRnd.Text) Then
                ' Round-off must lie between 0.01 and 0.5 inclusive; 0.005 or 0.6 is rejected with
                ' the round-off message rather than the general one.
                If CDbl(TextBoxSOJZGRnd.Text) > 0.5 Or CDbl(TextBoxSOJZGRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxSOJZGRnd.SelectAll()
                    TextBoxSOJZGRnd.Select()
                    Exit Sub
                Else
                    saveSOJ(11) = CDbl(TextBoxSOJZGRnd.Text)
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxSOJZGRnd.SelectAll()
                TextBoxSOJZGRnd.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOJMinG.Text) Then
                saveSOJ(12) = CDbl(TextBoxSOJMinG.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinG")
                TextBoxSOJMinG.SelectAll()
                TextBoxSOJMinG.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOJMinGx.Text) Then
                saveSOJ(13) = CDbl(TextBoxSOJMinGx.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinGX")
                TextBoxSOJMinGx.SelectAll()
                TextBoxSOJMinGx.Select()
                Exit Sub
            End If
        Else
            ' Without user settings, the previously loaded values are carried over unchanged, so
            ' the encoded string keeps them.
            saveSOJ(1) = 0
            saveSOJ(3) = valSOJ(3)
            saveSOJ(8) = valSOJ(8)
            saveSOJ(9) = valSOJ(9)
            saveSOJ(10) = valSOJ(10)
            saveSOJ(11) = valSOJ(11)
            saveSOJ(12) = valSOJ(12)
            saveSOJ(13) = valSOJ(13)
        End If
        ' The environment index is saved as a flag. Only index 3 takes the five values from the
        ' text boxes; other choices keep the stored user values in 4 to 8.
        saveSOJ(2) = ComboBoxSOJEnviron.SelectedIndex
        If saveSOJ(2) = 3 Then
            If IsNumeric(TextBoxSOJHeelGoal.Text) Then
                saveSOJ(4) = CDbl(TextBoxSOJHeelGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
                TextBoxSOJHeelGoal.SelectAll()
                TextBoxSOJHeelGoal.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOJToeGoal.Text) Then
                saveSOJ(5) = CDbl(TextBoxSOJToeGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
                TextBoxSOJToeGoal.SelectAll()
                TextBoxSOJToeGoal.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOJSideGoal.Text) Then
                saveSOJ(6) = CDbl(TextBoxSOJSideGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Side Goal")
                TextBoxSOJSideGoal.SelectAll()
                TextBoxSOJSideGoal.Select()
                Exit Sub
            End If

            If IsNumeric(TextBoxSOJCYExcess.Text) Then
                saveSOJ(7) = CDbl(TextBoxSOJCYExcess.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
                TextBoxSOJCYExcess.SelectAll()
                TextBoxSOJCYExcess.Select()
                Exit Sub
            End If

            txtMsg = "X Round"
            If IsNumeric(TextBoxSOJXRnd.Text) Then
                If CDbl(TextBoxSOJXRnd.Text) > 0.5 Or CDbl(TextBoxSOJXRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxSOJXRnd.SelectAll()
                    TextBoxSOJXRnd.Select()
                    Exit Sub
                Else
                    saveSOJ(8) = CDbl(TextBoxSOJXRnd.Text)
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxSOJXRnd.SelectAll()
                TextBoxSOJXRnd.Select()
                Exit Sub
            End If
        Else
            saveSOJ(4) = valSOJ(4)
            saveSOJ(5) = valSOJ(5)
            saveSOJ(6) = valSOJ(6)
            saveSOJ(7) = valSOJ(7)
            saveSOJ(8) = valSOJ(8)
        End If

        ' Values above index 3 are scaled by ConvFactor_mm2u, whether typed or copied from valSOJ
        ' (which was scaled on load), then rounded to whole numbers by the "0" format. With flags
        ' 1, 3 and 0, the string begins SOJ127=1;3;0; and the last trailing semicolon is trimmed.
        For n = 1 To SOJProcessStart - 1
            If n > 3 Then
                saveSOJ(n) = MainForm1.ConvFactor_mm2u * saveSOJ(n)
            End If
            strTemp &= saveSOJ(n).ToString("0") & ";"
        Next
        charSpaceSet = New Char() {";"c}
        strTemp = strTemp.TrimEnd(charSpaceSet)

        'Prepare Housekeeping Values and Records
        'usrSOJ
        MainForm1.usrSOJ = strTemp
        ' Written with the User= prefix that UpdateSOJPref strips again.
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        'Update Main Variables (sets, lists, vars) for other forms
        'GenVar
        If CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If
        ' strEnvironment may be X when the user declined to make the choice the default.
        MainForm1.GenVar(2) = strEnvironment

        'Update Library
        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' Index 0 is the placeholder, so the stored library stays as it was unless a real
            ' library is picked.
            MainForm1.SOJlib = "SOJLib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Raised after MainForm1 is updated and before the reload, so any handler sees the new
        ' values and any change it makes there is shown by UpdateSOJPref below.
        RaiseEvent SOJPrefSave()

        'Update Settings
        EnableSave = False
        ' Reloads from MainForm1 with tracking off, so refilling the fields leaves Save disabled
        ' and shows no default prompt; Saved is set only after everything has succeeded.
        ToolBarButtonSave.Enabled = False
        UpdateSOJPref()
        EnableSave = True
        Saved = True
        TextBoxSOJFabTol.Select()
    End Sub
End Class
