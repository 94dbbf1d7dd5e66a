Partial Public Class LCC
    Inherits System.Windows.Forms.Form

    Public Sub AssignProcess()
        ' Each known environment letter maps to a fixed combo position 0-3. Any other letter falls
        ' back to the stored index, which must lie within the combo's items or setting
        ' SelectedIndex throws ArgumentOutOfRangeException.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ' LCCProc holds Doubles, so the stored index is converted to an Integer here.
            ComboBoxEnvironment.SelectedIndex = LCCProc(2)
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment
        ' Unchecked means the density-level defaults are shown, the panel is locked and the pad
        ' shape is forced to rectangular. Checked means the user's saved values and saved shape
        ' are shown.
        If CheckBoxSettings.Checked = False Then
            PanelSettings.Enabled = False
            ' "0.00" rounds for display, for example 0.127 becomes "0.13". CheckSettings later
            ' reads these rounded strings, not the stored Doubles.
            TextBoxFabTol.Text = LCCProc(LCCProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Text = LCCProc(LCCProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Text = LCCProc(LCCProcessStart + 14).ToString("0.00")
            TextBoxZGRnd.Text = LCCProc(LCCProcessStart + 15).ToString("0.00")
            TextBoxMinGx.Text = LCCProc(LCCProcessStart + 17).ToString("0.00")
            TextBoxMinGy.Text = LCCProc(LCCProcessStart + 18).ToString("0.00")
            RadioButtonRect.Checked = True
        Else
            PanelSettings.Enabled = True
            TextBoxFabTol.Text = LCCProc(8).ToString("0.00")
            TextBoxAsyTol.Text = LCCProc(9).ToString("0.00")
            TextBoxXRnd.Text = LCCProc(10).ToString("0.00")
            TextBoxZGRnd.Text = LCCProc(11).ToString("0.00")
            TextBoxMinGx.Text = LCCProc(13).ToString("0.00")
            TextBoxMinGy.Text = LCCProc(14).ToString("0.00")
            ' Only an exact 0 selects oval; any other stored value selects rectangular.
            If LCCProc(3) = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        End If
        'These are from the main form then passed to the child boxes
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Leaves the settings boxes empty, so CheckSettings fails on Fab Tol until they are refilled.
    ''' </summary>
    Public Sub ResetProcess()
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinGy.Text = ""
        TextBoxMinGx.Text = ""
    End Sub
    ''' <summary>
    ''' Clears every computed result and the land name.
    ''' </summary>
    Public Sub ResetLandPattern()
        txtOutSideGoal.Text = ""
        txtToeMin.Text = ""
        txtToeMax.Text = ""
        txtInsideGoal.Text = ""
        txtHeelMin.Text = ""
        txtHeelMax.Text = ""
        txtSideGoal.Text = ""
        txtSideMin.Text = ""
        txtSideMax.Text = ""
        txtG1min.Text = ""
        txtG2min.Text = ""
        txtZ1max.Text = ""
        txtZ2max.Text = ""
        txtGXmin.Text = ""
        txtGYmin.Text = ""
        txtX1.Text = ""
        txtY1.Text = ""
        txtY2.Text = ""
        txtC1.Text = ""
        txtC2.Text = ""
        txtV1.Text = ""
        txtV2.Text = ""
        txtR1.Text = ""
        txtR2.Text = ""
        txtE.Text = ""
        TextBoxlandName.Text = ""
        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ' Print, Wizard and Calculate stay disabled until a new entry passes, so none of them can
        ' act on the cleared results.
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub
    ''' <summary>
    ''' Restores the search state: the editable total box is shown and its result label is hidden.
    ''' </summary>
    Public Sub ClearInputs()
        TextBoxPitch.Text = ""

        TextBoxPinsL1.Text = ""
        TextBoxPinsL2.Text = ""
        TextBoxPinsTotal.Text = ""
        LabelPinsTotal.Text = "Search Total"
        txtPinsTotal.Text = ""
        TextBoxPinsTotal.Visible = True
        txtPinsTotal.Visible = False
        TextBoxL1min.Text = ""
        TextBoxL1max.Text = ""
        TextBoxL2min.Text = ""
        TextBoxL2max.Text = ""
        ' The S values are result labels, not inputs, so they are cleared together with the
        ' dimensions they depend on.
        txtS1min.Text = ""
        txtS1max.Text = ""
        txtS2min.Text = ""
        txtS2max.Text = ""
        TextBoxW1min.Text = ""
        TextBoxW1max.Text = ""
        TextBoxT1min.Text = ""
        TextBoxT1max.Text = ""
        TextBoxHmax.Text = ""
    End Sub
    Public Sub CheckInputs()
        ' Settings, environment and Calculate are locked first. Any early Exit Sub below therefore
        ' leaves them locked, and only a full pass reopens them.
        EntryOK = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

        ' txtMsg names the failing field in the message and must be set before each check.
        txtMsg = "Pitch"
        ' IsNumeric must run first, because comparing the text with 0 converts it to a number and
        ' non-numeric text would throw.
        If IsNumeric(TextBoxPitch.Text) Then
            If TextBoxPitch.Text <= 0 Then         'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxPitch.SelectAll()
                TextBoxPitch.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPitch.SelectAll()
            TextBoxPitch.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "Pins L1"
        If IsNumeric(TextBoxPinsL1.Text) Then
            ' CInt rounds half to even, so "0.4" gives 0 and is caught here, "1.5" gives 2 and
            ' passes, and "2.5" gives 2. A numeric entry beyond the Integer range, such as "1e10",
            ' throws OverflowException here.
            If CInt(TextBoxPinsL1.Text) <= 0 Then         'Tests for a negative or zero test then, bell and highlight
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPinsL1.SelectAll()
                TextBoxPinsL1.Select()
                Exit Sub
            ElseIf CInt(TextBoxPinsL1.Text) < 2 Then      'invalid due to rolloff of decimals, bell and highlight
                MessageInvalidPins()
                TextBoxPinsL1.SelectAll()
                TextBoxPinsL1.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPinsL1.SelectAll()
            TextBoxPinsL1.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "Pins L2"
        If IsNumeric(TextBoxPinsL2.Text) Then
            ' Same rounding and overflow behaviour as Pins L1.
            If CInt(TextBoxPinsL2.Text) <= 0 Then         'Tests for a negative or zero test then, bell and highlight
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPinsL2.SelectAll()
                TextBoxPinsL2.Select()
                Exit Sub
            ElseIf CInt(TextBoxPinsL2.Text) < 2 Then      'invalid due to rolloff of decimals, bell and highlight
                MessageInvalidPins()
                TextBoxPinsL2.SelectAll()
                TextBoxPinsL2.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPinsL2.SelectAll()
            TextBoxPinsL2.Select()
            Exit Sub                                'and return to input
        End If
        If RadioButtonPin1Side.Checked = False And RadioButtonPin1Top.Checked = False Then
        End If
        ' Each dimension only has to be a positive number. Checks run in this order and stop at
        ' the first failure, which gets the focus.
        txtMsg = "L1min"
        If IsNumeric(TextBoxL1min.Text) Then
            If TextBoxL1min.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxL1min.SelectAll()
                TextBoxL1min.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxL1min.SelectAll()
            TextBoxL1min.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "L1max"
        If IsNumeric(TextBoxL1max.Text) Then
            If TextBoxL1max.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxL1max.SelectAll()
                TextBoxL1max.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxL1max.SelectAll()
            TextBoxL1max.Select()
            Exit Sub                                'and return to input
        End If
        txtMsg = "L2min"
        If IsNumeric(TextBoxL2min.Text) Then
            If TextBoxL2min.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxL2min.SelectAll()
                TextBoxL2min.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxL2min.SelectAll()
            TextBoxL2min.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "L2max"
        If IsNumeric(TextBoxL2max.Text) Then
            If TextBoxL2max.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxL2max.SelectAll()
                TextBoxL2max.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxL2max.SelectAll()
            TextBoxL2max.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "W1min"
        If IsNumeric(TextBoxW1min.Text) Then
            If TextBoxW1min.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxW1min.SelectAll()
                TextBoxW1min.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1min.SelectAll()
            TextBoxW1min.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "W1max"
        If IsNumeric(TextBoxW1max.Text) Then
            If TextBoxW1max.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxW1max.SelectAll()
                TextBoxW1max.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1max.SelectAll()
            TextBoxW1max.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "T1min"
        If IsNumeric(TextBoxT1min.Text) Then
            If TextBoxT1min.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxT1min.SelectAll()
                TextBoxT1min.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1min.SelectAll()
            TextBoxT1min.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "T1max"
        If IsNumeric(TextBoxT1max.Text) Then
            If TextBoxT1max.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxT1max.SelectAll()
                TextBoxT1max.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxT1max.SelectAll()
            TextBoxT1max.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If TextBoxHmax.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select()
            Exit Sub                                'and return to input
        End If

        ' Marks the total as a confirmed entry. ClearInputs sets it back to "Search Total".
        LabelPinsTotal.Text = "*Total"
        ' Calculate is reopened only for direct calculator entry. After a search, or with the
        ' calculator option off, settings stay locked even though the inputs are valid.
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
        ' Reached only when every input has passed.
        EntryOK = True
    End Sub
    Public Sub CheckSettings()
        ' Checks run top to bottom and stop at the first failing field, which is selected for
        ' correction.
        EntryOK = False
        txtMsg = "Fab Tol"
        ' Tolerances must be strictly positive; zero is rejected.
        If IsNumeric(TextBoxFabTol.Text) Then
            If TextBoxFabTol.Text <= 0 Then          'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxFabTol.SelectAll()
                TextBoxFabTol.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxFabTol.SelectAll()
            TextBoxFabTol.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then
            If TextBoxAsyTol.Text <= 0 Then          'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxAsyTol.SelectAll()
                TextBoxAsyTol.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAsyTol.SelectAll()
            TextBoxAsyTol.Select()
            Exit Sub                                'and return to input
        End If

        ' Roundoff must lie from 0.01 to 0.5 inclusive. For example 0.05 passes, while 0, 0.005
        ' and 0.6 fail. Non-numeric text gets the roundoff message rather than the general
        ' invalid-input message.
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            ' CSng on the left and text-to-number conversion on the right apply the same bounds,
            ' so both ends are checked numerically.
            If CSng(TextBoxZGRnd.Text) > 0.5 Or TextBoxZGRnd.Text < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)                        'bell and highlight
                TextBoxZGRnd.SelectAll()
                TextBoxZGRnd.Select()
                Exit Sub                        'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)                            'and return to input
            TextBoxZGRnd.SelectAll()
            TextBoxZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then
            ' Same 0.01 to 0.5 inclusive range as the C/Y roundoff.
            If TextBoxXRnd.Text > 0.5 Or TextBoxXRnd.Text < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)                                  'bell and highlight
                TextBoxXRnd.SelectAll()
                TextBoxXRnd.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)                               'and return to input
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()
            Exit Sub
        End If

        ' Minimum gaps must be strictly positive; zero is rejected like a negative value.
        txtMsg = "MinGX"
        If IsNumeric(TextBoxMinGx.Text) Then
            If TextBoxMinGx.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxMinGx.SelectAll()
                TextBoxMinGx.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinGx.SelectAll()
            TextBoxMinGx.Select()
            Exit Sub                                'and return to input
        End If

        txtMsg = "MinGY"
        If IsNumeric(TextBoxMinGy.Text) Then
            If TextBoxMinGy.Text <= 0 Then           'Tests for a negative or zero test then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)           'bell and highlight
                TextBoxMinGy.SelectAll()
                TextBoxMinGy.Select()
                Exit Sub                            'and return to input
            End If
        Else                                        'bell and highlight
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinGy.SelectAll()
            TextBoxMinGy.Select()
            Exit Sub                                'and return to input
        End If
        ' Reached only when every setting has passed.
        EntryOK = True
    End Sub
End Class
