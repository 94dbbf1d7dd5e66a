' Validates the text entries on this form before a calculation can run, using two independent
' routines that share the txtMsg label and the EntryOK flag. Each routine first sets EntryOK to
' False, then tests fields in a fixed order and stops at the first bad one: it shows a message
' naming that field, highlights the field's text and focuses it. EntryOK becomes True only when
' every field checked in that call passes, so callers must read EntryOK after each call.
' CheckInputs picks its set of text boxes from ComboBoxLeadStyle.SelectedIndex and also disables
' the settings, environment and calculate controls, re-enabling them only on success and only when
' two MainForm1 flags allow it.
Partial Public Class OSC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label of the field being tested, passed to the message routine so the user sees which entry
    ''' failed; each check overwrites it just before testing, so its value only matters during the
    ''' current call.
    ''' </summary>
    Private txtMsg As String

    ''' <summary>
    ''' Each branch tests every field with the same pattern: text must pass IsNumeric before CDbl
    ''' runs, nominal and maximum values must be strictly positive, and tolerances may be zero but
    ''' not negative (TCnom in the last branch also allows zero).
    ''' </summary>
    Public Sub CheckInputs()

        ' Cleared first so that every early Exit Sub below leaves EntryOK False; the only place it
        ' turns True is the last line of this method.
        EntryOK = False

        ' The dependent controls are locked before any test, so an early exit on a bad field
        ' leaves them locked and the user cannot open settings or calculate from unchecked data.
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        ComboBoxEnvironment.Enabled = False

        ' Index 0 selects the first group of text boxes (the TextBoxC fields); index 1 selects the
        ' TextBoxS fields, and any other index, including -1 when nothing is selected, falls to
        ' the TextBoxJL fields.
        If ComboBoxLeadStyle.SelectedIndex = 0 Then

            txtMsg = "L1nom"
            ' IsNumeric is tested before CDbl so that empty or non-numeric text such as "abc" goes
            ' to the Else branch instead of reaching the conversion; "0" passes IsNumeric but is
            ' then rejected by the <= 0 test.
            If IsNumeric(TextBoxCL1nom.Text) Then

                If CDbl(TextBoxCL1nom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    ' SelectAll followed by Select highlights the whole rejected entry and moves
                    ' focus to it, so typing replaces the bad value directly.
                    TextBoxCL1nom.SelectAll()
                    TextBoxCL1nom.Select()

                    ' Leaving here means fields after this one are not examined in this call, so
                    ' the user sees at most one message per call and must resubmit to reach the
                    ' next error.
                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCL1nom.SelectAll()
                TextBoxCL1nom.Select()

                Exit Sub
            End If

            ' Tolerances use < 0 rather than <= 0, so "0" is accepted here while "-0.1" is
            ' rejected.
            txtMsg = "L1Tol"
            If IsNumeric(TextBoxCL1Tol.Text) Then

                If CDbl(TextBoxCL1Tol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCL1Tol.SelectAll()
                    TextBoxCL1Tol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCL1Tol.SelectAll()
                TextBoxCL1Tol.Select()

                Exit Sub
            End If

            txtMsg = "L2nom"
            If IsNumeric(TextBoxCL2nom.Text) Then

                If CDbl(TextBoxCL2nom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCL2nom.SelectAll()
                    TextBoxCL2nom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCL2nom.SelectAll()
                TextBoxCL2nom.Select()

                Exit Sub
            End If

            txtMsg = "L2Tol"
            If IsNumeric(TextBoxCL2Tol.Text) Then

                If CDbl(TextBoxCL2Tol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCL2Tol.SelectAll()
                    TextBoxCL2Tol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCL2Tol.SelectAll()
                TextBoxCL2Tol.Select()

                Exit Sub
            End If

            ' The S1 and S2 pair repeats the L1 and L2 rules: the nominal value must be above zero
            ' and the tolerance zero or more.
            txtMsg = "S1nom"
            If IsNumeric(TextBoxCS1nom.Text) Then

                If CDbl(TextBoxCS1nom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCS1nom.SelectAll()
                    TextBoxCS1nom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCS1nom.SelectAll()
                TextBoxCS1nom.Select()

                Exit Sub
            End If

            txtMsg = "S1Tol"
            If IsNumeric(TextBoxCS1Tol.Text) Then

                If CDbl(TextBoxCS1Tol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCS1Tol.SelectAll()
                    TextBoxCS1Tol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCS1Tol.SelectAll()
                TextBoxCS1Tol.Select()

                Exit Sub
            End If

            txtMsg = "S2nom"
            If IsNumeric(TextBoxCS2nom.Text) Then

                If CDbl(TextBoxCS2nom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCS2nom.SelectAll()
                    TextBoxCS2nom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCS2nom.SelectAll()
                TextBoxCS2nom.Select()

                Exit Sub
            End If

            txtMsg = "S2Tol"
            If IsNumeric(TextBoxCS2Tol.Text) Then

                If CDbl(TextBoxCS2Tol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCS2Tol.SelectAll()
                    TextBoxCS2Tol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCS2Tol.SelectAll()
                TextBoxCS2Tol.Select()

                Exit Sub
            End If

            ' Hmax is the last field of this branch; once it passes, control skips the other
            ' branches and goes straight to the enable logic below.
            txtMsg = "Hmax"
            If IsNumeric(TextBoxCHmax.Text) Then

                If CDbl(TextBoxCHmax.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxCHmax.SelectAll()
                    TextBoxCHmax.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxCHmax.SelectAll()
                TextBoxCHmax.Select()

                Exit Sub
            End If

        ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then

            ' For index 1, Pitch is checked before the length fields, so a bad pitch is reported
            ' even if later fields are also wrong.
            txtMsg = "Pitch"
            If IsNumeric(TextBoxSPitch.Text) Then

                If CDbl(TextBoxSPitch.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSPitch.SelectAll()
                    TextBoxSPitch.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSPitch.SelectAll()
                TextBoxSPitch.Select()

                Exit Sub
            End If

            txtMsg = "L1nom"
            If IsNumeric(TextBoxSL1nom.Text) Then

                If CDbl(TextBoxSL1nom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSL1nom.SelectAll()
                    TextBoxSL1nom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSL1nom.SelectAll()
                TextBoxSL1nom.Select()

                Exit Sub
            End If

            txtMsg = "L1Tol"
            If IsNumeric(TextBoxSL1Tol.Text) Then

                If CDbl(TextBoxSL1Tol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSL1Tol.SelectAll()
                    TextBoxSL1Tol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSL1Tol.SelectAll()
                TextBoxSL1Tol.Select()

                Exit Sub
            End If

            txtMsg = "L2nom"
            If IsNumeric(TextBoxSL2nom.Text) Then

                If CDbl(TextBoxSL2nom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSL2nom.SelectAll()
                    TextBoxSL2nom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSL2nom.SelectAll()
                TextBoxSL2nom.Select()

                Exit Sub
            End If

            txtMsg = "L2Tol"
            If IsNumeric(TextBoxSL2Tol.Text) Then

                If CDbl(TextBoxSL2Tol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSL2Tol.SelectAll()
                    TextBoxSL2Tol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSL2Tol.SelectAll()
                TextBoxSL2Tol.Select()

                Exit Sub
            End If

            ' The T and W pairs follow the nominal/tolerance rule: Tnom and Wnom above zero, TTol
            ' and WTol zero or more.
            txtMsg = "Tnom"
            If IsNumeric(TextBoxSTnom.Text) Then

                If CDbl(TextBoxSTnom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSTnom.SelectAll()
                    TextBoxSTnom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSTnom.SelectAll()
                TextBoxSTnom.Select()

                Exit Sub
            End If

            txtMsg = "TTol"
            If IsNumeric(TextBoxSTTol.Text) Then

                If CDbl(TextBoxSTTol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSTTol.SelectAll()
                    TextBoxSTTol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSTTol.SelectAll()
                TextBoxSTTol.Select()

                Exit Sub
            End If

            txtMsg = "Wnom"
            If IsNumeric(TextBoxSWnom.Text) Then

                If CDbl(TextBoxSWnom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSWnom.SelectAll()
                    TextBoxSWnom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSWnom.SelectAll()
                TextBoxSWnom.Select()

                Exit Sub
            End If

            txtMsg = "WTol"
            If IsNumeric(TextBoxSWTol.Text) Then

                If CDbl(TextBoxSWTol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSWTol.SelectAll()
                    TextBoxSWTol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSWTol.SelectAll()
                TextBoxSWTol.Select()

                Exit Sub
            End If

            ' Same field label as the first branch's Hmax, but read from this branch's own text
            ' box.
            txtMsg = "Hmax"
            If IsNumeric(TextBoxSHmax.Text) Then

                If CDbl(TextBoxSHmax.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxSHmax.SelectAll()
                    TextBoxSHmax.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxSHmax.SelectAll()
                TextBoxSHmax.Select()

                Exit Sub
            End If

        Else

            ' This Else also runs when ComboBoxLeadStyle has no selection, so its fields are
            ' validated for any index other than 0 or 1.
            txtMsg = "Pitch"
            If IsNumeric(TextBoxJLPitch.Text) Then

                If CDbl(TextBoxJLPitch.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLPitch.SelectAll()
                    TextBoxJLPitch.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLPitch.SelectAll()
                TextBoxJLPitch.Select()

                Exit Sub
            End If

            txtMsg = "Lnom"
            If IsNumeric(TextBoxJLLnom.Text) Then

                If CDbl(TextBoxJLLnom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLLnom.SelectAll()
                    TextBoxJLLnom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLLnom.SelectAll()
                TextBoxJLLnom.Select()

                Exit Sub
            End If

            txtMsg = "LTol"
            If IsNumeric(TextBoxJLLTol.Text) Then

                If CDbl(TextBoxJLLTol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLLTol.SelectAll()
                    TextBoxJLLTol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLLTol.SelectAll()
                TextBoxJLLTol.Select()

                Exit Sub
            End If

            ' Unlike the other nominal values, TCnom is tested with < 0, so a value of exactly 0
            ' is accepted.
            txtMsg = "TCnom"
            If IsNumeric(TextBoxJLTCnom.Text) Then

                If CDbl(TextBoxJLTCnom.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLTCnom.SelectAll()
                    TextBoxJLTCnom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLTCnom.SelectAll()
                TextBoxJLTCnom.Select()

                Exit Sub
            End If

            txtMsg = "Wnom"
            If IsNumeric(TextBoxJLWnom.Text) Then

                If CDbl(TextBoxJLWnom.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLWnom.SelectAll()
                    TextBoxJLWnom.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLWnom.SelectAll()
                TextBoxJLWnom.Select()

                Exit Sub
            End If

            txtMsg = "WTol"
            If IsNumeric(TextBoxJLWTol.Text) Then

                If CDbl(TextBoxJLWTol.Text) < 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLWTol.SelectAll()
                    TextBoxJLWTol.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLWTol.SelectAll()
                TextBoxJLWTol.Select()

                Exit Sub
            End If

            ' Amax, Bmax and Hmax all require values strictly greater than zero.
            txtMsg = "Amax"
            If IsNumeric(TextBoxJLAmax.Text) Then

                If CDbl(TextBoxJLAmax.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLAmax.SelectAll()
                    TextBoxJLAmax.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLAmax.SelectAll()
                TextBoxJLAmax.Select()

                Exit Sub
            End If

            txtMsg = "Bmax"
            If IsNumeric(TextBoxJLBmax.Text) Then

                If CDbl(TextBoxJLBmax.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLBmax.SelectAll()
                    TextBoxJLBmax.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLBmax.SelectAll()
                TextBoxJLBmax.Select()

                Exit Sub
            End If

            txtMsg = "Hmax"
            If IsNumeric(TextBoxJLHmax.Text) Then

                If CDbl(TextBoxJLHmax.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxJLHmax.SelectAll()
                    TextBoxJLHmax.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxJLHmax.SelectAll()
                TextBoxJLHmax.Select()

                Exit Sub
            End If

        End If

        ' VB's And evaluates both flags. The controls are re-enabled only when InputFromSearch is
        ' False and OptionCalculator is True; for example, InputFromSearch True keeps them locked
        ' even with all fields valid.
        If Not MainForm1.InputFromSearch And MainForm1.OptionCalculator Then
            GroupBoxSettings.Enabled = True
            GroupBoxEnvironment.Enabled = True
            ComboBoxEnvironment.Enabled = True
            ButtonCalculate.Enabled = True
        Else
            ' ButtonCalculate is not touched in this branch, so it stays disabled from the start
            ' of the method.
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        End If

        ' Reached only when every field of the chosen branch has passed, whichever enable branch
        ' ran above; EntryOK does not reflect whether the controls were unlocked.
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Checks the settings fields with the same stop-at-first-error pattern and its own EntryOK
    ''' reset, but it does not enable or disable any controls.
    ''' </summary>
    Public Sub CheckSettings()

        ' Any Exit Sub below leaves EntryOK False; the final line sets it True only after all
        ' applicable settings pass.
        EntryOK = False

        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) Then

            ' Both fabrication and assembly tolerances must be strictly positive here, unlike the
            ' input tolerances in CheckInputs, which accept zero.
            If CDbl(TextBoxFabTol.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxFabTol.SelectAll()
                TextBoxFabTol.Select()

                Exit Sub
            End If

        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxFabTol.SelectAll()
            TextBoxFabTol.Select()

            Exit Sub
        End If

        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then

            If CDbl(TextBoxAsyTol.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAsyTol.SelectAll()
                TextBoxAsyTol.Select()

                Exit Sub
            End If

        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAsyTol.SelectAll()
            TextBoxAsyTol.Select()

            Exit Sub
        End If

        ' Both rounding fields report failures through MessageInvalidRoundoff rather than
        ' MessageInvalidInput, and the message text is chosen by that routine.
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then

            ' Accepts 0.01 through 0.5 inclusive: 0.005 fails the lower bound, 0.5 passes, and 0.6
            ' fails the upper bound. Or evaluates both comparisons, so the text is converted
            ' twice.
            If CDbl(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01 Then

                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.SelectAll()
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else

            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.SelectAll()
            TextBoxZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then

            ' Same inclusive 0.01 to 0.5 range as the C/Y rounding field.
            If CDbl(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then

                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.SelectAll()
                TextBoxXRnd.Select()

                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()

            Exit Sub
        End If

        ' MinGX is checked only when the index is greater than 0. Index 0 and no selection (-1)
        ' both skip it, even though CheckInputs validates the third group of fields for -1.
        If ComboBoxLeadStyle.SelectedIndex > 0 Then
            txtMsg = "MinGX"
            If IsNumeric(TextBoxMinGx.Text) Then

                ' MinGX must be strictly positive; zero or any negative value is rejected.
                If CDbl(TextBoxMinGx.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxMinGx.SelectAll()
                    TextBoxMinGx.Select()

                    Exit Sub
                End If

            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinGx.SelectAll()
                TextBoxMinGx.Select()

                Exit Sub
            End If

        End If

        ' Set only after every applicable settings field has passed; an invalid MinGX is never
        ' reached when the lead style index is 0 or -1.
        EntryOK = True

    End Sub

End Class
