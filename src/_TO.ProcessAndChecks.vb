' Loads and validates the text boxes of the _TO form. AssignProcess chooses the environment index
' from MainForm1.GenVar(2), or from TOProc(2) if that letter matches none of the cases, then fills
' six process settings from the TOProc array. The Reset and Clear methods blank groups of boxes.
' CheckInputs and CheckSettings check fields in a fixed order and stop at the first bad one. Both
' report through the shared EntryOK flag, which they set False on entry and True only after every
' check has passed.
Option Strict On
Option Explicit On 
Partial Public Class _TO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the environment combo, the environment label, the six settings boxes and the name
    ''' checkbox. The settings come from one of two regions of TOProc, chosen by CheckBoxSettings.
    ''' </summary>
    Sub AssignProcess()

        ' Each of the letters M, N, L and U maps to combo index 0 to 3 and jumps past the
        ' fallback. Any other value, including an empty string, drops through to TOProc(2).
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0 : GoTo ReturnProcessStart
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1 : GoTo ReturnProcessStart
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2 : GoTo ReturnProcessStart
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3 : GoTo ReturnProcessStart
        End If

        ' CInt rounds to the nearest integer and sends halves to the even neighbour: a stored 1.0
        ' gives index 1 and 2.5 gives index 2. The result must be a valid index for the combo's
        ' items.
        ComboBoxEnvironment.SelectedIndex = CInt(TOProc(2))


ReturnProcessStart:
        ' Both paths reach here. The label is read from MainForm1.strEnvironment, not from the
        ' combo's selected text.
        LabelEnvironment.Text = MainForm1.strEnvironment

        ' With the box unchecked, the values come from six slots offset by TOProcessStart and the
        ' boxes are read-only. For example, TOProcessStart = 20 reads TOProc(32) through
        ' TOProc(37).
        If Not CheckBoxSettings.Checked Then
            TextBoxFabTol.Enabled = False
            ' "0.00" always gives two decimals, so 0.1 shows as "0.10". The decimal separator
            ' follows the current culture.
            TextBoxFabTol.Text = TOProc(TOProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Enabled = False
            TextBoxAsyTol.Text = TOProc(TOProcessStart + 13).ToString("0.00")
            TextBoxZGRnd.Enabled = False
            ' Slot +14 goes to X round and +15 to the C/Y round box, the same order as slots 9 and
            ' 10 in the checked branch. The Enabled and Text lines are interleaved, but each box
            ' still ends up disabled.
            TextBoxXRnd.Text = TOProc(TOProcessStart + 14).ToString("0.00")
            TextBoxXRnd.Enabled = False
            TextBoxZGRnd.Text = TOProc(TOProcessStart + 15).ToString("0.00")
            TextBoxMinG.Enabled = False
            TextBoxMinG.Text = TOProc(TOProcessStart + 16).ToString("0.00")
            TextBoxMinGx.Enabled = False
            TextBoxMinGx.Text = TOProc(TOProcessStart + 17).ToString("0.00")
        Else
            ' With the box checked, the values come from the fixed slots 7 to 12 whatever
            ' TOProcessStart is, and the boxes can be edited.
            TextBoxFabTol.Enabled = True
            TextBoxFabTol.Text = TOProc(7).ToString("0.00")
            TextBoxAsyTol.Enabled = True
            TextBoxAsyTol.Text = TOProc(8).ToString("0.00")
            TextBoxXRnd.Enabled = True
            TextBoxXRnd.Text = TOProc(9).ToString("0.00")
            TextBoxZGRnd.Enabled = True
            TextBoxZGRnd.Text = TOProc(10).ToString("0.00")
            TextBoxMinG.Enabled = True
            TextBoxMinG.Text = TOProc(11).ToString("0.00")
            TextBoxMinGx.Enabled = True
            TextBoxMinGx.Text = TOProc(12).ToString("0.00")
        End If

        ' Only an exact "T" ticks the box. Any other value clears it, so the box never keeps a
        ' state set earlier.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Blanks the six settings boxes but leaves their Enabled state as AssignProcess set it.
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
    ''' Clears the computed land-pattern boxes and the land name, then resets the buttons so that
    ''' only Demo and Reset stay usable.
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
        txtG1min.Text = ""
        txtGXmin.Text = ""
        txtZ1max.Text = ""
        txtX1.Text = ""
        txtY1.Text = ""
        txtC1.Text = ""
        txtX2.Text = ""
        txtY2.Text = ""
        txtC2.Text = ""
        txtV1.Text = ""
        txtV2.Text = ""
        txtR1.Text = ""
        txtR2.Text = ""
        txtE.Text = ""
        TextBoxlandName.Text = ""

        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ' Print, Wizard and Calculate stay off until other code turns them back on. CheckInputs
        ' re-enables Calculate only when all of its checks pass.
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub
    ''' <summary>
    ''' Blanks the sixteen dimension boxes that CheckInputs validates. It does not touch EntryOK or
    ''' any Enabled state.
    ''' </summary>
    Sub ClearInputs()
        TextBoxPins.Text = ""
        TextBoxPitch.Text = ""
        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        TextBoxT1min.Text = ""
        TextBoxT1max.Text = ""
        TextBoxT2min.Text = ""
        TextBoxT2max.Text = ""
        TextBoxT3min.Text = ""
        TextBoxW1min.Text = ""
        TextBoxW1max.Text = ""
        TextBoxW2min.Text = ""
        TextBoxW2max.Text = ""
        TextBoxAmax.Text = ""
        TextBoxBmax.Text = ""
        TextBoxHmax.Text = ""
    End Sub
    Sub CheckInputs()
        ' The flag and the controls are reset first, so any early Exit Sub below leaves EntryOK
        ' False, the settings and environment groups locked and Calculate disabled.
        EntryOK = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

        ' txtMsg names the field in the error message. Each block then follows one pattern:
        ' non-numeric text and an out-of-range value give the same message, and SelectAll plus
        ' Select focus the box with its text highlighted so the next keystroke replaces it.
        txtMsg = "Pins"
        If IsNumeric(TextBoxPins.Text) Then
            ' At least 3 pins are needed. CInt rounds first, so "2.6" becomes 3 and is accepted,
            ' "2.5" becomes 2 and is rejected, and "2.4" is rejected.
            If CInt(TextBoxPins.Text) <= 2 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPins.SelectAll()
                TextBoxPins.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPins.SelectAll()
            TextBoxPins.Select() : Exit Sub
        End If

        txtMsg = "Pitch"
        If IsNumeric(TextBoxPitch.Text) Then
            ' Writing Not (x > 0) rejects both zero and negatives, so "0" and "-1.5" both fail.
            ' The same test is used for every remaining dimension.
            If Not (CDbl(TextBoxPitch.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPitch.SelectAll()
                TextBoxPitch.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPitch.SelectAll()
            TextBoxPitch.Select() : Exit Sub
        End If

        txtMsg = "Lmin"
        If IsNumeric(TextBoxLmin.Text) Then
            If Not (CDbl(TextBoxLmin.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxLmin.SelectAll()
                TextBoxLmin.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxLmin.SelectAll()
            TextBoxLmin.Select() : Exit Sub
        End If

        txtMsg = "Lmax"
        If IsNumeric(TextBoxLmax.Text) Then
            If Not (CDbl(TextBoxLmax.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxLmax.SelectAll()
                TextBoxLmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxLmax.SelectAll()
            TextBoxLmax.Select() : Exit Sub
        End If

        txtMsg = "T1min"
        If IsNumeric(TextBoxT1min.Text) Then
            If Not (CDbl(TextBoxT1min.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT1min.SelectAll()
                TextBoxT1min.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1min.SelectAll()
            TextBoxT1min.Select() : Exit Sub
        End If

        txtMsg = "T1max"
        If IsNumeric(TextBoxT1max.Text) Then
            If Not (CDbl(TextBoxT1max.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT1max.SelectAll()
                TextBoxT1max.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1max.SelectAll()
            TextBoxT1max.Select() : Exit Sub
        End If

        txtMsg = "T2min"
        If IsNumeric(TextBoxT2min.Text) Then
            If Not (CDbl(TextBoxT2min.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT2min.SelectAll()
                TextBoxT2min.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT2min.SelectAll()
            TextBoxT2min.Select() : Exit Sub
        End If

        txtMsg = "T2max"
        If IsNumeric(TextBoxT2max.Text) Then
            If Not (CDbl(TextBoxT2max.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT2max.SelectAll()
                TextBoxT2max.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT2max.SelectAll()
            TextBoxT2max.Select() : Exit Sub
        End If

        txtMsg = "T3min"
        If IsNumeric(TextBoxT3min.Text) Then
            If Not (CDbl(TextBoxT3min.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxT3min.SelectAll()
                TextBoxT3min.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT3min.SelectAll()
            TextBoxT3min.Select() : Exit Sub
        End If

        ' The message says "Wmin" while the box is W1min. The same holds for "Wmax" and W1max.
        txtMsg = "Wmin"
        If IsNumeric(TextBoxW1min.Text) Then
            If Not (CDbl(TextBoxW1min.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1min.SelectAll()
                TextBoxW1min.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1min.SelectAll()
            TextBoxW1min.Select() : Exit Sub
        End If

        txtMsg = "Wmax"
        If IsNumeric(TextBoxW1max.Text) Then
            If Not (CDbl(TextBoxW1max.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1max.SelectAll()
                TextBoxW1max.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1max.SelectAll()
            TextBoxW1max.Select() : Exit Sub
        End If

        txtMsg = "W2min"
        If IsNumeric(TextBoxW2min.Text) Then
            If Not (CDbl(TextBoxW2min.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2min.SelectAll()
                TextBoxW2min.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW2min.SelectAll()
            TextBoxW2min.Select() : Exit Sub
        End If

        txtMsg = "W2max"
        If IsNumeric(TextBoxW2max.Text) Then
            If Not (CDbl(TextBoxW2max.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2max.SelectAll()
                TextBoxW2max.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW2max.SelectAll()
            TextBoxW2max.Select() : Exit Sub
        End If

        txtMsg = "Amax"
        If IsNumeric(TextBoxAmax.Text) Then
            If Not (CDbl(TextBoxAmax.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAmax.SelectAll()
                TextBoxAmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAmax.SelectAll()
            TextBoxAmax.Select() : Exit Sub
        End If

        txtMsg = "Bmax"
        If IsNumeric(TextBoxBmax.Text) Then
            If Not (CDbl(TextBoxBmax.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBmax.SelectAll()
                TextBoxBmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxBmax.SelectAll()
            TextBoxBmax.Select() : Exit Sub
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If Not (CDbl(TextBoxHmax.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select() : Exit Sub
        End If

        ' The settings, environment and Calculate controls are unlocked only when the input did
        ' not come from a search and the calculator option is on. Otherwise Calculate stays
        ' disabled from the start of the method.
        If Not MainForm1.InputFromSearch And MainForm1.OptionCalculator Then
            GroupBoxSettings.Enabled = True
            GroupBoxEnvironment.Enabled = True
            ComboBoxEnvironment.Enabled = True
            ButtonCalculate.Enabled = True
        Else
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        End If

        ' Reached only when all sixteen fields pass, in either branch above, so EntryOK is True
        ' even when calculation stays locked.
        EntryOK = True

    End Sub
    ''' <summary>
    ''' Validates the six settings boxes. Unlike CheckInputs, it changes no group or button state;
    ''' it only selects the failing box without highlighting its text.
    ''' </summary>
    Sub CheckSettings()
        EntryOK = False

        ' The check applies only when the text is numeric, so blank or non-numeric text here
        ' passes. A numeric value must be greater than zero. The same holds for MinG and MinGx.
        If IsNumeric(TextBoxFabTol.Text) Then
            If Not (CDbl(TextBoxFabTol.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
                TextBoxFabTol.Select() : Exit Sub
            End If
        End If

        If IsNumeric(TextBoxAsyTol.Text) Then
            If Not (CDbl(TextBoxAsyTol.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
                TextBoxAsyTol.Select() : Exit Sub
            End If
        End If


        ' Unlike the tolerances, the round-off fields must be numeric and lie in the range 0.01 to
        ' 0.5 inclusive. For example, 0.5 and 0.01 pass, while 0.6 and 0.005 fail with the
        ' round-off message.
        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then
            If CDbl(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxXRnd.Select() : Exit Sub
        End If

        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            If CDbl(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.Select() : Exit Sub
        End If

        If IsNumeric(TextBoxMinG.Text) Then
            If Not (CDbl(TextBoxMinG.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput("MinG")
                TextBoxMinG.Select() : Exit Sub
            End If
        End If

        If IsNumeric(TextBoxMinGx.Text) Then
            If Not (CDbl(TextBoxMinGx.Text) > 0.0#) Then
                ModuleMessages.Messages.MessageInvalidInput("MinGX")
                TextBoxMinGx.Select() : Exit Sub
            End If
        End If

        ' Set only after all six settings pass. Any failure above leaves it False from the start
        ' of the method.
        EntryOK = True
    End Sub

End Class
