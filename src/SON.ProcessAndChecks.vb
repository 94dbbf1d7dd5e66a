' Loads, clears and validates the SON form's process environment and settings fields. ParseProcess
' copies two rows of process data from MainForm1 into SONProc and extracts usrNameSuffix.
' AssignProcess and SetEnvironment then work on row Process, which is 2 when CheckBoxPullback is
' checked and 1 otherwise. They fill the text boxes either from that row's user columns or from
' its system-default columns counted from SONProcessStart. The Check routines test boxes in a
' fixed order, stop at the first bad entry with a message and focus on it, and report through the
' shared EntryOK flag that callers read after each call.
Partial Public Class SON
    Inherits Form

    ''' <summary>
    ''' Fills the four environment goal boxes from row Process of SONProc, choosing the block of
    ''' columns by the combo selection and locking or unlocking the panel to match.
    ''' </summary>
    Sub SetEnvironment()
        'This routine reads SONProc to set the toegoal, heelgoal and sidegoal.
        If CheckBoxPullback.Checked = True Then Process = 2 Else Process = 1
        ' Indexes 0, 1 and 2 are the preset environments that AssignProcess selects from the
        ' GenVar(2) letters M, N and L.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            ' Preset blocks follow column = SONProcessStart + 4 * index + offset, with offset 0
            ' toe, 1 heel, 2 side, 3 courtyard excess; e.g. index 2 reads the heel goal from
            ' SONProcessStart + 9. The "0.00" format shows 0.5 as "0.50".
            TextBoxToeGoal.Text = SONProc(Process, SONProcessStart).ToString("0.00")
            TextBoxHeelGoal.Text = SONProc(Process, SONProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = SONProc(Process, SONProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = SONProc(Process, SONProcessStart + 3).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            'N is system default for Nominal
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = SONProc(Process, SONProcessStart + 4).ToString("0.00")
            TextBoxHeelGoal.Text = SONProc(Process, SONProcessStart + 5).ToString("0.00")
            TextBoxSideGoal.Text = SONProc(Process, SONProcessStart + 6).ToString("0.00")
            TextBoxCYExcess.Text = SONProc(Process, SONProcessStart + 7).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            'L is system default for Least
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = SONProc(Process, SONProcessStart + 8).ToString("0.00")
            TextBoxHeelGoal.Text = SONProc(Process, SONProcessStart + 9).ToString("0.00")
            TextBoxSideGoal.Text = SONProc(Process, SONProcessStart + 10).ToString("0.00")
            TextBoxCYExcess.Text = SONProc(Process, SONProcessStart + 11).ToString("0.00")
        Else
            ' Any other index, including 3 and -1 when nothing is selected, unlocks the panel and
            ' shows the user-editable values kept in columns 4 to 7 of the row.
            PanelEnvironment.Enabled = True
            TextBoxToeGoal.Text = SONProc(Process, 4).ToString("0.00")
            TextBoxHeelGoal.Text = SONProc(Process, 5).ToString("0.00")
            TextBoxSideGoal.Text = SONProc(Process, 6).ToString("0.00")
            TextBoxCYExcess.Text = SONProc(Process, 7).ToString("0.00")
        End If
    End Sub

    ''' <summary>
    ''' Blanks the goal and courtyard boxes together with the toe, heel and side min/max boxes;
    ''' ResetLandPattern clears those same min/max boxes as well.
    ''' </summary>
    Sub ResetEnvironment()
        TextBoxToeGoal.Text = ""
        TextBoxHeelGoal.Text = ""
        TextBoxSideGoal.Text = ""
        txtToeMin.Text = ""
        txtHeelMin.Text = ""
        txtSideMin.Text = ""
        txtToeMax.Text = ""
        txtHeelMax.Text = ""
        txtSideMax.Text = ""
        TextBoxCYExcess.Text = ""
    End Sub

    Sub CheckEnvironment()
        ' EntryOK starts false so that every early exit below leaves it false; only reaching the
        ' end sets it true.
        EntryOK = False
        ' Checks run in the order courtyard excess, toe, heel, side, and only the first failing
        ' box is reported. IsNumeric passes zero and negatives, so these goals are only required
        ' to be numbers, unlike the positive-only checks in CheckInputs and CheckSettings.
        If Not IsNumeric(TextBoxCYExcess.Text) Then
            Messages.MessageInvalidInput("Courtyard Excess")
            ' SelectAll highlights the bad text and Select moves focus to the box, so the user can
            ' type over it at once.
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If
        If Not IsNumeric(TextBoxToeGoal.Text) Then
            Messages.MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If
        If Not IsNumeric(TextBoxHeelGoal.Text) Then
            Messages.MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If
        If Not IsNumeric(TextBoxSideGoal.Text) Then
            Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Must run before AssignProcess or SetEnvironment, since both read SONProc, which is filled
    ''' here.
    ''' </summary>
    Public Sub ParseProcess()
        'This routine parses the process environment from MainForm1 setting them to SON
        Dim Delim() As Char
        Dim ErrString As String
        Dim EnvIndex As Integer
        Dim ProcIndex As Integer
        ' Copies rows 1 and 2, columns 1 through 31, one element at a time; later lookups reach up
        ' to SONProcessStart + 17, and only columns up to 31 receive values from this copy.
        For ProcIndex = 1 To 2
            For EnvIndex = 1 To 31
                SONProc(ProcIndex, EnvIndex) = MainForm1.refSONProc(ProcIndex, EnvIndex)
            Next
        Next
        ' The raw string is kept in ErrString so it can be handed back unchanged if parsing fails.
        ErrString = MainForm1.usrNameSuffix
        Dim Items() As String
        ' ReDim Delim(1) gives a two-element array, one slot for each separator character.
        ReDim Delim(1)
        Delim(0) = ";"c
        Delim(1) = "="c
        Try
            ' Splits on either ';' or '=' and keeps the second piece: "x=abc;y" splits into "x",
            ' "abc", "y", so usrNameSuffix becomes "abc". A string with neither separator yields
            ' one piece, so Items(1) throws and control goes to the Catch; a Nothing string throws
            ' on Split and ends up there too.
            Items = ErrString.Split(Delim)
            usrNameSuffix = Items(1)
            FatalError = False
        Catch ex As Exception
            ' On failure FatalError is set, the raw string goes back to MainForm1.strParseError
            ' and SONParseFail is raised for any listener; usrNameSuffix keeps whatever value it
            ' had before.
            FatalError = True
            MainForm1.strParseError = ErrString
            RaiseEvent SONParseFail()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the process row, the environment choice, the settings boxes and the name option;
    ''' SetEnvironment then fills the goal boxes from the same row.
    ''' </summary>
    Sub AssignProcess()
        'This routine checks the PANASERT setting and sets the process accordingly.  
        '8/17/05 - Pullback toggles checkboxpullback
        If CheckBoxPullback.Checked = True Then
            ' Row 2 is used with pullback and row 1 without, the same rule SetEnvironment applies.
            Process = 2 'Middle
        Else
            Process = 1 'Side
        End If
        'Sets the environment from GenVar
        If MainForm1.GenVar(2) = "M" Then
            ' GenVar(2) letters M, N, L and U map to combo indexes 0 to 3; an exact match is
            ' needed, so "m" falls through to the stored default.
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ' Fallback index comes from column 2 of the process row via CInt, which rounds to the
            ' nearest integer with ties to even, so a stored 2.5 gives index 2.
            ComboBoxEnvironment.SelectedIndex = CInt(SONProc(Process, 2))
        End If
        ' The label shows MainForm1's environment text as it stands, whichever branch chose the
        ' index above.
        LabelEnvironment.Text = MainForm1.strEnvironment
        ' With CheckBoxSettings unchecked the six settings come from the system-default columns
        ' SONProcessStart + 12 to + 17 and the panel is locked; when checked they come from the
        ' user columns and the panel can be edited.
        If CheckBoxSettings.Checked = False Then
            'System default setup
            PanelSettings.Enabled = False
            TextBoxFabTol.Text = SONProc(Process, SONProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Text = SONProc(Process, SONProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Text = SONProc(Process, SONProcessStart + 14).ToString("0.00")
            TextBoxZGRnd.Text = SONProc(Process, SONProcessStart + 15).ToString("0.00")
            'Load minimum spacing
            TextBoxMinG.Text = SONProc(Process, SONProcessStart + 16).ToString("0.00")
            TextBoxMinGx.Text = SONProc(Process, SONProcessStart + 17).ToString("0.00")
            ' System defaults tie pad shape to pullback: rectangular with pullback, oval without.
            If CheckBoxPullback.Checked Then
                RadioButtonRect.Checked = True
            Else
                RadioButtonOval.Checked = True
            End If
        Else
            'User default setup
            PanelSettings.Enabled = True
            ' User columns 8 to 13 hold fab tolerance, assembly tolerance, X roundoff, C/Y
            ' roundoff, MinG and MinGX in that order, matching the default block at
            ' SONProcessStart + 12 to + 17.
            TextBoxFabTol.Text = SONProc(Process, 8).ToString("0.00")
            TextBoxAsyTol.Text = SONProc(Process, 9).ToString("0.00")
            TextBoxXRnd.Text = SONProc(Process, 10).ToString("0.00")
            TextBoxZGRnd.Text = SONProc(Process, 11).ToString("0.00")
            'Load minimum spacing
            TextBoxMinG.Text = SONProc(Process, 12).ToString("0.00")
            TextBoxMinGx.Text = SONProc(Process, 13).ToString("0.00")
            ' Column 3 acts as a shape flag: 0 keeps the pullback rule, and any other value forces
            ' rectangular even without pullback.
            If SONProc(Process, 3) = 0 Then
                If CheckBoxPullback.Checked Then
                    RadioButtonRect.Checked = True
                Else
                    RadioButtonOval.Checked = True
                End If
            Else
                RadioButtonRect.Checked = True
            End If
        End If
        ' Only an exact "T" checks CheckBoxHinName; any other value, lowercase "t" included,
        ' clears it.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the six settings boxes that AssignProcess fills; CheckSettings fails on the first of
    ''' them until they are filled again.
    ''' </summary>
    Sub ResetProcess()
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinGx.Text = ""
        TextBoxMinG.Text = ""
    End Sub

    ''' <summary>
    ''' Blanks every land pattern result box and the name, then leaves Demo and Reset enabled while
    ''' Print, Wizard and Calculate stay off until new results are produced.
    ''' </summary>
    Sub ResetLandPattern()
        txtOutSideGoal.Text = ""
        txtInsideGoal.Text = ""
        txtSideGoal.Text = ""
        txtToeMin.Text = ""
        txtHeelMin.Text = ""
        txtSideMin.Text = ""
        txtToeMax.Text = ""
        txtHeelMax.Text = ""
        txtSideMax.Text = ""
        txtGmin.Text = ""
        txtG1min.Text = ""
        txtZ1max.Text = ""
        txtGXmin.Text = ""
        txtX1.Text = ""
        txtX2.Text = ""
        txtY1.Text = ""
        txtY2.Text = ""
        txtC1.Text = ""
        txtV1.Text = ""
        txtV2.Text = ""
        txtR1.Text = ""
        txtR2.Text = ""
        txtE.Text = ""
        TextBoxlandName.Text = ""
        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears the package dimension boxes and turns CheckBoxTab back on, so the second T and W pair
    ''' becomes required again in CheckInputs.
    ''' </summary>
    Sub ClearInputs()
        TextBoxPitch.Text = ""
        TextBoxPins.Text = ""
        TextBoxPullback.Text = ""
        TextBoxAmin.Text = ""
        TextBoxAmax.Text = ""
        txtSmin.Text = ""
        txtSmax.Text = ""
        ' PlotEnabled is lowered while CheckBoxTab changes and raised right after, so any code
        ' that reads PlotEnabled during the checkbox change sees it false.
        PlotEnabled = False
        CheckBoxTab.Checked = True
        PlotEnabled = True
        TextBoxT1min.Text = ""
        TextBoxT1max.Text = ""
        TextBoxT2min.Text = ""
        TextBoxT2max.Text = ""
        TextBoxW1min.Text = ""
        TextBoxW1max.Text = ""
        TextBoxW2min.Text = ""
        TextBoxW2max.Text = ""
        TextBoxAmax.Text = ""
        TextBoxBmax.Text = ""
        TextBoxHmax.Text = ""
    End Sub

    ''' <summary>
    ''' Validates the package inputs top to bottom, stopping at the first bad box. Settings,
    ''' environment and Calculate are disabled first, so they stay disabled after any failure and
    ''' are turned back on only in calculator mode once every check passes.
    ''' </summary>
    Sub CheckInputs()
        EntryOK = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

        'Get a pitch value
        txtMsg = "Pitch"
        If IsNumeric(TextBoxPitch.Text) Then
            ' Not binds looser than > here, so this reads Not (value > 0): "0" and "-0.5" are both
            ' rejected.
            If Not CDbl(TextBoxPitch.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxPitch.SelectAll()
                TextBoxPitch.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxPitch.SelectAll()
            TextBoxPitch.Select()
            Exit Sub
        End If

        'Get a valid value for the pins.
        txtMsg = "Pins"
        If IsNumeric(TextBoxPins.Text) Then
            ' CInt rounds before the test, so "0.4" becomes 0 and is rejected while "0.6" becomes
            ' 1 and passes.
            If CInt(TextBoxPins.Text) <= 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxPins.SelectAll()
                TextBoxPins.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxPins.SelectAll()
            TextBoxPins.Select()
            Exit Sub
        End If

        ' Pullback is required only when CheckBoxPullback is checked; otherwise the box is ignored
        ' whatever it holds.
        If CheckBoxPullback.Checked Then
            'Get a valid value for the pullback.
            txtMsg = "Pullback"
            If IsNumeric(TextBoxPullback.Text) Then
                If Not CDbl(TextBoxPullback.Text) > 0 Then
                    Messages.MessageInvalidInput(txtMsg)
                    TextBoxPullback.SelectAll()
                    TextBoxPullback.Select()
                    Exit Sub
                End If
            Else
                Messages.MessageInvalidInput(txtMsg)
                TextBoxPullback.SelectAll()
                TextBoxPullback.Select()
                Exit Sub
            End If
        End If

        'Get a valid value for the Amin.
        txtMsg = "Amin"
        If IsNumeric(TextBoxAmin.Text) Then
            If Not CDbl(TextBoxAmin.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxAmin.SelectAll()
                TextBoxAmin.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxAmin.SelectAll()
            TextBoxAmin.Select()
            Exit Sub
        End If

        'Get a valid value for the Amax.
        txtMsg = "Amax"
        If IsNumeric(TextBoxAmax.Text) Then
            If Not CDbl(TextBoxAmax.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxAmax.SelectAll()
                TextBoxAmax.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxAmax.SelectAll()
            TextBoxAmax.Select()
            Exit Sub
        End If

        'Get a valid value for the T1min.
        txtMsg = "T1min"
        If IsNumeric(TextBoxT1min.Text) Then
            If Not CDbl(TextBoxT1min.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxT1min.SelectAll()
                TextBoxT1min.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxT1min.SelectAll()
            TextBoxT1min.Select()
            Exit Sub
        End If

        'Get a valid value for the T1max.
        txtMsg = "T1max"
        If IsNumeric(TextBoxT1max.Text) Then
            If Not CDbl(TextBoxT1max.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxT1max.SelectAll()
                TextBoxT1max.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxT1max.SelectAll()
            TextBoxT1max.Select()
            Exit Sub
        End If

        'Get a valid value for the W1min.
        txtMsg = "W1min"
        If IsNumeric(TextBoxW1min.Text) Then
            If Not CDbl(TextBoxW1min.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxW1min.SelectAll()
                TextBoxW1min.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxW1min.SelectAll()
            TextBoxW1min.Select()
            Exit Sub
        End If

        'Get a valid value for the W1max.
        txtMsg = "W1max"
        If IsNumeric(TextBoxW1max.Text) Then
            If Not CDbl(TextBoxW1max.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxW1max.SelectAll()
                TextBoxW1max.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxW1max.SelectAll()
            TextBoxW1max.Select()
            Exit Sub
        End If

        ' The second T and W pair is checked only while CheckBoxTab is on; ClearInputs turns it
        ' on, so it is required by default.
        If CheckBoxTab.Checked Then
            'Get a valid value for the T2min.
            txtMsg = "T2min"
            If IsNumeric(TextBoxT2min.Text) Then
                If Not CDbl(TextBoxT2min.Text) > 0 Then
                    Messages.MessageInvalidInput(txtMsg)
                    TextBoxT2min.SelectAll()
                    TextBoxT2min.Select()
                    Exit Sub
                End If
            Else
                Messages.MessageInvalidInput(txtMsg)
                TextBoxT2min.SelectAll()
                TextBoxT2min.Select()
                Exit Sub
            End If

            'Get a valid value for the T2max.
            txtMsg = "T2max"
            If IsNumeric(TextBoxT2max.Text) Then
                If Not CDbl(TextBoxT2max.Text) > 0 Then
                    Messages.MessageInvalidInput(txtMsg)
                    TextBoxT2max.SelectAll()
                    TextBoxT2max.Select()
                    Exit Sub
                End If
            Else
                Messages.MessageInvalidInput(txtMsg)
                TextBoxT2max.SelectAll()
                TextBoxT2max.Select()
                Exit Sub
            End If

            'Get a valid value for the W2min.
            txtMsg = "W2min"
            If IsNumeric(TextBoxW2min.Text) Then
                If Not CDbl(TextBoxW2min.Text) > 0 Then
                    Messages.MessageInvalidInput(txtMsg)
                    TextBoxW2min.SelectAll()
                    TextBoxW2min.Select()
                    Exit Sub
                End If
            Else
                Messages.MessageInvalidInput(txtMsg)
                TextBoxW2min.SelectAll()
                TextBoxW2min.Select()
                Exit Sub
            End If

            'Get a valid value for the W2max.
            txtMsg = "W2max"
            If IsNumeric(TextBoxW2max.Text) Then
                If Not CDbl(TextBoxW2max.Text) > 0 Then
                    Messages.MessageInvalidInput(txtMsg)
                    TextBoxW2max.SelectAll()
                    TextBoxW2max.Select()
                    Exit Sub
                End If
            Else
                Messages.MessageInvalidInput(txtMsg)
                TextBoxW2max.SelectAll()
                TextBoxW2max.Select()
                Exit Sub
            End If
        End If

        'Get a valid value for the Amax.
        txtMsg = "Amax"
        If IsNumeric(TextBoxAmax.Text) Then
            If Not CDbl(TextBoxAmax.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxAmax.SelectAll()
                TextBoxAmax.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxAmax.SelectAll()
            TextBoxAmax.Select()
            Exit Sub
        End If
        'Get a valid value for the Bmax.
        txtMsg = "Bmax"
        If IsNumeric(TextBoxBmax.Text) Then
            If Not CDbl(TextBoxBmax.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxBmax.SelectAll()
                TextBoxBmax.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxBmax.SelectAll()
            TextBoxBmax.Select()
            Exit Sub
        End If
        'Get a valid value for the Hmax.
        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If Not CDbl(TextBoxHmax.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select()
            Exit Sub
        End If
        'Assign neccesary inputs for calculator mode or search mode.
        If Not MainForm1.InputFromSearch And MainForm1.OptionCalculator = True Then
            'This is calculator mode.
            GroupBoxSettings.Enabled = True
            GroupBoxEnvironment.Enabled = True
            ComboBoxEnvironment.Enabled = True
            ButtonCalculate.Enabled = True
        Else
            'This is search mode.
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        End If
        ' EntryOK becomes true in both modes. Calculator mode (InputFromSearch off and
        ' OptionCalculator on) re-enables settings, environment and Calculate; in search mode they
        ' remain disabled, including Calculate from the top of the routine.
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Validates the six settings boxes in the order fab tolerance, assembly tolerance, C/Y
    ''' roundoff, X roundoff, MinG, MinGX; callers read EntryOK afterwards.
    ''' </summary>
    Sub CheckSettings()
        EntryOK = False
        'Get a valid value for the fabriction tolerance.
        txtMsg = "Fab Tol"
        ' Both tolerances must be strictly positive numbers, so 0 is rejected just like a blank
        ' box.
        If IsNumeric(TextBoxFabTol.Text) Then
            If Not CDbl(TextBoxFabTol.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxFabTol.SelectAll()
                TextBoxFabTol.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxFabTol.SelectAll()
            TextBoxFabTol.Select()
            Exit Sub
        End If

        'Get a valid value for the assembly tolerance.
        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then
            If Not CDbl(TextBoxAsyTol.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxAsyTol.SelectAll()
                TextBoxAsyTol.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxAsyTol.SelectAll()
            TextBoxAsyTol.Select()
            Exit Sub
        End If

        'Get a valid value for the Z and G roundoff.
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            ' Roundoff must lie between 0.01 and 0.5 inclusive: 0.05 passes, while 0.005 and 0.6
            ' fail. Failures show the roundoff message instead of the general invalid-input one.
            If CSng(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01 Then
                Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.SelectAll()
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.SelectAll()
            TextBoxZGRnd.Select()
            Exit Sub
        End If
        'Get a valid value for the X roundoff.
        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then
            If CSng(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then
                Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.SelectAll()
                TextBoxXRnd.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()
            Exit Sub
        End If
        'Get a valid value for the minimum G .
        txtMsg = "MinG"
        ' Minimum spacings follow the same strictly-positive rule as the tolerances.
        If IsNumeric(TextBoxMinG.Text) Then
            If Not CDbl(TextBoxMinG.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxMinG.SelectAll()
                TextBoxMinG.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxMinG.SelectAll()
            TextBoxMinG.Select()
            Exit Sub
        End If
        'Get a valid value for the minimum GX .
        txtMsg = "MinGX"
        If IsNumeric(TextBoxMinGx.Text) Then
            If Not CDbl(TextBoxMinGx.Text) > 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxMinGx.SelectAll()
                TextBoxMinGx.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxMinGx.SelectAll()
            TextBoxMinGx.Select()
            Exit Sub
        End If
        EntryOK = True
    End Sub

End Class
