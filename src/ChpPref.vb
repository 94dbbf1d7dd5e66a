''' <summary>
''' A preferences dialog for two CHP parameter sets that reads its values from MainForm1 and writes
''' the edits back to it. UpdateCHPPref parses the selected type's delimited string into valCHP and
''' sets the library, checkbox and environment controls. SetCHPSettings and SetCHPEnvironment then
''' copy either the user-editable columns or fixed preset columns into the text boxes. The
''' EnableSave flag mutes the change handlers while code fills controls, so only real edits enable
''' the Save button. SaveChanges validates and converts each box, writes the "CHPn=" string, GenVar
''' entries and library back to MainForm1, raises CHPPrefSave and reloads. Switching type or closing
''' with unsaved edits asks to save first.
''' </summary>
Public Class ChpPref
    Inherits System.Windows.Forms.Form

    Dim EditPart As Boolean
    Dim SelectedPart As Integer
    ''' <summary>
    ''' First valCHP column of the preset block. Columns 12–23 hold the three environment presets,
    ''' four values each, and columns 24–28 hold the five non-user settings values.
    ''' </summary>
    Dim CHPProcessStart As Integer = 12
    Dim strCHP(2) As String
    ''' <summary>
    ''' Row is the CHP type, 1 or 2; row 0 and column 0 are never used. Columns 1 and 2 are the
    ''' user-settings flag and environment index. Columns 3–6 are the user goal values and 7–11 the
    ''' user settings. Only columns 1–11 are written back by SaveChanges.
    ''' </summary>
    Dim valCHP(2, 28) As Double
    Dim txtMsg As String
    Dim EnableSave As Boolean
    Dim Saved As Boolean
    ''' <summary>
    ''' The 1-based type whose values are currently loaded. It lags the combo during a type change,
    ''' so SaveChanges stores edits under the type that was shown.
    ''' </summary>
    Dim CHPTypeIndex As Integer
    ''' <summary>
    ''' The suffix part of MainForm1.usrNameSuffix. It is shown and edited only when the User
    ''' environment is selected.
    ''' </summary>
    Dim usrNameSuffix As String
    ''' <summary>
    ''' Code written to GenVar(2) on save: M, N, L, U, or X when the user declines to make the
    ''' choice the default.
    ''' </summary>
    Dim strEnvironment As String
    Public Event CHPPrefSave()

    ''' <summary>
    ''' Save stays off while the dialog fills itself, because the filling code changes text boxes
    ''' and fires their TextChanged handlers.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        ToolBarButtonSave.Enabled = False

        ' If this changes the selection, the type handler also runs and loads type 1. The explicit
        ' UpdateCHPPref below loads it whether or not the event fired.
        ComboBoxCHPType.SelectedIndex = 0
        UpdateCHPPref()

        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        TextBoxCHPFabTol.Select()
    End Sub
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If ToolBarButtonSave.Enabled Then
            ' Y saves, and a failed validation keeps the form open through Saved. C cancels the
            ' close. Any other answer closes and drops the edits.
            txtMsg = CStr(ModuleMessages.Messages.MessageSaveChanges())
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Indices follow the order in ToolBar1.Buttons: 0 is Close and 1 is Save. Close goes
        ' through Pref_Closing and its save prompt.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                SaveChanges()
        End Select
    End Sub
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub ComboBoxCHPType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCHPType.SelectedIndexChanged
        ' Returns at once when the selection equals the loaded type. This also stops the re-entry
        ' caused by the revert assignment below.
        If ComboBoxCHPType.SelectedIndex + 1 = CHPTypeIndex Then Exit Sub
        If ToolBarButtonSave.Enabled Then
            ' Any answer other than Y falls through, disables Save and loads the new type, so the
            ' edits are dropped.
            txtMsg = CStr(ModuleMessages.Messages.MessageSaveChanges())
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then
                    ' Validation failed, so the combo goes back to the type still being edited.
                    ' For example, CHPTypeIndex 1 gives SelectedIndex 0.
                    ComboBoxCHPType.SelectedIndex = CHPTypeIndex - 1
                    Exit Sub
                End If
            End If
            ToolBarButtonSave.Enabled = False
        End If
        EnableSave = False
        ' CHPTypeIndex is updated only after the prompt, so SaveChanges above still used the old
        ' type's prefix and slot.
        CHPTypeIndex = ComboBoxCHPType.SelectedIndex + 1
        UpdateCHPPref()
        ' Repeated after UpdateCHPPref so the boxes show the new type even if the checkbox or
        ' environment combo kept its value and fired no event.
        SetCHPSettings()
        SetCHPEnvironment()
        EnableSave = True
    End Sub
    Private Sub TextBoxCHPFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPFabTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCHPAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPAsyTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCHPZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPZGRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCHPXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPXRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCHPMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPMinG.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub CheckBoxCHPSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCHPSettings.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
        ' Swaps the five settings boxes between the user columns and the fixed defaults as the box
        ' is toggled.
        SetCHPSettings()
    End Sub
    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Checked shows valCHP columns 7–11 as editable values. Unchecked shows the read-only defaults
    ''' from columns 24–28. The "#.00" format keeps two decimals, so 1.5 shows as "1.50".
    ''' </summary>
    Sub SetCHPSettings()
        Dim i As Integer

        i = ComboBoxCHPType.SelectedIndex + 1
        If CheckBoxCHPSettings.Checked = True Then
            TextBoxCHPFabTol.Enabled = True
            TextBoxCHPAsyTol.Enabled = True
            TextBoxCHPXRnd.Enabled = True
            TextBoxCHPZGRnd.Enabled = True
            TextBoxCHPMinG.Enabled = True
            TextBoxCHPFabTol.Text = valCHP(i, 7).ToString("#.00")
            TextBoxCHPAsyTol.Text = valCHP(i, 8).ToString("#.00")
            TextBoxCHPXRnd.Text = valCHP(i, 9).ToString("#.00")
            TextBoxCHPZGRnd.Text = valCHP(i, 10).ToString("#.00")
            TextBoxCHPMinG.Text = valCHP(i, 11).ToString("#.00")
        Else
            TextBoxCHPFabTol.Enabled = False
            TextBoxCHPAsyTol.Enabled = False
            TextBoxCHPXRnd.Enabled = False
            TextBoxCHPZGRnd.Enabled = False
            TextBoxCHPMinG.Enabled = False
            ' CHPProcessStart + 12 is column 24, the first default after the three four-value
            ' environment presets.
            TextBoxCHPFabTol.Text = valCHP(i, CHPProcessStart + 12).ToString("#.00")
            TextBoxCHPAsyTol.Text = valCHP(i, CHPProcessStart + 13).ToString("#.00")
            TextBoxCHPXRnd.Text = valCHP(i, CHPProcessStart + 14).ToString("#.00")
            TextBoxCHPZGRnd.Text = valCHP(i, CHPProcessStart + 15).ToString("#.00")
            TextBoxCHPMinG.Text = valCHP(i, CHPProcessStart + 16).ToString("#.00")
        End If
    End Sub

    Private Sub ComboBoxCHPEnviron_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCHPEnviron.SelectedIndexChanged
        SetCHPEnvironment()
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills the four goal boxes and the suffix from the selected environment. Indexes 0, 1 and 2
    ''' read preset columns 12–15, 16–19 and 20–23, with fixed suffixes. Index 3 reads user columns
    ''' 3–6 and unlocks the boxes for editing.
    ''' </summary>
    Sub SetCHPEnvironment()
        Dim indexEnv As Integer
        Dim indexTyp As Integer
        Dim Enable As Boolean
        ' Keeps the caller's EnableSave value so that filling the boxes here cannot enable Save.
        ' The value is restored before the default prompt.
        Enable = EnableSave
        EnableSave = False
        'check
        indexTyp = ComboBoxCHPType.SelectedIndex + 1
        indexEnv = ComboBoxCHPEnviron.SelectedIndex
        TextBoxCHPToeGoal.Enabled = False
        TextBoxCHPHeelGoal.Enabled = False
        TextBoxCHPSideGoal.Enabled = False
        TextBoxCHPCYExcess.Enabled = False
        TextBoxNameSuffix.Enabled = False
        ' Each preset starts CHPProcessStart + 4 × index. For example, index 2 reads columns 20 to
        ' 23.
        If indexEnv = 0 Then
            'A
            TextBoxCHPToeGoal.Text = valCHP(indexTyp, CHPProcessStart + 0).ToString("#.00")
            TextBoxCHPHeelGoal.Text = valCHP(indexTyp, CHPProcessStart + 1).ToString("#.00")
            TextBoxCHPSideGoal.Text = valCHP(indexTyp, CHPProcessStart + 2).ToString("#.00")
            TextBoxCHPCYExcess.Text = valCHP(indexTyp, CHPProcessStart + 3).ToString("#.00")
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf indexEnv = 1 Then
            'N
            TextBoxCHPToeGoal.Text = valCHP(indexTyp, CHPProcessStart + 4).ToString("#.00")
            TextBoxCHPHeelGoal.Text = valCHP(indexTyp, CHPProcessStart + 5).ToString("#.00")
            TextBoxCHPSideGoal.Text = valCHP(indexTyp, CHPProcessStart + 6).ToString("#.00")
            TextBoxCHPCYExcess.Text = valCHP(indexTyp, CHPProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf indexEnv = 2 Then
            'L
            TextBoxCHPToeGoal.Text = valCHP(indexTyp, CHPProcessStart + 8).ToString("#.00")
            TextBoxCHPHeelGoal.Text = valCHP(indexTyp, CHPProcessStart + 9).ToString("#.00")
            TextBoxCHPSideGoal.Text = valCHP(indexTyp, CHPProcessStart + 10).ToString("#.00")
            TextBoxCHPCYExcess.Text = valCHP(indexTyp, CHPProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else 'not "A, N, or L" 
            'User
            TextBoxCHPToeGoal.Text = valCHP(indexTyp, 3).ToString("#.00")
            TextBoxCHPHeelGoal.Text = valCHP(indexTyp, 4).ToString("#.00")
            TextBoxCHPSideGoal.Text = valCHP(indexTyp, 5).ToString("#.00")
            TextBoxCHPCYExcess.Text = valCHP(indexTyp, 6).ToString("#.00")
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            TextBoxCHPToeGoal.Enabled = True
            TextBoxCHPHeelGoal.Enabled = True
            TextBoxCHPSideGoal.Enabled = True
            TextBoxCHPCYExcess.Enabled = True
            TextBoxNameSuffix.Enabled = True
        End If
        EnableSave = Enable
        ' Asks only for user-driven changes, when no default is set (X) or the choice differs from
        ' the saved one. Answering N marks the choice as not default, and that X is what gets
        ' saved.
        If EnableSave = True And (MainForm1.GenVar(2) = "X" Or strEnvironment <> MainForm1.GenVar(2)) Then
            txtMsg = CStr(ModuleMessages.Messages.MessageMakeDefault())
            If txtMsg = "N" Then
                strEnvironment = "X"
            End If
        End If
    End Sub
    Private Sub TextBoxCHPCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPCYExcess.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCHPToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPToeGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCHPHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPHeelGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxCHPSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHPSideGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the User environment owns the suffix. Text set for the preset environments never
        ' reaches usrNameSuffix.
        If ComboBoxCHPEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave Then ToolBarButtonSave.Enabled = True
            Else
                ' A suffix longer than three characters stays in the box but is not stored, so a
                ' save keeps the last valid suffix.
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the dialog from MainForm1 for the selected type. It leaves EnableSave False; the
    ''' callers set it back to True.
    ''' </summary>
    Sub UpdateCHPPref()
        Dim char_sep() As Char
        Dim tempStr As String
        Dim iFile As Integer
        Dim item As Integer
        Dim macroStr() As String
        Dim iLib As Integer

        Dim strLibFiles As String, str As String

        EnableSave = False

        ' SessionLibFiles is a "LibFile=" prefix followed by library names separated by ";".
        ' CHPlib names the chosen library after "CHPLib=".
        strLibFiles = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        str = MainForm1.CHPlib.Replace("CHPLib=", "")

        ReDim char_sep(1)
        char_sep(0) = ";"
        char_sep(1) = "="
        iFile = 0
        iLib = iFile
        ' Empty entries, such as one after a trailing ";", are skipped. Combo index 0 is the
        ' "Select a library" placeholder, so entry n sits at index n.
        macroStr = strLibFiles.Split(";"c)
        With macroStr.GetEnumerator
            ComboBoxLibrary.Items.Clear()
            ComboBoxLibrary.Items.Add("Select a library")
            While .MoveNext
                strLibFiles = .Current.ToString()
                If strLibFiles <> "" Then
                    iFile = iFile + 1
                    ComboBoxLibrary.Items.Add(.Current)
                    ' Example: "LibFile=a;b;" with "CHPLib=b" gives items placeholder, a, b and
                    ' iLib 2. With no match the placeholder stays selected.
                    If strLibFiles = str Then
                        iLib = iFile
                    End If
                End If
            End While
        End With
        ComboBoxLibrary.SelectedIndex = iLib

        LabelEnvironment.Text = MainForm1.strEnvironment

        ' Source strings are re-read from MainForm1 on every call, so a reload after a save shows
        ' what MainForm1 now holds.
        strCHP(1) = MainForm1.strCHP(1)
        strCHP(2) = MainForm1.strCHP(2)

        item = ComboBoxCHPType.SelectedIndex + 1

        'Fill in values for CHP1, CHP2 parameters
        ReDim macroStr(28)
        tempStr = strCHP(item)
        ' Splitting on both ";" and "=" puts the "CHPn" prefix at index 0 and the values at 1–28.
        ' A string with fewer than 28 values would overrun macroStr.
        macroStr = tempStr.Split(char_sep)
        For iFile = 1 To 28
            If iFile > 2 Then
                ' Fields 1 and 2 are the flag and environment index, taken as integers. Fields
                ' 3–28 are whole numbers in stored units, scaled for display by ConvFactor_u2mm.
                ' SaveChanges applies the inverse factor.
                valCHP(item, iFile) = MainForm1.ConvFactor_u2mm * CInt(macroStr(iFile))
            Else
                valCHP(item, iFile) = CInt(macroStr(iFile))
            End If
        Next

        tempStr = MainForm1.usrNameSuffix
        macroStr = tempStr.Split(char_sep)   'name suffix for user profile
        ' Example: "User=ABC" splits to "User" and "ABC", keeping "ABC".
        usrNameSuffix = macroStr(1)

        If valCHP(item, 1) = 1 Then CheckBoxCHPSettings.Checked = True Else CheckBoxCHPSettings.Checked = False
        ' Called directly because setting Checked to its current value raises no CheckedChanged.
        SetCHPSettings()

        If MainForm1.GenVar(1) = "T" Then CheckBoxHinName.Checked = True Else CheckBoxHinName.Checked = False

        ' GenVar(2) holds the saved environment letter. Any other value, such as X, uses the
        ' environment index stored in column 2 of the type's data.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxCHPEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxCHPEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxCHPEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxCHPEnviron.SelectedIndex = 3
        Else
            ComboBoxCHPEnviron.SelectedIndex = CInt(valCHP(item, 2))
        End If
        ' Called directly because setting SelectedIndex to the same value raises no event.
        ' EnableSave is False here, so the default prompt is skipped.
        SetCHPEnvironment()
    End Sub
    ''' <summary>
    ''' Sets Saved True only after every box passes validation. Any failure shows a message, selects
    ''' the bad box's text and returns with nothing written, which callers use to cancel a close or
    ''' type switch.
    ''' </summary>
    Sub SaveChanges()
        Dim strTEMP As String, intTEMP As Integer, typeIndex As Integer
        Dim strTyp As String

        Saved = False

        ' The loaded type, not the combo, decides the "CHP1=" or "CHP2=" prefix and the usrCHP
        ' slot.
        typeIndex = CHPTypeIndex
        If typeIndex = 1 Then
            strTyp = "CHP1="
        Else
            strTyp = "CHP2="
        End If

        ' Indexes 1–11 mirror valCHP columns 1–11. Index 0 is unused.
        Dim varTemp(CHPProcessStart - 1) As Double

        If CheckBoxCHPSettings.Checked = False Then
            varTemp(1) = 0 'not using user settings
        Else
            varTemp(1) = 1
        End If
        ' Stores the combo index 0–3, which UpdateCHPPref reads back from column 2 when GenVar(2)
        ' has no letter.
        varTemp(2) = ComboBoxCHPEnviron.SelectedIndex 'environment

        If IsNumeric(TextBoxCHPToeGoal.Text) Then
            varTemp(3) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPToeGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Toe Tol")
            TextBoxCHPToeGoal.SelectAll()
            TextBoxCHPToeGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxCHPHeelGoal.Text) Then
            varTemp(4) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPHeelGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxCHPHeelGoal.SelectAll()
            TextBoxCHPHeelGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxCHPSideGoal.Text) Then
            varTemp(5) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPSideGoal.Text)
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff("Side Goal")
            TextBoxCHPSideGoal.SelectAll()
            TextBoxCHPSideGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxCHPCYExcess.Text) Then
            varTemp(6) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPCYExcess.Text)
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff("Courtyard Excess")
            TextBoxCHPCYExcess.SelectAll()
            TextBoxCHPCYExcess.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxCHPFabTol.Text) Then
            varTemp(7) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPFabTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff("Fab Tol")
            TextBoxCHPFabTol.SelectAll()
            TextBoxCHPFabTol.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxCHPAsyTol.Text) Then
            varTemp(8) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPAsyTol.Text)
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff("Asy Tol")
            TextBoxCHPAsyTol.SelectAll()
            TextBoxCHPAsyTol.Select()
            Exit Sub
        End If

        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxCHPZGRnd.Text) Then
            ' Both roundoff values must be within 0.01–0.5 in displayed units before conversion.
            ' For example, 0.6 or 0.005 are rejected, and 0.5 is accepted.
            If CDbl(TextBoxCHPZGRnd.Text) > 0.5 Or CDbl(TextBoxCHPZGRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxCHPZGRnd.SelectAll()
                TextBoxCHPZGRnd.Select()
                Exit Sub
            Else
                varTemp(10) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPZGRnd.Text)
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxCHPZGRnd.SelectAll()
            TextBoxCHPZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "XRound"
        If IsNumeric(TextBoxCHPXRnd.Text) Then
            If CDbl(TextBoxCHPXRnd.Text) > 0.5 Or CDbl(TextBoxCHPXRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff("X Round")
                TextBoxCHPXRnd.SelectAll()
                TextBoxCHPXRnd.Select()
                Exit Sub
            Else
                varTemp(9) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPXRnd.Text)
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxCHPXRnd.SelectAll()
            TextBoxCHPXRnd.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxCHPMinG.Text) Then
            varTemp(11) = MainForm1.ConvFactor_mm2u * CDbl(TextBoxCHPMinG.Text)
        Else
            ModuleMessages.Messages.MessageInvalidInput("MinG")
            TextBoxCHPMinG.SelectAll()
            TextBoxCHPMinG.Select()
            Exit Sub
        End If

        ' Each value is rounded to a whole number by "0" and joined with ";", giving for example
        ' "CHP1=1;3;...". The trailing separator is then trimmed.
        For intTEMP = 1 To CHPProcessStart - 1
            strTyp = strTyp & varTemp(intTEMP).ToString("0") & ";"
        Next intTEMP
        strTEMP = strTyp.TrimEnd(";"c)

        ' Writes to usrCHP, while UpdateCHPPref reads strCHP. What the reload below shows depends
        ' on how MainForm1 relates the two.
        MainForm1.usrCHP(typeIndex) = strTEMP
        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        If CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If
        MainForm1.GenVar(2) = strEnvironment
        ' Index 0 is the placeholder, so leaving it selected keeps the previous library setting.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            'Only save a library if one was selected.
            MainForm1.CHPlib = CStr("CHPLib=" & ComboBoxLibrary.SelectedItem)
        End If
        ' Raised once all MainForm1 fields are updated, so handlers see the full new state.
        RaiseEvent CHPPrefSave()

        ' Stops the reload's programmatic text changes from enabling Save again. UpdateCHPPref
        ' keeps EnableSave False until it is set to True below.
        EnableSave = False 'don't pick up the changes

        ToolBarButtonSave.Enabled = False
        UpdateCHPPref()

        EnableSave = True
        Saved = True
        TextBoxCHPFabTol.Select()
    End Sub

End Class
