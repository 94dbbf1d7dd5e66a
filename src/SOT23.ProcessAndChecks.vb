' Fills, clears and validates the input boxes of the SOT23 form. GetProcess turns the pitch and
' dimension texts into doubles and stores the index that DualCalc returns in Process.
' AssignProcess runs GetProcess first and then reads that row of SOTProc to set the environment
' and fill the settings boxes. CheckInputs and CheckSettings each clear EntryOK, test their fields
' in a fixed order, stop at the first bad field with a message and focus on it, and set EntryOK to
' True only when every field passes. The three reset routines blank their groups of boxes and set
' which buttons are usable.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

    'Variables that can only be used in present code module (next lines)

    Sub GetProcess()
        ' Only pitch has a fallback: non-numeric pitch text becomes 0. The other five texts go
        ' straight through CType, so they must already be numeric, as CheckInputs tests, or the
        ' conversion throws.
        Dim Pitch As Double
        If IsNumeric(TextBoxPitch.Text) = True Then
            Pitch = CType(TextBoxPitch.Text, Double)
        Else
            Pitch = 0
        End If

        ' Process becomes the first index into SOTProc for every lookup in AssignProcess. The
        ' width, B and H boxes play no part in choosing it.
        Process = ModuleDualCalc.DualCalc.GetProcess(Pitch, CType(TextBoxLmin.Text, Double), CType(TextBoxLmax.Text, Double), _
           CType(TextBoxTmin.Text, Double), CType(TextBoxTmax.Text, Double), CType(TextBoxAmax.Text, Double))

    End Sub



    ''' <summary>
    ''' GetProcess must run first, because every SOTProc read below uses the Process it sets.
    ''' </summary>
    Sub AssignProcess()
        GetProcess()
        'Assign environmental level first from the global variable GenVar in the following IF statement.
        'GenVar is a string array defined in MainForm1. The array element # 2 is the letter for the environment level (M, N, L or U).

        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ' None of the four letters matched, so the environment comes from column 2 of the
            ' process row through CInt. That stored value must be a valid item index, or setting
            ' SelectedIndex throws.
            ComboBoxEnvironment.SelectedIndex = CInt(SOTProc(Process, 2))
        End If

        'Set the Enviroment label. 
        LabelEnvironment.Text = MainForm1.strEnvironment

        ' Unchecked means the panels are locked and the boxes show columns SOTProcessStart+15 to
        ' +19 of the row. Checked means the panels are editable and start from fixed columns 9 to
        ' 13. "0.00" shows two decimals, so 0.1 displays as "0.10" and 1 displays as "1.00".
        If CheckBoxSettings.Checked = False Then
            PanelSettings1.Enabled = False
            PanelSettings2.Enabled = False
            TextBoxFabTol.Text = SOTProc(Process, SOTProcessStart + 15).ToString("0.00")
            TextBoxAsyTol.Text = SOTProc(Process, SOTProcessStart + 16).ToString("0.00")
            TextBoxZGRnd.Text = SOTProc(Process, SOTProcessStart + 17).ToString("0.00")
            TextBoxMinG.Text = SOTProc(Process, SOTProcessStart + 18).ToString("0.00")
            TextBoxMinGx.Text = SOTProc(Process, SOTProcessStart + 19).ToString("0.00")
            ' With settings unchecked, the shape is always oval, whatever column 3 holds.
            RadioButtonOval.Checked = True
        Else
            PanelSettings1.Enabled = True
            PanelSettings2.Enabled = True
            TextBoxFabTol.Text = SOTProc(Process, 9).ToString("0.00")
            TextBoxAsyTol.Text = SOTProc(Process, 10).ToString("0.00")
            TextBoxZGRnd.Text = SOTProc(Process, 11).ToString("0.00")
            TextBoxMinG.Text = SOTProc(Process, 12).ToString("0.00")
            TextBoxMinGx.Text = SOTProc(Process, 13).ToString("0.00")
            ' Column 3 picks the shape: exactly 0 gives oval, and any other value, such as 1 or
            ' -1, gives rectangular.
            If SOTProc(Process, 3) = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        End If

        ' Only the exact string "T" in GenVar(1) ticks the box. Any other value clears it, so the
        ' box never keeps a stale state.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Also clears TextBoxXRnd, which AssignProcess never fills. It hides the lead style picture
    ''' and label that CheckInputs makes visible.
    ''' </summary>
    Sub ResetProcess()
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinGx.Text = ""
        TextBoxMinG.Text = ""
        PictureBoxleadStyle.Visible = False
        LabelLeadStyle.Visible = False
    End Sub
    ''' <summary>
    ''' Afterwards only Demo and Reset are usable. Calculate stays off until CheckInputs turns it on
    ''' in calculator mode.
    ''' </summary>
    Sub ResetLandPattern()
        'Clear the results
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
    ''' Pins goes back to index 0, which CheckInputs rejects, so a cleared form fails validation
    ''' until a pin count is chosen. txtSmin and txtSmax are cleared here but CheckInputs never
    ''' tests them.
    ''' </summary>
    Sub ClearInputs()
        ComboBoxPins.SelectedIndex = 0
        TextBoxPitch.Text = ""
        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        txtSmin.Text = ""
        txtSmax.Text = ""
        TextBoxTmin.Text = ""
        TextBoxTmax.Text = ""
        TextBoxWmin.Text = ""
        TextBoxWmax.Text = ""
        TextBoxAmax.Text = ""
        TextBoxBmax.Text = ""
        TextBoxHmax.Text = ""
    End Sub
    Sub CheckInputs()
        Dim Lmin, Lmax, Tmin, Tmax, Amax As Double
        Dim T As Double
        ' EntryOK and the controls are turned off before any test, so every early Exit Sub leaves
        ' EntryOK False and the settings and Calculate locked.
        EntryOK = False

        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

        ' Both index 0 and -1 (nothing selected) count as invalid.
        If ComboBoxPins.SelectedIndex < 1 Then
            ModuleMessages.Messages.MessageInvalidInput("Pins") : ComboBoxPins.Select()
            Exit Sub
        End If

        ' Each block below follows one pattern: txtMsg names the field for the message, and text
        ' such as "abc", "0" or "-2" is rejected. Only the first failing field is reported.
        txtMsg = "Pitch"
        If IsNumeric(TextBoxPitch.Text) = True Then
            If CType(TextBoxPitch.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxPitch.SelectAll() : TextBoxPitch.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxPitch.SelectAll() : TextBoxPitch.Select() : Exit Sub
        End If

        txtMsg = "Lmin"
        If IsNumeric(TextBoxLmin.Text) = True Then
            If CType(TextBoxLmin.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxLmin.SelectAll() : TextBoxLmin.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxLmin.SelectAll() : TextBoxLmin.Select() : Exit Sub
        End If

        txtMsg = "Lmax"
        If IsNumeric(TextBoxLmax.Text) = True Then
            If CType(TextBoxLmax.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxLmax.SelectAll() : TextBoxLmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxLmax.SelectAll() : TextBoxLmax.Select() : Exit Sub
        End If

        txtMsg = "Tmin"
        If IsNumeric(TextBoxTmin.Text) = True Then
            If CType(TextBoxTmin.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxTmin.SelectAll() : TextBoxTmin.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxTmin.SelectAll() : TextBoxTmin.Select() : Exit Sub
        End If

        txtMsg = "Tmax"
        If IsNumeric(TextBoxTmax.Text) = True Then
            If CType(TextBoxTmax.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxTmax.SelectAll() : TextBoxTmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxTmax.SelectAll() : TextBoxTmax.Select() : Exit Sub
        End If

        txtMsg = "Wmin"
        If IsNumeric(TextBoxWmin.Text) = True Then
            If CType(TextBoxWmin.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmin.SelectAll() : TextBoxWmin.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmin.SelectAll() : TextBoxWmin.Select() : Exit Sub
        End If

        txtMsg = "Wmax"
        If IsNumeric(TextBoxWmax.Text) = True Then
            If CType(TextBoxWmax.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmax.SelectAll() : TextBoxWmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmax.SelectAll() : TextBoxWmax.Select() : Exit Sub
        End If

        txtMsg = "Amax"
        If IsNumeric(TextBoxAmax.Text) = True Then
            If CType(TextBoxAmax.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxAmax.SelectAll() : TextBoxAmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxAmax.SelectAll() : TextBoxAmax.Select() : Exit Sub
        End If

        txtMsg = "Bmax"
        If IsNumeric(TextBoxBmax.Text) = True Then
            If CType(TextBoxBmax.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxBmax.SelectAll() : TextBoxBmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxBmax.SelectAll() : TextBoxBmax.Select() : Exit Sub
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) = True Then
            If CType(TextBoxHmax.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxHmax.SelectAll() : TextBoxHmax.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxHmax.SelectAll() : TextBoxHmax.Select() : Exit Sub
        End If


        ' Settings and environment unlock only when input did not come from search and calculator
        ' mode is on. Otherwise Calculate stays off, because it was disabled at the top.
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

        ' Every text here has already passed the IsNumeric test above, so these conversions
        ' succeed.
        Lmin = CType(TextBoxLmin.Text, Double)
        Lmax = CType(TextBoxLmax.Text, Double)
        Tmin = CType(TextBoxTmin.Text, Double)
        Tmax = CType(TextBoxTmax.Text, Double)
        Amax = CType(TextBoxAmax.Text, Double)

        T = (Tmax - Tmin)

        ' CalculateS works from the four values, and its result is read back through
        ' Utilities.Smin, so this call must come before the test below.
        ModuleUtility.Utilities.CalculateS(Lmin, Lmax, Tmin, Tmax)

        ' Standard gullwing (0) is chosen if Smin exceeds Amax or the T span is 0.5 or more. For
        ' example, Tmin 0.5 and Tmax 1.0 give T = 0.5, which is standard whatever Smin is. Tmin
        ' 0.4 and Tmax 0.6 give T ≈ 0.2, and with Smin 1.0 and Amax 1.4 that gives mini (1).
        If ModuleUtility.Utilities.Smin > Amax Or T >= 0.5 Then
            LeadStyle = 0
            LabelLeadStyle.Text = "Lead style: Standard Gullwing"
        Else
            LeadStyle = 1
            LabelLeadStyle.Text = "Lead style: Mini-Gullwing"
        End If
        PictureBoxleadStyle.Visible = True
        LabelLeadStyle.Visible = True
        ' EntryOK becomes True only here, after all twelve tests and the lead style choice.
        EntryOK = True   'Part input parameters look OK!!

    End Sub

    Sub CheckSettings()
        ' EntryOK is cleared first, so a failure at any field leaves it False, even if an earlier
        ' CheckInputs set it True.
        EntryOK = False
        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) = True Then
            If CType(TextBoxFabTol.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxFabTol.SelectAll() : TextBoxFabTol.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxFabTol.SelectAll() : TextBoxFabTol.Select() : Exit Sub
        End If

        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) = True Then
            If CType(TextBoxAsyTol.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxAsyTol.SelectAll() : TextBoxAsyTol.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxAsyTol.SelectAll() : TextBoxAsyTol.Select() : Exit Sub
        End If

        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) = True Then
            ' The round-off value must lie between 0.01 and 0.5 inclusive, unlike the other
            ' fields' test of greater than zero. For example, 0.05 passes, while 0.6 and 0.005
            ' fail. Failures use the round-off message rather than the general one.
            If CType(TextBoxZGRnd.Text, Double) > 0.5 Or CType(TextBoxZGRnd.Text, Double) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg) : TextBoxZGRnd.SelectAll() : TextBoxZGRnd.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg) : TextBoxZGRnd.SelectAll() : TextBoxZGRnd.Select() : Exit Sub
        End If

        txtMsg = "MinG"
        If IsNumeric(TextBoxMinG.Text) = True Then
            If CType(TextBoxMinG.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxMinG.SelectAll() : TextBoxMinG.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxMinG.SelectAll() : TextBoxMinG.Select() : Exit Sub
        End If

        txtMsg = "MinGX"
        If IsNumeric(TextBoxMinGx.Text) = True Then
            If CType(TextBoxMinGx.Text, Double) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxMinGx.SelectAll() : TextBoxMinGx.Select() : Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxMinGx.SelectAll() : TextBoxMinGx.Select() : Exit Sub
        End If

        ' Reached only when all five settings fields pass, in the order Fab Tol, Asy Tol, C/Y
        ' Round, MinG, MinGX.
        EntryOK = True   'Part settings input parameters look OK!!
    End Sub
End Class
