' Validates the dimension and setting entries typed into the form before a calculation may run,
' and derives a lead style from the dimensions. CheckInputs and CheckSettings each clear the
' shared EntryOK flag on entry, walk their text boxes in a fixed order, and stop at the first bad
' one. They report it by the label held in txtMsg and put the cursor back in that box. EntryOK
' becomes True only when every check in the method passes, so it reflects the most recent call to
' either method. CheckInputs also decides whether the settings controls and the Calculate button
' are enabled, and, when DrawSOJ is False, sets LeadStyle and its label from the Smin that
' ModuleUtility.Utilities.CalculateS leaves behind.
Partial Public Class SO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lead style chosen by CheckInputs: 0 for standard gullwing, 1 for mini-gullwing. It is
    ''' assigned only when DrawSOJ is False, so otherwise it keeps whatever an earlier call set, or
    ''' the Integer default of 0 before any call.
    ''' </summary>
    Dim LeadStyle As Integer

    ''' <summary>
    ''' Checks the package inputs. On any early exit, EntryOK stays False and the controls disabled
    ''' below stay disabled, so nothing can be calculated from a partly valid form.
    ''' </summary>
    Sub CheckInputs()  'see if text boxes have been entered correctly
        ' Locking everything first means each Exit Sub below leaves the form blocked without
        ' repeating these lines.
        EntryOK = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

        ' Each block sets txtMsg to the field label before testing, so the message names the box
        ' that failed. Non-numeric text and a value of zero or less get the same message. Select
        ' after SelectAll moves focus to the box with its text highlighted for retyping.
        txtMsg = "Pitch"
        ' Pitch is skipped entirely when DrawSOD is True, so any text in that box is accepted in
        ' that mode.
        If DrawSOD = False Then
            If IsNumeric(TextBoxPitch.Text) Then
                If CDbl(TextBoxPitch.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxPitch.SelectAll()
                    TextBoxPitch.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPitch.SelectAll()
                TextBoxPitch.Select()
                Exit Sub
            End If
        End If

        txtMsg = "Pins"
        If IsNumeric(TextBoxPins.Text) Then
            ' Pins goes through CInt rather than CDbl, which rounds to the nearest integer with
            ' ties to even. So "0.4" and "0.5" both become 0 and are rejected, while "0.6" becomes
            ' 1 and passes.
            If CInt(TextBoxPins.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPins.SelectAll()
                TextBoxPins.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPins.SelectAll()
            TextBoxPins.Select()
            Exit Sub
        End If

        ' Each min and max box is tested on its own, only for being numeric and greater than zero.
        txtMsg = "Lmin"
        If IsNumeric(TextBoxLmin.Text) Then
            If CDbl(TextBoxLmin.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxLmin.SelectAll()
                TextBoxLmin.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxLmin.SelectAll()
            TextBoxLmin.Select()
            Exit Sub
        End If

        txtMsg = "Lmax"
        If IsNumeric(TextBoxLmax.Text) Then
            If CDbl(TextBoxLmax.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxLmax.SelectAll()
                TextBoxLmax.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxLmax.SelectAll()
            TextBoxLmax.Select()
            Exit Sub
        End If

        txtMsg = "T1min"
        If IsNumeric(TextBoxT1min.Text) Then
            If CDbl(TextBoxT1min.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT1min.SelectAll()
                TextBoxT1min.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1min.SelectAll()
            TextBoxT1min.Select()
            Exit Sub
        End If

        txtMsg = "T1max"
        If IsNumeric(TextBoxT1max.Text) Then
            If CDbl(TextBoxT1max.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT1max.SelectAll()
                TextBoxT1max.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1max.SelectAll()
            TextBoxT1max.Select()
            Exit Sub
        End If

        txtMsg = "W1min"
        If IsNumeric(TextBoxW1min.Text) Then
            If CDbl(TextBoxW1min.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1min.SelectAll()
                TextBoxW1min.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1min.SelectAll()
            TextBoxW1min.Select()
            Exit Sub
        End If

        txtMsg = "W1max"
        If IsNumeric(TextBoxW1max.Text) Then
            If CDbl(TextBoxW1max.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1max.SelectAll()
                TextBoxW1max.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1max.SelectAll()
            TextBoxW1max.Select()
            Exit Sub
        End If

        ' The T2 and W2 boxes are validated only when CheckBoxTab is checked; with it clear they
        ' may hold anything.
        If CheckBoxTab.Checked Then
            txtMsg = "T2min"
            If IsNumeric(TextBoxT2min.Text) Then
                If CDbl(TextBoxT2min.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxT2min.SelectAll()
                    TextBoxT2min.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT2min.SelectAll()
                TextBoxT2min.Select()
                Exit Sub
            End If

            txtMsg = "T2max"
            If IsNumeric(TextBoxT2max.Text) Then
                If CDbl(TextBoxT2max.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxT2max.SelectAll()
                    TextBoxT2max.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT2max.SelectAll()
                TextBoxT2max.Select()
                Exit Sub
            End If

            txtMsg = "W2min"
            If IsNumeric(TextBoxW2min.Text) Then
                If CDbl(TextBoxW2min.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxW2min.SelectAll()
                    TextBoxW2min.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2min.SelectAll()
                TextBoxW2min.Select()
                Exit Sub
            End If

            txtMsg = "W2max"
            If IsNumeric(TextBoxW2max.Text) Then
                If CDbl(TextBoxW2max.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxW2max.SelectAll()
                    TextBoxW2max.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2max.SelectAll()
                TextBoxW2max.Select()
                Exit Sub
            End If
        End If

        txtMsg = "Amax"
        If IsNumeric(TextBoxAmax.Text) Then
            If CDbl(TextBoxAmax.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAmax.SelectAll()
                TextBoxAmax.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAmax.SelectAll()
            TextBoxAmax.Select()
            Exit Sub
        End If

        txtMsg = "Bmax"
        If IsNumeric(TextBoxBmax.Text) Then
            If CDbl(TextBoxBmax.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBmax.SelectAll()
                TextBoxBmax.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxBmax.SelectAll()
            TextBoxBmax.Select()
            Exit Sub
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If CDbl(TextBoxHmax.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select()
            Exit Sub
        End If

        ' Controls come back on only in calculator mode with input not taken from a search. In the
        ' other branch ButtonCalculate is not touched, so it remains disabled from the top of the
        ' method.
        If MainForm1.InputFromSearch = False And MainForm1.OptionCalculator Then
            GroupBoxSettings.Enabled = True
            GroupBoxEnvironment.Enabled = True
            ComboBoxEnvironment.Enabled = True
            ButtonCalculate.Enabled = True
        Else
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        End If

        'see if procedure is called from DrawSODorJ
        If DrawSOJ = False Then
            Dim Lmin, Lmax, T1min, T1max, Amax, D As Double

            ' The boxes were shown to be numeric above, so these implicit string-to-Double
            ' conversions have valid text to work on. T2, W2, Bmax and Hmax play no part in the
            ' lead style.
            Lmin = TextBoxLmin.Text
            Lmax = TextBoxLmax.Text
            T1min = TextBoxT1min.Text
            T1max = TextBoxT1max.Text
            Amax = TextBoxAmax.Text

            ' Spread of T1; for example, T1min 5.8 and T1max 6.2 give D = 0.4.
            D = T1max - T1min       'required to make decision on lead style

            ' CalculateS receives the four values, and its result is read back afterwards from the
            ' shared Smin, so this call must come before the test below.
            Call ModuleUtility.Utilities.CalculateS(Lmin, Lmax, T1min, T1max)
            ' Standard gullwing is chosen if either Smin exceeds Amax or the T1 spread is 0.5 or
            ' more. Mini-gullwing needs both Smin <= Amax and D < 0.5. With D = 0.4 the outcome
            ' rests on Smin alone, while T1min 5.8 and T1max 6.4 give D = 0.6 and force standard
            ' whatever Smin is.
            If ModuleUtility.Utilities.Smin > Amax Or D >= 0.5 Then
                LabelLeadStyle.Text = "Lead style: Standard Gullwing"
                LeadStyle = 0
            Else
                LabelLeadStyle.Text = "Lead style: Mini-Gullwing"
                LeadStyle = 1
            End If
            ' The picture and label are made visible once a style has been chosen; nothing in this
            ' method hides them again.
            PictureBoxleadStyle.Visible = True
            LabelLeadStyle.Visible = True
        End If
        ' Reached only when every check above has passed.
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Checks the settings boxes in order, with the same pattern as CheckInputs: EntryOK is
    ''' cleared, and the first failing box is reported and focused before exiting. Unlike
    ''' CheckInputs, it neither enables nor disables any controls.
    ''' </summary>
    Sub CheckSettings()
        EntryOK = False
        'fabtol
        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) Then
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

        'asytol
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

        'zgrnd
        txtMsg = "C/Y Round"
        ' C/Y Round must lie between 0.01 and 0.5 inclusive, not merely be positive, and failures
        ' use the roundoff message instead of the general one. For example, 0.005 and 0.6 are
        ' rejected, while 0.01 and 0.5 are accepted.
        If IsNumeric(TextBoxZGRnd.Text) Then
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

        'ming
        txtMsg = "MinG"
        If IsNumeric(TextBoxMinG.Text) Then
            If CDbl(TextBoxMinG.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinG.SelectAll()
                TextBoxMinG.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinG.SelectAll()
            TextBoxMinG.Select()
            Exit Sub
        End If

        'mingx
        txtMsg = "MinGX"
        If IsNumeric(TextBoxMinGx.Text) Then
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
        ' Set only after all five settings pass, so a failure in any of them leaves it False from
        ' the start of the method.
        EntryOK = True
    End Sub

End Class
