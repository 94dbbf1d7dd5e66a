' Validates the QFN form's text boxes before a calculation runs. CheckInputs covers pin counts,
' pitch, pullback, the dimension ranges and Hmax, and CheckSettings covers tolerances, roundoff
' values and clearances. Each method walks its fields in a fixed order and stops at the first bad
' one. It then shows a message naming that field through the shared txtMsg, selects the box's text
' and focuses it, leaving EntryOK False. EntryOK turns True only at the end of a full pass, so
' callers should read it right after the call. CheckInputs also locks the settings, environment
' and Calculate controls and unlocks them only on success in calculator mode.
Partial Public Class QFN
    Inherits System.Windows.Forms.Form

    Sub CheckInputs()
        'include checks for all inputs
        EntryOK = False
        ' The controls are disabled before any check so that every early Exit Sub leaves them off;
        ' the Calculate button can only come back on through a complete pass below.
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        'Pins A
        txtMsg = "Pins A"
        ' IsNumeric is tested first because CDbl and CInt would throw on text such as "abc" or an
        ' empty box; the Else branch reports that case instead.
        If IsNumeric(TextBoxPinsA.Text) Then
            ' OrElse short-circuits, so CInt runs only once CDbl has shown the value lies in (0,
            ' Integer.MaxValue]; this keeps CInt from overflowing on huge input. CInt then rounds
            ' to an integer, with halves going to the even neighbour, which catches fractions the
            ' CDbl test lets through. For example, "0.4" and "0.5" both become 0 and are rejected,
            ' while "1.5" becomes 2 and is accepted.
            If Not (CDbl(TextBoxPinsA.Text) > 0 AndAlso CDbl(TextBoxPinsA.Text) <= Integer.MaxValue) OrElse CInt(TextBoxPinsA.Text) <= 0 Then 'checks for positive-valued # of pins
                ' Each failure shows the message, then selects the whole text and focuses the box,
                ' so the user can type straight over the bad value; the same three steps repeat
                ' for every field below.
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPinsA.SelectAll()
                TextBoxPinsA.Select()
                Exit Sub
            End If
        Else 'checks for numerical #
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPinsA.SelectAll()
            TextBoxPinsA.Select()
            Exit Sub
        End If
        'Pins B
        txtMsg = "Pins B"
        ' Pins B follows exactly the same rules as Pins A, including the overflow guard and the
        ' rounding via CInt.
        If IsNumeric(TextBoxPinsB.Text) Then
            If Not (CDbl(TextBoxPinsB.Text) > 0 AndAlso CDbl(TextBoxPinsB.Text) <= Integer.MaxValue) OrElse CInt(TextBoxPinsB.Text) <= 0 Then 'checks for positive-valued # of pins
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPinsB.SelectAll()
                TextBoxPinsB.Select()
                Exit Sub
            End If
        Else 'checks for numerical #
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPinsB.SelectAll()
            TextBoxPinsB.Select()
            Exit Sub
        End If
        'Pitch
        txtMsg = "Pitch"
        ' Pitch matters only when a side has more than one pin. CInt is safe here because both pin
        ' boxes have already passed. With one pin on both sides, any pitch text is ignored and
        ' replaced with "0.00".
        If CInt(TextBoxPinsA.Text) > 1 Or CInt(TextBoxPinsB.Text) > 1 Then
            If IsNumeric(TextBoxPitch.Text) Then
                If Not (CDbl(TextBoxPitch.Text) > 0) Then 'checks for value > 0
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxPitch.SelectAll()
                    TextBoxPitch.Select()
                    Exit Sub
                End If
            Else 'checks for numerical value
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPitch.SelectAll()
                TextBoxPitch.Select()
                Exit Sub
            End If
        Else
            ' InputFromLocalSearch is saved before the Text assignment and written back after it.
            ' The flag therefore ends with its earlier value, even if code that reacts to the text
            ' change alters it.
            Dim bol As Boolean = InputFromLocalSearch
            TextBoxPitch.Text = "0.00"
            InputFromLocalSearch = bol
        End If
        'Pullback
        If CheckBoxPullback.Checked Then
            txtMsg = "Pullback"
            ' Pullback is validated only while CheckBoxPullback is ticked; when unticked, its box
            ' may hold anything, including non-numeric text.
            If IsNumeric(TextBoxPullback.Text) Then
                If Not (CDbl(TextBoxPullback.Text) > 0) Then 'checks for value > 0
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxPullback.SelectAll()
                    TextBoxPullback.Select()
                    Exit Sub
                End If
            Else 'checks for numerical value
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPullback.SelectAll()
                TextBoxPullback.Select()
                Exit Sub
            End If
        End If
        'Amin
        txtMsg = "Amin"
        ' Each dimension below is tested on its own for being numeric and greater than zero;
        ' nothing in this method compares a min value with its matching max.
        If IsNumeric(TextBoxAmin.Text) Then
            ' Not (x > 0) rejects both zero and negatives, so "0" and "-1" fail the same way,
            ' while "0.001" passes.
            If Not (CDbl(TextBoxAmin.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAmin.SelectAll()
                TextBoxAmin.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAmin.SelectAll()
            TextBoxAmin.Select()
            Exit Sub
        End If
        'Amax
        txtMsg = "Amax"
        ' Amax uses the same positive-number rule as Amin.
        If IsNumeric(TextBoxAmax.Text) Then
            If Not (CDbl(TextBoxAmax.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAmax.SelectAll()
                TextBoxAmax.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAmax.SelectAll()
            TextBoxAmax.Select()
            Exit Sub
        End If
        'Bmin
        txtMsg = "Bmin"
        ' Bmin and Bmax, the next pair, follow the same positive-number rule.
        If IsNumeric(TextBoxBmin.Text) Then
            If Not (CDbl(TextBoxBmin.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBmin.SelectAll()
                TextBoxBmin.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxBmin.SelectAll()
            TextBoxBmin.Select()
            Exit Sub
        End If
        'Bmax
        txtMsg = "Bmax"
        If IsNumeric(TextBoxBmax.Text) Then
            If Not (CDbl(TextBoxBmax.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBmax.SelectAll()
                TextBoxBmax.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxBmax.SelectAll()
            TextBoxBmax.Select()
            Exit Sub
        End If
        'T1min
        txtMsg = "T1min"
        ' T1min, T1max, W1min and W1max are always required, whatever the tab option.
        If IsNumeric(TextBoxT1min.Text) Then
            If Not (CDbl(TextBoxT1min.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT1min.SelectAll()
                TextBoxT1min.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1min.SelectAll()
            TextBoxT1min.Select()
            Exit Sub
        End If
        'T1max
        txtMsg = "T1max"
        If IsNumeric(TextBoxT1max.Text) Then
            If Not (CDbl(TextBoxT1max.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT1max.SelectAll()
                TextBoxT1max.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1max.SelectAll()
            TextBoxT1max.Select()
            Exit Sub
        End If
        'W1min
        txtMsg = "W1min"
        If IsNumeric(TextBoxW1min.Text) Then
            If Not (CDbl(TextBoxW1min.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1min.SelectAll()
                TextBoxW1min.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1min.SelectAll()
            TextBoxW1min.Select()
            Exit Sub
        End If
        'W1max
        txtMsg = "W1max"
        If IsNumeric(TextBoxW1max.Text) Then
            If Not (CDbl(TextBoxW1max.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1max.SelectAll()
                TextBoxW1max.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1max.SelectAll()
            TextBoxW1max.Select()
            Exit Sub
        End If
        ' The second set of thickness and width limits is checked only when the tab option is
        ' ticked; otherwise these four boxes are skipped entirely.
        If CheckBoxTab.Checked Then
            'T2min
            txtMsg = "T2min"
            If IsNumeric(TextBoxT2min.Text) Then
                If Not (CDbl(TextBoxT2min.Text) > 0) Then 'checks for value > 0
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxT2min.SelectAll()
                    TextBoxT2min.Select()
                    Exit Sub
                End If
            Else 'checks for numerical value
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT2min.SelectAll()
                TextBoxT2min.Select()
                Exit Sub
            End If
            'T2max
            txtMsg = "T2max"
            If IsNumeric(TextBoxT2max.Text) Then
                If Not (CDbl(TextBoxT2max.Text) > 0) Then 'checks for value > 0
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxT2max.SelectAll()
                    TextBoxT2max.Select()
                    Exit Sub
                End If
            Else 'checks for numerical value
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT2max.SelectAll()
                TextBoxT2max.Select()
                Exit Sub
            End If
            'W2min
            txtMsg = "W2min"
            If IsNumeric(TextBoxW2min.Text) Then
                If Not (CDbl(TextBoxW2min.Text) > 0) Then 'checks for value > 0
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxW2min.SelectAll()
                    TextBoxW2min.Select()
                    Exit Sub
                End If
            Else 'checks for numerical value
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2min.SelectAll()
                TextBoxW2min.Select()
                Exit Sub
            End If
            'W2max
            txtMsg = "W2max"
            If IsNumeric(TextBoxW2max.Text) Then
                If Not (CDbl(TextBoxW2max.Text) > 0) Then 'checks for value > 0
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxW2max.SelectAll()
                    TextBoxW2max.Select()
                    Exit Sub
                End If
            Else 'checks for numerical value
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2max.SelectAll()
                TextBoxW2max.Select()
                Exit Sub
            End If
        End If
        'Hmax
        txtMsg = "Hmax"
        ' Hmax is checked in every case, after the optional tab fields.
        If IsNumeric(TextBoxHmax.Text) Then
            If Not (CDbl(TextBoxHmax.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select()
            Exit Sub
        End If

        ' The label is reset only after every field has passed; a failed check leaves its text as
        ' it was.
        LabelPinsTotal.Text = "*Total"

        ' Controls reopen only when the input did not come from MainForm1's search and the
        ' calculator option is on. In any other case, the Else branch keeps the groups closed, and
        ' the Calculate button stays disabled from the top of the method.
        If MainForm1.InputFromSearch = False And MainForm1.OptionCalculator = True Then
            GroupBoxSettings.Enabled = True
            GroupBoxEnvironment.Enabled = True
            ComboBoxEnvironment.Enabled = True
            ButtonCalculate.Enabled = True
        Else
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        End If
        ' EntryOK is set last, so it is True only when no check above exited early.
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Checks the settings fields with the same stop-at-first-failure pattern and EntryOK reset;
    ''' unlike CheckInputs, it does not enable or disable any controls.
    ''' </summary>
    Sub CheckSettings()
        'include checks for all inputs
        EntryOK = False
        'Fab Tolerance
        txtMsg = "Fab Tol"
        ' Both tolerances must be numeric and strictly positive, so zero tolerance is rejected.
        If IsNumeric(TextBoxFabTol.Text) Then
            If Not (CDbl(TextBoxFabTol.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxFabTol.SelectAll()
                TextBoxFabTol.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxFabTol.SelectAll()
            TextBoxFabTol.Select()
            Exit Sub
        End If
        'Assy Tolerance
        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then
            If Not (CDbl(TextBoxAsyTol.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAsyTol.SelectAll()
                TextBoxAsyTol.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAsyTol.SelectAll()
            TextBoxAsyTol.Select()
            Exit Sub
        End If
        'C/Y Roundoff
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            ' Roundoff must fall within [0.01, 0.5]. The upper bound is compared as Single and the
            ' lower as Double; 0.5 is exact in both types, so "0.5" passes. For example, "0.05"
            ' passes, while "0.005" and "0.6" fail.
            If CSng(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01 Then 'checks for value range for roundoff
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.SelectAll()
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ' Non-numeric roundoff text gets the roundoff-specific message too, not the generic
            ' invalid-input one, so the user sees the allowed range either way.
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.SelectAll()
            TextBoxZGRnd.Select()
            Exit Sub
        End If
        'X Roundoff
        txtMsg = "X Round"
        ' X roundoff uses the same range and messages as the C/Y roundoff above.
        If IsNumeric(TextBoxXRnd.Text) Then
            If CSng(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then 'checks for value range for roundoff
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.SelectAll()
                TextBoxXRnd.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()
            Exit Sub
        End If
        ' The tab clearance is required only with the tab option ticked, matching the optional tab
        ' dimensions in CheckInputs.
        If CheckBoxTab.Checked Then 'Checks for Tab Option checked
            'Min Tab Clearance, G
            txtMsg = "MinG"
            If IsNumeric(TextBoxMinG.Text) Then
                If Not (CDbl(TextBoxMinG.Text) > 0) Then 'checks for value > 0
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxMinG.SelectAll()
                    TextBoxMinG.Select()
                    Exit Sub
                End If
            Else 'checks for numerical value
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinG.SelectAll()
                TextBoxMinG.Select()
                Exit Sub
            End If
        End If
        'Min Solder Toe Clearance, Gx
        txtMsg = "MinGX"
        ' The toe and heel clearances are always checked and must be strictly positive.
        If IsNumeric(TextBoxMinGx.Text) Then
            If Not (CDbl(TextBoxMinGx.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinGx.SelectAll()
                TextBoxMinGx.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinGx.SelectAll()
            TextBoxMinGx.Select()
            Exit Sub
        End If
        'Min Solder Heel Clearance, Gy
        txtMsg = "MinGY"
        If IsNumeric(TextBoxMinGy.Text) Then
            If Not (CDbl(TextBoxMinGy.Text) > 0) Then 'checks for value > 0
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinGy.SelectAll()
                TextBoxMinGy.Select()
                Exit Sub
            End If
        Else 'checks for numerical value
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinGy.SelectAll()
            TextBoxMinGy.Select()
            Exit Sub
        End If
        ' Reached only when every settings field has passed; any earlier exit leaves EntryOK False
        ' for the caller.
        EntryOK = True
    End Sub

End Class
