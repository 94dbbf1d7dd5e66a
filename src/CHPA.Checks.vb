' Validates the CHPA form's text boxes before a calculation can run. CheckInputs works through the
' dimension boxes in a fixed order, then derives two gap values from the L1 and T1 boxes and
' sanity-checks one of them. CheckSettings validates the tolerance, rounding and minimum-gap
' boxes. Both methods share the form-level EntryOK flag: they clear it on entry and set it True
' only as their last statement, so any early exit leaves it False. On the first failing box, a
' message is shown, that box's text is selected and focused, and the method returns without
' checking the rest.
Imports ModuleMessages

Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the boxes top to bottom and stops at the first failure. Only the last box whose rule
    ''' depends on ComboBoxLeadStyle.SelectedIndex is skipped for other lead styles.
    ''' </summary>
    Public Sub CheckInputs()
        Dim L1nom, L1max, L1tol, T1nom, T1max, T1tol, Gx, Gy As Single

        ' These controls are disabled before any check, so every Exit Sub below leaves settings,
        ' environment and Calculate locked until the inputs pass.
        EntryOK = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        ComboBoxEnvironment.Enabled = False

        txtMsg = "Pitch"
        ' IsNumeric screens out text that CDbl could not convert, so the CDbl inside only runs on
        ' numeric text. A numeric "0" or "-1" still fails the positivity test and gets the same
        ' message as non-numeric text.
        If IsNumeric(TextBoxPitch.Text) = True Then
            If CDbl(TextBoxPitch.Text) <= 0 Then
                Messages.MessageInvalidInput(txtMsg)
                ' SelectAll before Select highlights the bad entry and gives it focus, so typing
                ' replaces it at once.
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

        ' CInt rounds before the comparison, so "1.4" becomes 1 and is rejected, while "1.6"
        ' becomes 2 and passes. This box reports a too-small count with its own message rather
        ' than through Messages.
        If IsNumeric(TextBoxPinsL2.Text) = True Then
            If CInt(TextBoxPinsL2.Text) <= 1 Then
                MsgBox("Pincount must be greater than one", MsgBoxStyle.Exclamation)
                TextBoxPinsL2.SelectAll()
                TextBoxPinsL2.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput("Pins L2")
            TextBoxPinsL2.SelectAll()
            TextBoxPinsL2.Select()
            Exit Sub
        End If

        ' Each min and max box is tested on its own for a positive number. The two values of a
        ' pair are not compared with each other here.
        txtMsg = "L1min"
        If IsNumeric(TextBoxL1min.Text) = True Then
            If CDbl(TextBoxL1min.Text) <= 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxL1min.SelectAll()
                TextBoxL1min.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxL1min.SelectAll()
            TextBoxL1min.Select()
            Exit Sub
        End If

        txtMsg = "L1max"
        If IsNumeric(TextBoxL1max.Text) = True Then
            If CDbl(TextBoxL1max.Text) <= 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxL1max.SelectAll()
                TextBoxL1max.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxL1max.SelectAll()
            TextBoxL1max.Select()
            Exit Sub
        End If

        txtMsg = "L2min"
        If IsNumeric(TextBoxL2min.Text) = True Then
            If CDbl(TextBoxL2min.Text) <= 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxL2min.SelectAll()
                TextBoxL2min.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxL2min.SelectAll()
            TextBoxL2min.Select()
            Exit Sub
        End If

        txtMsg = "L2max"
        If IsNumeric(TextBoxL2max.Text) = True Then
            If CDbl(TextBoxL2max.Text) <= 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxL2max.SelectAll()
                TextBoxL2max.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxL2max.SelectAll()
            TextBoxL2max.Select()
            Exit Sub
        End If

        txtMsg = "T1min"
        If IsNumeric(TextBoxT1min.Text) = True Then
            If CDbl(TextBoxT1min.Text) <= 0 Then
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

        txtMsg = "T1max"
        If IsNumeric(TextBoxT1max.Text) = True Then
            If CDbl(TextBoxT1max.Text) <= 0 Then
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

        txtMsg = "W1min"
        If IsNumeric(TextBoxW1min.Text) = True Then
            If CDbl(TextBoxW1min.Text) <= 0 Then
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

        txtMsg = "W1max"
        If IsNumeric(TextBoxW1max.Text) = True Then
            If CDbl(TextBoxW1max.Text) <= 0 Then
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

        ' T2min and T2max are required only when the lead style is at index 3. For every other
        ' index they are not read at all.
        If ComboBoxLeadStyle.SelectedIndex = 3 Then
            txtMsg = "T2min"
            If IsNumeric(TextBoxT2min.Text) = True Then
                If CDbl(TextBoxT2min.Text) <= 0 Then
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

            txtMsg = "T2max"
            If IsNumeric(TextBoxT2max.Text) = True Then
                If CDbl(TextBoxT2max.Text) <= 0 Then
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
        End If

        txtMsg = "W2min"
        ' W2 is required for lead style index 2 or 3, so index 3 demands both the T2 and the W2
        ' pairs. The empty Else means nothing is checked for indexes 0 and 1.
        If ComboBoxLeadStyle.SelectedIndex > 1 Then
            If IsNumeric(TextBoxW2min.Text) = True Then
                If CDbl(TextBoxW2min.Text) <= 0 Then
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

            txtMsg = "W2max"
            If IsNumeric(TextBoxW2max.Text) = True Then
                If CDbl(TextBoxW2max.Text) <= 0 Then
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
        Else
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) = True Then
            If CDbl(TextBoxHmax.Text) <= 0 Then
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

        ' These conversions run only after the boxes above have proven numeric and positive, so
        ' the CSng(CDbl(...)) calls cannot fail on non-numeric text here. The value from the L1min
        ' box is used as the nominal.
        L1nom = CSng(CDbl(TextBoxL1min.Text))
        L1max = CSng(CDbl(TextBoxL1max.Text))
        L1tol = L1max - L1nom
        T1nom = CSng(CDbl(TextBoxT1min.Text))
        T1max = CSng(CDbl(TextBoxT1max.Text))
        T1tol = T1max - T1nom
        ' Gx combines the L1 tolerance once and the T1 tolerance twice as a root sum of squares.
        ' Example: L1 5.8 to 6.2 gives L1tol 0.4, and T1 0.4 to 1.27 gives T1tol 0.87. Then Gx =
        ' Sqrt(0.16 + 2 × 0.7569) = Sqrt(1.6738) ≈ 1.294.
        Gx = CSng(Math.Sqrt(L1tol ^ 2 + 2 * (T1tol ^ 2)))
        ' Gy is the L1 nominal less two maximum T1 lengths, rounded to two decimals. With the
        ' numbers above: 5.8 − 2 × 1.27 = 3.26, which passes. With L1min 2.0 and T1max 1.0 the
        ' result is 0, which is rejected.
        Gy = CSng(Math.Round(L1nom - 2 * T1max, 2))
        If Gy <= 0 Then
            MsgBox("Body width will not accomodate terminal length.", MsgBoxStyle.Exclamation)
            ' Unlike the other failures, the text is not selected here; L1min only receives focus.
            TextBoxL1min.Select()
            Exit Sub
        End If
        ' Runs only after every check has passed.
        LabelPinsTotal.Text = "*Total"

        ' The settings groups and Calculate are unlocked only when input did not come from a
        ' search and the calculator option is on. The Else branch does not touch ButtonCalculate,
        ' which therefore stays disabled from the start of the method.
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

        ' Reached only when all checks pass, whichever branch of the enable test ran, so EntryOK
        ' reports validity and not whether the controls were unlocked.
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Validates the settings boxes with the same stop-at-first-failure pattern as CheckInputs. It
    ''' only sets EntryOK and changes no control's enabled state.
    ''' </summary>
    Public Sub CheckSettings()
        Dim value As Double
        EntryOK = False

        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) = True Then
            ' value holds the parsed number so that it is converted once and reused in the range
            ' test.
            value = CDbl(TextBoxFabTol.Text)
            If value <= 0 Then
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

        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) = True Then
            value = CDbl(TextBoxAsyTol.Text)
            If value <= 0 Then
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

        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) = True Then
            value = CDbl(TextBoxZGRnd.Text)
            ' The rounding step must lie between 0.01 and 0.5 inclusive. For example, 0.05 and 0.5
            ' pass, while 0.005 and 1 are rejected.
            If value > 0.5 Or value < 0.01 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxZGRnd.SelectAll()
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxZGRnd.SelectAll()
            TextBoxZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) = True Then
            value = CDbl(TextBoxXRnd.Text)
            ' Same inclusive 0.01 to 0.5 range as the C/Y rounding box above.
            If value > 0.5 Or value < 0.01 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxXRnd.SelectAll()
                TextBoxXRnd.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()
            Exit Sub
        End If

        txtMsg = "MinGX"
        ' MinGx and MinGy only need to be positive numbers. Neither is compared with the Gx or Gy
        ' derived in CheckInputs.
        If IsNumeric(TextBoxMinGx.Text) = True Then
            If CDbl(TextBoxMinGx.Text) <= 0 Then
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

        txtMsg = "MinGY"
        If IsNumeric(TextBoxMinGy.Text) = True Then
            If CDbl(TextBoxMinGy.Text) <= 0 Then
                Messages.MessageInvalidInput(txtMsg)
                TextBoxMinGy.SelectAll()
                TextBoxMinGy.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidInput(txtMsg)
            TextBoxMinGy.SelectAll()
            TextBoxMinGy.Select()
            Exit Sub
        End If

        ' As in CheckInputs, this is the only place the flag becomes True, so a caller reading
        ' EntryOK after CheckSettings sees True only if all six boxes passed.
        EntryOK = True
    End Sub

End Class
