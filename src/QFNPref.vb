''' <summary>
''' Edits preferences for two QFN types held in the main form. UpdateQFNPref parses MainForm1's
''' delimited strings into valQFN and the controls, the user edits them, and SaveChanges validates
''' the boxes, rebuilds a "QFN1=" or "QFN2=" string, writes it and the general flags back, raises
''' QFNPrefSave and reloads. EnableSave is the shared switch that tells the change handlers whether
''' a change came from the user; code that fills controls clears it first, so only user edits enable
''' Save. The Save button's Enabled state doubles as the unsaved-changes flag checked on closing and
''' on switching type. SetQFNSettings and SetQFNEnvironment choose between the user's own columns
''' and the built-in process columns, depending on the settings check box and the environment combo.
''' </summary>
Public Class QFNPref

    Event QFNPrefSave()
    ''' <summary>
    ''' Rows 1 and 2 are the two QFN types and row 0 is unused; columns 1–33 hold the parsed values:
    ''' 1 is the use-own-settings flag, 2 the environment index, 3 the pad shape (0 oval, 1 rect),
    ''' 4–7 the user's toe, heel, side and courtyard goals, 8–14 the seven settings-panel values,
    ''' and 15 onward the built-in process values.
    ''' </summary>
    Private valQFN(2, 33) As Double
    ''' <summary>
    ''' First process column: 15–18, 19–22 and 23–26 are the goals of environments 0, 1 and 2, and
    ''' 27–33 are the settings-panel values shown when the own-settings box is unchecked.
    ''' </summary>
    Private QFNProcessStart As Integer = 15
    ''' <summary>
    ''' Raw strings copied from MainForm1.strQFN for types 1 and 2; index 0 is unused.
    ''' </summary>
    Private strQFN(2) As String
    ''' <summary>
    ''' Holds the reply code of the last message box ("Y", "C", "N") and, briefly in SaveChanges,
    ''' the field label passed to the roundoff message.
    ''' </summary>
    Dim txtMsg As String
    ''' <summary>
    ''' EnableSave is False while code fills controls, so their change events do not enable Save;
    ''' Saved reports whether the last SaveChanges got through all its checks, for the close and
    ''' type-switch prompts.
    ''' </summary>
    Dim EnableSave, Saved As Boolean
    ''' <summary>
    ''' Suffix of at most three characters for the User environment; it is loaded from the part
    ''' after '=' of MainForm1.usrNameSuffix and written back with a "User=" prefix.
    ''' </summary>
    Dim usrNameSuffix As String
    ''' <summary>
    ''' Environment code written to MainForm1.GenVar(2) on save: M, N, L or U for the combo's four
    ''' entries, or X when the user declines to make the choice the default.
    ''' </summary>
    Dim strEnvironment As String
    ''' <summary>
    ''' 1-based QFN type whose data is loaded; it is set only when a type change is accepted, so
    ''' SaveChanges still targets the old type while the combo already shows a new one.
    ''' </summary>
    Dim QFNTypeIndex As Integer

    ''' <summary>
    ''' Tracking is off while the first type is selected and its data is loaded, so those fills
    ''' don't count as edits; it is turned on only at the end.
    ''' </summary>
    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        ComboBoxQFNType.SelectedIndex = 0
        UpdateQFNPref()
        EnableSave = True
        LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
        TextBoxQFNFabTol.Select()
    End Sub
    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '    e.cancel = True is used to override the form will close  
        '   e.cancel = False force the form to close
        If ToolBarButtonSave.Enabled Then
            ' A "Y" reply saves and keeps the form open if a check fails, "C" keeps it open, and
            ' any other reply closes it and drops the edits; with Save disabled nothing is asked.
            txtMsg = ModuleMessages.Messages.MessageSaveChanges
            If txtMsg = "Y" Then
                SaveChanges()
                If Not Saved Then e.Cancel = True
            ElseIf txtMsg = "C" Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' The button's position decides the action: 0 closes, which runs the unsaved-changes
        ' prompt in Pref_Closing, and 1 saves.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Me.Close()
            Case 1
                SaveChanges()
            Case Else
                'Do nothing
        End Select
    End Sub
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Like the other change handlers, this marks the form dirty only for user changes; fills
        ' done with EnableSave off leave Save disabled.
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub ComboBoxQFNType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxQFNType.SelectedIndexChanged
        ' Pending edits are saved or dropped before the new type loads. Cancel, or a save that
        ' fails its checks, keeps the old type and the edits.
        If ComboBoxQFNType.SelectedIndex + 1 = QFNTypeIndex Then Exit Sub
        If ToolBarButtonSave.Enabled Then
            txtMsg = ModuleMessages.Messages.MessageSaveChanges
            ' SaveChanges writes to row QFNTypeIndex, which still holds the old type at this
            ' point.
            If txtMsg = "Y" Then SaveChanges()
            If (txtMsg = "Y" And Not Saved) Or txtMsg = "C" Then
                ' Putting the old index back raises this event again; the equality test at the top
                ' then exits at once, so the old data stays loaded.
                ComboBoxQFNType.SelectedIndex = QFNTypeIndex - 1
                Exit Sub
            End If
            ' After a successful save or an "N" reply nothing is pending, so the button is cleared
            ' before the new type loads.
            ToolBarButtonSave.Enabled = False
        End If
        EnableSave = False
        ' Example: choosing the second entry gives index 1, so QFNTypeIndex becomes 2 and row 2 of
        ' valQFN is used.
        QFNTypeIndex = ComboBoxQFNType.SelectedIndex + 1
        UpdateQFNPref()
        SetQFNSettings()
        SetQFNEnvironment()
        ' The first type uses the oval or rect shape stored in column 3 when its own settings are
        ' on, and oval otherwise; the second type always uses rect, with both choices locked.
        If ComboBoxQFNType.SelectedIndex = 0 Then
            PictureBoxQFNNormalEnviron.Visible = True
            PictureBoxQFNPBEnviron.Visible = False
            PanelPeriphery.Visible = False
            LabelQFNSideGoal.Text = "Side Goal"
            RadioButtonOval.Enabled = True
            RadioButtonRect.Enabled = True
            If valQFN(QFNTypeIndex, 3) = 0 Or Not CheckBoxQFNSettings.Checked Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        Else
            PictureBoxQFNNormalEnviron.Visible = False
            PictureBoxQFNPBEnviron.Visible = True
            PanelPeriphery.Visible = True
            LabelQFNSideGoal.Text = "Periphery Goal"
            RadioButtonRect.Checked = True
            RadioButtonOval.Enabled = False
            RadioButtonRect.Enabled = False
        End If
        EnableSave = True
    End Sub

    Private Sub TextBoxQFNFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNFabTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNAsyTol.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNZGRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNXRnd.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNminG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNminG.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNminGX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNminGX.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNminGY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNminGY.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub RadioButtonOval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonOval.CheckedChanged
        PadShapeChanged()
    End Sub
    Private Sub RadioButtonRect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonRect.CheckedChanged
        PadShapeChanged()
    End Sub
    ''' <summary>
    ''' Shows the picture for the checked shape. Both radio buttons call it, so one switch runs it
    ''' twice, once for the button turning off and once for the one turning on, with the same
    ''' result.
    ''' </summary>
    Public Sub PadShapeChanged()
        If RadioButtonOval.Checked Then
            PictureBoxQFNOvalSettings.Visible = True
            PictureBoxQFNRectSettings.Visible = False
        Else
            PictureBoxQFNOvalSettings.Visible = False
            PictureBoxQFNRectSettings.Visible = True
        End If
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub CheckBoxQFNSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxQFNSettings.CheckedChanged
        ' Refills the seven panel boxes from the user's or the built-in columns to match the new
        ' state; SetQFNSettings saves and restores EnableSave itself, so the check below still
        ' sees the user's change.
        SetQFNSettings()
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Public Sub SetQFNSettings()
        Dim SaveEnable As Boolean
        Dim index As Integer
        ' EnableSave is saved here and restored at the end, so callers that already turned
        ' tracking off keep it off.
        SaveEnable = EnableSave
        index = ComboBoxQFNType.SelectedIndex + 1
        EnableSave = False
        If CheckBoxQFNSettings.Checked Then
            PanelQFNSettings.Enabled = True
            ' With own settings on, the boxes show columns 8–14; "#.00" keeps two decimals and
            ' drops a leading zero, so 0.5 shows as ".50" and 1.234 as "1.23".
            TextBoxQFNFabTol.Text = valQFN(index, 8).ToString("#.00")
            TextBoxQFNAsyTol.Text = valQFN(index, 9).ToString("#.00")
            TextBoxQFNXRnd.Text = valQFN(index, 10).ToString("#.00")
            TextBoxQFNZGRnd.Text = valQFN(index, 11).ToString("#.00")
            TextBoxQFNminG.Text = valQFN(index, 12).ToString("#.00")
            TextBoxQFNminGX.Text = valQFN(index, 13).ToString("#.00")
            TextBoxQFNminGY.Text = valQFN(index, 14).ToString("#.00")
            If ComboBoxQFNType.SelectedIndex = 0 Then
                If valQFN(index, 3) = 0 Then
                    RadioButtonOval.Checked = True
                Else
                    RadioButtonRect.Checked = True
                End If
            Else
                RadioButtonRect.Checked = True
            End If
        Else
            PanelQFNSettings.Enabled = False
            ' With own settings off, the panel is locked and shows built-in columns 27–33; the
            ' shape follows the type, not column 3.
            TextBoxQFNFabTol.Text = valQFN(index, QFNProcessStart + 12).ToString("#.00")
            TextBoxQFNAsyTol.Text = valQFN(index, QFNProcessStart + 13).ToString("#.00")
            TextBoxQFNXRnd.Text = valQFN(index, QFNProcessStart + 14).ToString("#.00")
            TextBoxQFNZGRnd.Text = valQFN(index, QFNProcessStart + 15).ToString("#.00")
            TextBoxQFNminG.Text = valQFN(index, QFNProcessStart + 16).ToString("#.00")
            TextBoxQFNminGX.Text = valQFN(index, QFNProcessStart + 17).ToString("#.00")
            TextBoxQFNminGY.Text = valQFN(index, QFNProcessStart + 18).ToString("#.00")
            If ComboBoxQFNType.SelectedIndex = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        End If
        EnableSave = SaveEnable
    End Sub

    Private Sub ComboBoxQFNEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxQFNEnviron.SelectedIndexChanged
        ' Setting this combo from code also lands here, but EnableSave is then off, so
        ' SetQFNEnvironment asks no question and Save stays disabled.
        SetQFNEnvironment()
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Public Sub SetQFNEnvironment()
        Dim EnvIndex, index As Integer
        Dim EnableSaveTemp As Boolean

        EnableSaveTemp = EnableSave
        EnableSave = False
        index = ComboBoxQFNType.SelectedIndex + 1
        EnvIndex = ComboBoxQFNEnviron.SelectedIndex
        PanelEnviron.Enabled = False
        ' The goals panel is editable only for User; built-in environment n reads columns 15+4n to
        ' 18+4n, so environment 1 uses columns 19–22.
        If EnvIndex = 0 Then
            TextBoxQFNToeGoal.Text = valQFN(index, QFNProcessStart).ToString("#.00")
            TextBoxQFNHeelGoal.Text = valQFN(index, QFNProcessStart + 1).ToString("#.00")
            TextBoxQFNSideGoal.Text = valQFN(index, QFNProcessStart + 2).ToString("#.00")
            TextBoxQFNCYExcess.Text = valQFN(index, QFNProcessStart + 3).ToString("#.00")
            TextBoxNameSuffix.Text = "M"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf EnvIndex = 1 Then
            TextBoxQFNToeGoal.Text = valQFN(index, QFNProcessStart + 4).ToString("#.00")
            TextBoxQFNHeelGoal.Text = valQFN(index, QFNProcessStart + 5).ToString("#.00")
            TextBoxQFNSideGoal.Text = valQFN(index, QFNProcessStart + 6).ToString("#.00")
            TextBoxQFNCYExcess.Text = valQFN(index, QFNProcessStart + 7).ToString("#.00")
            TextBoxNameSuffix.Text = "N"
            strEnvironment = TextBoxNameSuffix.Text
        ElseIf EnvIndex = 2 Then
            TextBoxQFNToeGoal.Text = valQFN(index, QFNProcessStart + 8).ToString("#.00")
            TextBoxQFNHeelGoal.Text = valQFN(index, QFNProcessStart + 9).ToString("#.00")
            TextBoxQFNSideGoal.Text = valQFN(index, QFNProcessStart + 10).ToString("#.00")
            TextBoxQFNCYExcess.Text = valQFN(index, QFNProcessStart + 11).ToString("#.00")
            TextBoxNameSuffix.Text = "L"
            strEnvironment = TextBoxNameSuffix.Text
        Else 'USER
            ' User goals come from columns 4–7; setting the suffix box raises its change handler,
            ' which stores the same text back into usrNameSuffix.
            TextBoxQFNToeGoal.Text = valQFN(index, 4).ToString("#.00")
            TextBoxQFNHeelGoal.Text = valQFN(index, 5).ToString("#.00")
            TextBoxQFNSideGoal.Text = valQFN(index, 6).ToString("#.00")
            TextBoxQFNCYExcess.Text = valQFN(index, 7).ToString("#.00")
            TextBoxNameSuffix.Text = usrNameSuffix
            strEnvironment = "U"
            PanelEnviron.Enabled = True
        End If
        EnableSave = EnableSaveTemp
        ' During a fill a stored X is kept, so reloading does not turn a declined default back
        ' into a letter.
        If Not EnableSave And MainForm1.GenVar(2) = "X" Then strEnvironment = "X"
        ' Only a user change asks the question, and only when the stored code is X or differs from
        ' the new choice. For example, with "N" stored, picking the third entry (L) asks, and an
        ' "N" reply stores X instead of L.
        If EnableSave And (MainForm1.GenVar(2) = "X" Or strEnvironment <> MainForm1.GenVar(2)) Then
            txtMsg = ModuleMessages.Messages.MessageMakeDefault
            If txtMsg = "N" Then
                strEnvironment = "X"
            End If
        End If
    End Sub
    Private Sub TextBoxQFNCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNCYExcess.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNToeGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNToeGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNHeelGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNHeelGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxQFNSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxQFNSideGoal.TextChanged
        If EnableSave Then ToolBarButtonSave.Enabled = True
    End Sub
    Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
        ' Only the User entry (index 3) owns the suffix; for the built-in entries the box just
        ' shows their fixed letter.
        If ComboBoxQFNEnviron.SelectedIndex = 3 Then
            If TextBoxNameSuffix.Text.Length <= 3 Then
                usrNameSuffix = TextBoxNameSuffix.Text
                If EnableSave Then ToolBarButtonSave.Enabled = True
            Else
                ' Text longer than three characters stays in the box, but usrNameSuffix keeps the
                ' last accepted value, so typing "ABCD" leaves "ABC", and that is what gets saved.
                MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub
    Public Sub UpdateQFNPref()
        ' EnableSave stays False on return; callers turn it back on after their own follow-up
        ' fills.
        EnableSave = False
        Dim Delimiter() As Char
        Dim t1 As String
        Dim itemIndex As Integer
        Dim [Lib] As IEnumerator
        Dim libNo As Integer
        Dim temp() As String
        Dim i, SelectedIndex As Integer
        Dim str, t0 As String
        Dim tarray() As String
        ' t0 becomes the library list and t1 the currently chosen library, both with their key
        ' prefix removed.
        t0 = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        t1 = MainForm1.QFNlib.Replace("QFNLib=", "")
        ' Splitting the QFN string on both ';' and '=' puts the key at index 0 and the values at
        ' indices 1–33.
        ReDim Delimiter(1)
        Delimiter(0) = ";"c
        Delimiter(1) = "="c
        itemIndex = 0
        libNo = itemIndex
        ' Splits on ';', so every library becomes its own token.
        temp = t0.Split(";"c)
        [Lib] = temp.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        While [Lib].MoveNext
            t0 = [Lib].Current.ToString
            ' Empty tokens, such as the one after a trailing ';', are skipped so itemIndex equals
            ' the combo position. For example, "A;B;" with chosen library B gives the items
            ' placeholder, A and B, and libNo 2; with no match libNo stays 0 and the placeholder
            ' is shown.
            If t0 <> "" Then
                itemIndex += 1
                ComboBoxLibrary.Items.Add([Lib].Current)
                If t0 = t1 Then
                    libNo = itemIndex
                End If
            End If
        End While
        ComboBoxLibrary.SelectedIndex = libNo
        LabelEnvironment.Text = MainForm1.strEnvironment
        strQFN(1) = MainForm1.strQFN(1)
        strQFN(2) = MainForm1.strQFN(2)
        ' Only the row of the type shown in the combo is loaded; the other row keeps whatever it
        ' held before.
        SelectedIndex = ComboBoxQFNType.SelectedIndex + 1
        ReDim tarray(28)
        str = strQFN(SelectedIndex)
        ' The string must yield at least 34 tokens (the key plus 33 values), or reading tarray(i)
        ' past its end throws; the ReDim above is replaced by the array that Split returns.
        tarray = str.Split(Delimiter)
        For i = 1 To 33
            ' Columns 1–3 are flags and an index and are stored as they are; columns 4–33 are
            ' scaled by ConvFactor_u2mm, so the text boxes and SaveChanges work in the scaled
            ' values.
            If i <= 3 Then
                valQFN(SelectedIndex, i) = CInt(tarray(i))
            Else
                valQFN(SelectedIndex, i) = MainForm1.ConvFactor_u2mm * CInt(tarray(i))
            End If
        Next

        str = MainForm1.usrNameSuffix
        tarray = str.Split(Delimiter)
        ' Takes the token after '=' in a value such as "User=AB"; SaveChanges writes it back in
        ' that same form.
        usrNameSuffix = tarray(1)

        If valQFN(SelectedIndex, 1) = 1 Then
            CheckBoxQFNSettings.Checked = True
        Else
            CheckBoxQFNSettings.Checked = False
        End If

        ' Called explicitly because setting Checked to its current value raises no CheckedChanged,
        ' so the boxes could otherwise keep values from an earlier load.
        SetQFNSettings()

        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

        ' A letter code selects the matching environment; any other code, such as X, falls back to
        ' the index saved in column 2.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxQFNEnviron.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxQFNEnviron.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxQFNEnviron.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxQFNEnviron.SelectedIndex = 3
        Else
            ComboBoxQFNEnviron.SelectedIndex = CInt(valQFN(SelectedIndex, 2))
        End If
        ' Needed because assigning an unchanged SelectedIndex raises no change event, so
        ' SetQFNEnvironment would not otherwise run for it.
        SetQFNEnvironment()

    End Sub

    Public Sub SaveChanges()
        Dim i As Integer
        ' Everything is validated before MainForm1 is touched: each failed check shows a message,
        ' selects the bad box and exits with Saved still False.
        Saved = False
        Dim SelectedIndex As Integer
        SelectedIndex = QFNTypeIndex
        Dim u1, u As String
        Dim Delimiter() As Char
        ReDim Delimiter(0)
        Delimiter(0) = ";"c
        If SelectedIndex = 1 Then
            u = "QFN1="
        Else
            u = "QFN2="
        End If
        ' Holds indices 0–14, the user columns; only indices 1–14 are written, and built-in
        ' columns 15–33 are never part of the saved string.
        Dim valQFNtemp(QFNProcessStart - 1) As Double
        If CheckBoxQFNSettings.Checked Then
            valQFNtemp(1) = 1 'use it
            If RadioButtonOval.Checked Then
                valQFNtemp(3) = 0
            Else
                valQFNtemp(3) = 1
            End If
            If IsNumeric(TextBoxQFNFabTol.Text) Then
                valQFNtemp(8) = CDbl(TextBoxQFNFabTol.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                TextBoxQFNFabTol.SelectAll()
                TextBoxQFNFabTol.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFNAsyTol.Text) Then
                valQFNtemp(9) = CDbl(TextBoxQFNAsyTol.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
                TextBoxQFNAsyTol.SelectAll()
                TextBoxQFNAsyTol.Select()
                Exit Sub
            End If
            txtMsg = "C/Y Round"
            If IsNumeric(TextBoxQFNZGRnd.Text) Then
                ' Roundings must lie between 0.01 and 0.5 inclusive: 0.5 passes, while 0.6 and
                ' 0.005 fail.
                If CDbl(TextBoxQFNZGRnd.Text) > 0.5 Or CDbl(TextBoxQFNZGRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxQFNZGRnd.SelectAll()
                    TextBoxQFNZGRnd.Select()
                    Exit Sub
                Else
                    valQFNtemp(11) = CDbl(TextBoxQFNZGRnd.Text)
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxQFNZGRnd.SelectAll()
                TextBoxQFNZGRnd.Select()
                Exit Sub
            End If
            txtMsg = "X Round"
            If IsNumeric(TextBoxQFNXRnd.Text) Then
                If CDbl(TextBoxQFNXRnd.Text) > 0.5 Or CDbl(TextBoxQFNXRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxQFNXRnd.SelectAll()
                    TextBoxQFNXRnd.Select()
                    Exit Sub
                Else
                    valQFNtemp(10) = CDbl(TextBoxQFNXRnd.Text)
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxQFNXRnd.SelectAll()
                TextBoxQFNXRnd.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFNminG.Text) Then
                valQFNtemp(12) = CDbl(TextBoxQFNminG.Text)
            Else

                ModuleMessages.Messages.MessageInvalidInput("MinG")
                TextBoxQFNminG.SelectAll()
                TextBoxQFNminG.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFNminGX.Text) Then
                valQFNtemp(13) = CDbl(TextBoxQFNminGX.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinGX")
                TextBoxQFNminGX.SelectAll()
                TextBoxQFNminGX.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFNminGY.Text) Then
                valQFNtemp(14) = CDbl(TextBoxQFNminGY.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("MinGY")
                TextBoxQFNminGY.SelectAll()
                TextBoxQFNminGY.Select()
                Exit Sub
            End If
        Else
            ' With own settings off, the stored user values are carried over unchanged, so they
            ' come back when the box is ticked again.
            valQFNtemp(1) = 0
            valQFNtemp(3) = valQFN(SelectedIndex, 3)
            valQFNtemp(8) = valQFN(SelectedIndex, 8)
            valQFNtemp(9) = valQFN(SelectedIndex, 9)
            valQFNtemp(10) = valQFN(SelectedIndex, 10)
            valQFNtemp(11) = valQFN(SelectedIndex, 11)
            valQFNtemp(12) = valQFN(SelectedIndex, 12)
            valQFNtemp(13) = valQFN(SelectedIndex, 13)
            valQFNtemp(14) = valQFN(SelectedIndex, 14)
        End If
        ' Only User (3) takes its goals from the boxes; the built-in environments keep the old
        ' user goals in columns 4–7.
        valQFNtemp(2) = ComboBoxQFNEnviron.SelectedIndex
        If valQFNtemp(2) = 3 Then
            If IsNumeric(TextBoxQFNToeGoal.Text) Then
                valQFNtemp(4) = CDbl(TextBoxQFNToeGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("toe Goal")
                TextBoxQFNToeGoal.SelectAll()
                TextBoxQFNToeGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFNHeelGoal.Text) Then
                valQFNtemp(5) = CDbl(TextBoxQFNHeelGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
                TextBoxQFNHeelGoal.SelectAll()
                TextBoxQFNHeelGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFNSideGoal.Text) Then
                valQFNtemp(6) = CDbl(TextBoxQFNSideGoal.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Side Goal")
                TextBoxQFNSideGoal.SelectAll()
                TextBoxQFNSideGoal.Select()
                Exit Sub
            End If
            If IsNumeric(TextBoxQFNCYExcess.Text) Then
                valQFNtemp(7) = CDbl(TextBoxQFNCYExcess.Text)
            Else
                ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
                TextBoxQFNCYExcess.SelectAll()
                TextBoxQFNCYExcess.Select()
                Exit Sub
            End If
        Else
            valQFNtemp(4) = valQFN(SelectedIndex, 4)
            valQFNtemp(5) = valQFN(SelectedIndex, 5)
            valQFNtemp(6) = valQFN(SelectedIndex, 6)
            valQFNtemp(7) = valQFN(SelectedIndex, 7)
        End If
        ' Columns 4–14 are scaled by ConvFactor_mm2u, columns 1–3 are not, and each value is
        ' appended as a whole number, so 2.6 becomes "3". The result is "QFN1=" followed by 14
        ' numbers each ending in ';', and the last ';' is trimmed below.
        For i = 1 To QFNProcessStart - 1
            If i > 3 Then
                valQFNtemp(i) = MainForm1.ConvFactor_mm2u * valQFNtemp(i)
            End If
            u1 = u + valQFNtemp(i).ToString("0") + ";"
            u = u1
        Next
        u1 = u.TrimEnd(Delimiter)
        ' The string is written to MainForm1.usrQFN, while UpdateQFNPref reads MainForm1.strQFN,
        ' so the reload after the event shows whatever the main form holds once its QFNPrefSave
        ' handlers have run.
        MainForm1.usrQFN(SelectedIndex) = u1

        MainForm1.usrNameSuffix = "User=" & usrNameSuffix

        If CheckBoxHinName.Checked Then
            MainForm1.GenVar(1) = "T"
        Else
            MainForm1.GenVar(1) = "F"
        End If

        MainForm1.GenVar(2) = strEnvironment

        ' Index 0 is the "Select a library" placeholder, so the stored library changes only when a
        ' real entry is chosen.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            MainForm1.QFNlib = "QFNLib=" & ComboBoxLibrary.SelectedItem
        End If

        ' Handlers run before the reload below; the reload runs with EnableSave off, so its fills
        ' leave Save disabled.
        RaiseEvent QFNPrefSave()
        EnableSave = False
        ToolBarButtonSave.Enabled = False
        UpdateQFNPref()
        EnableSave = True
        ' Set last, so the close and type-switch prompts treat the save as done only after
        ' everything above has finished.
        Saved = True
        TextBoxQFNFabTol.Select()
    End Sub
End Class
