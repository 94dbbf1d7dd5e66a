' Handles the process settings and input checks for a form that works out a land pattern from
' package dimensions. AssignProcess fills the environment choice, tolerance boxes and pad shape
' from the SOTProc table, using the row picked by GetProcess. The reset and clear methods empty
' the inputs and results and set the buttons back to their start state. CheckInputs and
' CheckSettings validate the text boxes in a fixed order and stop at the first bad field. They set
' the shared EntryOK flag, and CheckInputs also picks the lead style.
Partial Public Class SOT223
    Inherits System.Windows.Forms.Form

    Public Sub AssignProcess()
        ' GetProcess runs before any SOTProc lookup, so every read below uses the Process row
        ' value it leaves behind.
        GetProcess()

        ' The letters M, N, L and U in GenVar(2) force environment indices 0 to 3. Any other value
        ' takes the index from column 2 of the process row; CInt rounds a stored 1.0 to 1.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ComboBoxEnvironment.SelectedIndex = CInt(SOTProc(Process, 2))
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment

        ' With the checkbox cleared, the settings panels are locked and the values come from the
        ' block at SOTProcessStart+15 to +19. With it checked, they come from columns 9 to 13 and
        ' can be edited. Each value is shown with two decimals, so 0.2 becomes "0.20".
        If CheckBoxSettings.Checked = False Then
            PanelSettings1.Enabled = False
            PanelSettings2.Enabled = False

            TextBoxFabTol.Text = SOTProc(Process, SOTProcessStart + 15).ToString("0.00")
            TextBoxAsyTol.Text = SOTProc(Process, SOTProcessStart + 16).ToString("0.00")
            TextBoxZGRnd.Text = SOTProc(Process, SOTProcessStart + 17).ToString("0.00")
            TextBoxMinG.Text = SOTProc(Process, SOTProcessStart + 18).ToString("0.00")
            TextBoxMinGx.Text = SOTProc(Process, SOTProcessStart + 19).ToString("0.00")

            ' The locked branch always chooses the rectangular pad, whatever column 3 holds.
            RadioButtonRect.Checked = True

        Else
            PanelSettings1.Enabled = True
            PanelSettings2.Enabled = True
            TextBoxFabTol.Text = SOTProc(Process, 9).ToString("0.00")
            TextBoxAsyTol.Text = SOTProc(Process, 10).ToString("0.00")
            TextBoxZGRnd.Text = SOTProc(Process, 11).ToString("0.00")
            TextBoxMinG.Text = SOTProc(Process, 12).ToString("0.00")
            TextBoxMinGx.Text = SOTProc(Process, 13).ToString("0.00")

            ' Column 3 picks the pad shape: 0 gives oval, and any other value, including 1 or 2,
            ' gives rectangular.
            If SOTProc(Process, 3) = 0 Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        End If

        ' Only an exact "T" in GenVar(1) checks the name option; any other value clears it.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If


    End Sub


    ''' <summary>
    ''' Empties the tolerance and roundoff boxes and hides the lead-style picture and label.
    ''' CheckInputs shows them again only after every field passes.
    ''' </summary>
    Public Sub ResetProcess()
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
    ''' Clears every computed land-pattern field and the land name. Demo and Reset stay available,
    ''' while Print, Wizard and Calculate stay off until a new result is produced.
    ''' </summary>
    Public Sub ResetLandPattern()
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
        txtX2.Text = ""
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
    ''' Empties the package dimension boxes. A later CheckInputs then fails at once on Pins, because
    ''' an empty string is not numeric.
    ''' </summary>
    Public Sub ClearInputs()
        TextBoxPins.Text = ""
        TextBoxPitch.Text = ""
        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        txtSmin.Text = ""
        txtSmax.Text = ""
        TextBoxTmin.Text = ""
        TextBoxTmax.Text = ""
        TextBoxW1min.Text = ""
        TextBoxW1max.Text = ""
        TextBoxW2min.Text = ""
        TextBoxW2max.Text = ""
        TextBoxAmax.Text = ""
        TextBoxBmax.Text = ""
        TextBoxHmax.Text = ""

    End Sub

    Public Sub CheckInputs()

        ' EntryOK and the setting controls are switched off first. Any Exit Sub below therefore
        ' leaves EntryOK False and Calculate disabled.
        EntryOK = False

        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

        ' txtMsg names the field passed to the message routine, so it must be set before each
        ' check. Fields are checked in screen order, and only the first failure is reported and
        ' focused.
        txtMsg = "Pins"
        If IsNumeric(TextBoxPins.Text) Then
            ' CInt rounds before the test, so "0.4" becomes 0 and is rejected. "2.5" rounds to 2
            ' by banker's rounding and is accepted.
            If CInt(TextBoxPins.Text) <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                ' SelectAll followed by Select highlights the bad entry and puts focus on it, so
                ' the user can type over it.
                TextBoxPins.SelectAll()
                TextBoxPins.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPins.SelectAll()
            TextBoxPins.Select()
            Exit Sub
        End If

        txtMsg = "Pitch"
        If IsNumeric(TextBoxPitch.Text) Then
            ' The text is compared to 0 through implicit numeric conversion. It has already passed
            ' IsNumeric here, so "0" or "-1" reaches the invalid-input message, and "0.01" passes.
            If TextBoxPitch.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxPitch.SelectAll()
                TextBoxPitch.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxPitch.SelectAll()
            TextBoxPitch.Select()
            Exit Sub
        End If

        txtMsg = "Lmin"
        If IsNumeric(TextBoxLmin.Text) Then
            If TextBoxLmin.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxLmin.SelectAll()
                TextBoxLmin.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxLmin.SelectAll()
            TextBoxLmin.Select()
            Exit Sub
        End If

        txtMsg = "Lmax"
        If IsNumeric(TextBoxLmax.Text) Then
            If TextBoxLmax.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxLmax.SelectAll()
                TextBoxLmax.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxLmax.SelectAll()
            TextBoxLmax.Select()
            Exit Sub
        End If

        txtMsg = "Tmin"
        If IsNumeric(TextBoxTmin.Text) Then
            If TextBoxTmin.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxTmin.SelectAll()
                TextBoxTmin.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxTmin.SelectAll()
            TextBoxTmin.Select()
            Exit Sub
        End If

        txtMsg = "Tmax"
        If IsNumeric(TextBoxTmax.Text) Then
            If TextBoxTmax.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxTmax.SelectAll()
                TextBoxTmax.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxTmax.SelectAll()
            TextBoxTmax.Select()
            Exit Sub
        End If

        txtMsg = "W1min"
        If IsNumeric(TextBoxW1min.Text) Then
            If TextBoxW1min.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1min.SelectAll()
                TextBoxW1min.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1min.SelectAll()
            TextBoxW1min.Select()
            Exit Sub
        End If

        txtMsg = "W1max"
        If IsNumeric(TextBoxW1max.Text) Then
            If TextBoxW1max.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW1max.SelectAll()
                TextBoxW1max.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW1max.SelectAll()
            TextBoxW1max.Select()
            Exit Sub
        End If

        txtMsg = "W2min"
        If IsNumeric(TextBoxW2min.Text) Then
            If TextBoxW2min.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2min.SelectAll()
                TextBoxW2min.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW2min.SelectAll()
            TextBoxW2min.Select()
            Exit Sub
        End If

        txtMsg = "W2max"
        If IsNumeric(TextBoxW2max.Text) Then
            If TextBoxW2max.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxW2max.SelectAll()
                TextBoxW2max.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxW2max.SelectAll()
            TextBoxW2max.Select()
            Exit Sub
        End If

        txtMsg = "Amax"
        If IsNumeric(TextBoxAmax.Text) Then
            If TextBoxAmax.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAmax.SelectAll()
                TextBoxAmax.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAmax.SelectAll()
            TextBoxAmax.Select()
            Exit Sub
        End If

        txtMsg = "Bmax"
        If IsNumeric(TextBoxBmax.Text) Then
            If TextBoxBmax.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBmax.SelectAll()
                TextBoxBmax.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxBmax.SelectAll()
            TextBoxBmax.Select()
            Exit Sub
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) = True Then
            If TextBoxHmax.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select()
            Exit Sub
        End If


        ' The settings and Calculate controls are re-enabled only for manual calculator input.
        ' Input from a search leaves them disabled, including Calculate, which was turned off at
        ' the top.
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


        ' These assignments convert the text to Double. They run only after the IsNumeric checks
        ' above, so each value is a positive number.
        Dim Lmin As Double = TextBoxLmin.Text
        Dim Lmax As Double = TextBoxLmax.Text
        Dim Tmin As Double = TextBoxTmin.Text
        Dim Tmax As Double = TextBoxTmax.Text
        Dim Amax As Double = TextBoxAmax.Text

        ' LeadLength is the spread between Tmax and Tmin. With Tmin 0.5 and Tmax 1.0 it equals
        ' 0.5, which alone selects the standard style in the test below.
        Dim LeadLength As Double = Tmax - Tmin

        ' CalculateS works out the S limits from the L and T ranges. Its Smin result is read back
        ' through ModuleUtility.Utilities for the lead-style test.
        Call ModuleUtility.Utilities.CalculateS(Lmin, Lmax, Tmin, Tmax)

        ' The standard style is chosen when Smin exceeds Amax or LeadLength is at least 0.5.
        ' Otherwise the mini style is chosen: for example, LeadLength 0.2 with Smin not above Amax
        ' gives LeadStyle 1.
        If ModuleUtility.Utilities.Smin > Amax Or LeadLength >= 0.5 Then
            LeadStyle = 0
            LabelLeadStyle.Text = "Lead style: Standard Gullwing"
        Else
            LeadStyle = 1
            LabelLeadStyle.Text = "Lead style: Mini-Gullwing"
        End If

        PictureBoxleadStyle.Visible = True
        LabelLeadStyle.Visible = True

        ' EntryOK becomes True only after every field above has passed.
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Validates the editable settings with the same pattern as CheckInputs. It clears EntryOK
    ''' first, reports and focuses the first bad field, and sets EntryOK True only at the end.
    ''' Unlike CheckInputs, it does not change which controls are enabled, and it does not select
    ''' the text.
    ''' </summary>
    Public Sub CheckSettings()

        EntryOK = False

        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) Then
            If TextBoxFabTol.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxFabTol.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxFabTol.Select()
            Exit Sub
        End If

        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then
            If TextBoxAsyTol.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAsyTol.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAsyTol.Select()
            Exit Sub
        End If

        ' The roundoff value must lie between 0.01 and 0.5 inclusive, and failures use the
        ' roundoff message instead of the general one. For example, 0.05 passes, while 0.6 and
        ' 0.005 are rejected.
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            If TextBoxZGRnd.Text > 0.5 Or _
               TextBoxZGRnd.Text < 0.01 Then
                Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "MinG"
        If IsNumeric(TextBoxMinG.Text) Then
            If TextBoxMinG.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinG.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinG.Select()
            Exit Sub
        End If

        txtMsg = "MinGX"
        If IsNumeric(TextBoxMinGx.Text) Then
            If TextBoxMinGx.Text <= 0 Then
                Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinGx.Select()
                Exit Sub
            End If
        Else
            Call ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinGx.Select()
            Exit Sub
        End If

        EntryOK = True

    End Sub

End Class
