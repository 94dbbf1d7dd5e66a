' Validates the form's text entries in a fixed order and stops at the first bad one, showing a
' message for that field, moving focus to its text box and leaving EntryOK False. CheckInputs
' covers the pitch, pin counts, lead span and gullwing leg fields. It then decides whether the
' settings, environment and calculate controls become usable, and unless DrawPLC is set it
' classifies the lead style. CheckSettings separately checks the tolerance, round-off and MinG
' fields. Both methods share txtMsg, the field label passed to the message routines, and EntryOK,
' which becomes True only when a method runs to its end.
Imports System.Math
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleMessages.Messages

Partial Public Class QFP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds 0 for standard gullwing and 1 for mini-gullwing; only CheckInputs sets it, and only
    ''' when DrawPLC is False, so otherwise it keeps its last value.
    ''' </summary>
    Dim LeadStyle As Integer

#Region " Check Inputs and Settings "

    Public Sub CheckInputs()

        ' EntryOK is cleared and the dependent controls are disabled first, so every early Exit
        ' Sub below leaves the form in its not-ready state.
        EntryOK = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        ComboBoxEnvironment.Enabled = False


        ''''''''''''''''''''''''''' CHECK GENERAL ''''''''''''''''''''''''''''''''''
        txtMsg = "Pitch"
        ' IsNumeric runs before CDbl so text that is not a number is rejected rather than raising
        ' a conversion error. Non-numeric and non-positive values get the same message, and only
        ' the first failing field is reported.
        If IsNumeric(TextBoxPitch.Text) Then
            If CDbl(TextBoxPitch.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxPitch.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxPitch.Select() : Exit Sub
        End If

        txtMsg = "Pins A"
        If IsNumeric(TextBoxPinsA.Text) Then
            ' The range test short-circuits, so CInt runs only for values in 0 < x <=
            ' Integer.MaxValue and cannot overflow. CInt rounds to the nearest even whole number,
            ' so "0.4" and "0.5" both become 0 and are rejected, while "1.5" becomes 2 and passes.
            If Not (CDbl(TextBoxPinsA.Text) > 0 AndAlso CDbl(TextBoxPinsA.Text) <= Integer.MaxValue) OrElse CInt(TextBoxPinsA.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxPinsA.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxPinsA.Select() : Exit Sub
        End If

        txtMsg = "Pins B"
        If IsNumeric(TextBoxPinsB.Text) Then
            If Not (CDbl(TextBoxPinsB.Text) > 0 AndAlso CDbl(TextBoxPinsB.Text) <= Integer.MaxValue) OrElse CInt(TextBoxPinsB.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxPinsB.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxPinsB.Select() : Exit Sub
        End If

        If Not RadioButtonPin1Side.Checked And Not RadioButtonPin1Top.Checked Then
        End If
        ''''''''''''''''''''''''''''' END CHECK GENERAL ''''''''''''''''''''''''''''''

        ''''''''''''''''''''''''''' CHECK LEAD SPAN '''''''''''''''''''''''''''''''''
        txtMsg = "L1min"
        If IsNumeric(TextBoxL1min.Text) Then
            If CDbl(TextBoxL1min.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxL1min.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxL1min.Select() : Exit Sub
        End If

        txtMsg = "L1max"
        If IsNumeric(TextBoxL1max.Text) Then
            If CDbl(TextBoxL1max.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxL1max.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxL1max.Select() : Exit Sub
        End If

        txtMsg = "L2min"
        If IsNumeric(TextBoxL2min.Text) Then
            If CDbl(TextBoxL2min.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxL2min.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxL2min.Select() : Exit Sub
        End If

        txtMsg = "L2max"
        If IsNumeric(TextBoxL2max.Text) Then
            If CDbl(TextBoxL2max.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxL2max.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxL2max.Select() : Exit Sub
        End If

        txtMsg = "T1min"
        If IsNumeric(TextBoxT1min.Text) Then
            If CDbl(TextBoxT1min.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxT1min.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxT1min.Select() : Exit Sub
        End If

        txtMsg = "T1max"
        If IsNumeric(TextBoxT1max.Text) Then
            If CDbl(TextBoxT1max.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxT1max.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxT1max.Select() : Exit Sub
        End If

        txtMsg = "W1min"
        If IsNumeric(TextBoxW1min.Text) Then
            If CDbl(TextBoxW1min.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxW1min.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxW1min.Select() : Exit Sub
        End If

        txtMsg = "W1max"
        If IsNumeric(TextBoxW1max.Text) Then
            If CDbl(TextBoxW1max.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxW1max.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxW1max.Select() : Exit Sub
        End If

        ' T2 and W2 are checked only when CheckBoxTab is ticked. Otherwise their text is ignored,
        ' even if it is not numeric.
        If CheckBoxTab.Checked Then

            txtMsg = "T2min"
            If IsNumeric(TextBoxT2min.Text) Then
                If CDbl(TextBoxT2min.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxT2min.Select() : Exit Sub
            Else
                MessageInvalidInput(txtMsg) : TextBoxT2min.Select() : Exit Sub
            End If

            txtMsg = "T2max"
            If IsNumeric(TextBoxT2max.Text) Then
                If CDbl(TextBoxT2max.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxT2max.Select() : Exit Sub
            Else
                MessageInvalidInput(txtMsg) : TextBoxT2max.Select() : Exit Sub
            End If

            txtMsg = "W2min"
            If IsNumeric(TextBoxW2min.Text) Then
                If CDbl(TextBoxW2min.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxW2min.Select() : Exit Sub
            Else
                MessageInvalidInput(txtMsg) : TextBoxW2min.Select() : Exit Sub
            End If

            txtMsg = "W2max"
            If IsNumeric(TextBoxW2max.Text) Then
                If CDbl(TextBoxW2max.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxW2max.Select() : Exit Sub
            Else
                MessageInvalidInput(txtMsg) : TextBoxW2max.Select() : Exit Sub
            End If

        End If

        ''''''''''''''''''''''''' END CHECK LEAD SPAN ''''''''''''''''''''''''''''''''

        ''''''''''''''''''''''''' CHECK GULLWING LEGS '''''''''''''''''''''''''''''''
        txtMsg = "Amax"
        If IsNumeric(TextBoxAmax.Text) Then
            If CDbl(TextBoxAmax.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxAmax.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxAmax.Select() : Exit Sub
        End If

        txtMsg = "Bmax"
        If IsNumeric(TextBoxBmax.Text) Then
            If CDbl(TextBoxBmax.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxBmax.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxBmax.Select() : Exit Sub
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If CDbl(TextBoxHmax.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxHmax.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxHmax.Select() : Exit Sub
        End If
        ''''''''''''''''''''''''' END CHECK GULLWING LEGS ''''''''''''''''''''''''''

        LabelPinsTotal.Text = "*Total"

        ' The controls are enabled only when input did not come from search and either
        ' OptionCalculator is set or neither DrawCQFP nor DrawPLC is set. For example, with
        ' InputFromSearch False, OptionCalculator False and DrawCQFP True, they stay disabled.
        If Not (MainForm1.InputFromSearch) And (MainForm1.OptionCalculator Or (Not DrawCQFP And Not DrawPLC)) Then
            GroupBoxSettings.Enabled = True
            GroupBoxEnvironment.Enabled = True
            ComboBoxEnvironment.Enabled = True
            ButtonCalculate.Enabled = True
        Else
            ' ButtonCalculate is not listed here because the start of this method already disabled
            ' it.
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        End If

        If Not DrawPLC Then
            'determine lead style
            Dim L1min, L1max, T1min, T1max, A, NTo As Double

            ' These conversions cannot fail because L1, T1 and Amax were all validated above,
            ' whatever the state of CheckBoxTab.
            L1min = CDbl(TextBoxL1min.Text)
            L1max = CDbl(TextBoxL1max.Text)
            T1min = CDbl(TextBoxT1min.Text)
            T1max = CDbl(TextBoxT1max.Text)
            A = CDbl(TextBoxAmax.Text)
            ' NTo is the spread of the T1 range. If T1max is below T1min it is negative, which is
            ' below 0.5, so Smin against A alone decides the style.
            NTo = T1max - T1min

            ' CalculateS is called with the freshly validated L1 and T1 values before Smin is read
            ' on the next line, so this order must be kept.
            Call CalculateS(L1min, L1max, T1min, T1max)

            ' The lead is standard when Smin exceeds A or the T1 spread is at least 0.5. For
            ' example, T1 from 0.45 to 0.75 gives NTo 0.30, and with Smin 1.0 and A 1.2 neither
            ' test holds, so the result is Mini-Gullwing with LeadStyle 1.
            If Smin > A Or Not NTo < 0.5 Then
                LabelLeadStyle.Text = "Lead style: Standard Gullwing"
                LeadStyle = 0
            Else
                LabelLeadStyle.Text = "Lead style: Mini-Gullwing"
                LeadStyle = 1
            End If

            ' These controls are only made visible here; when DrawPLC is set this method leaves
            ' their visibility unchanged.
            PictureBoxleadStyle.Visible = True
            LabelLeadStyle.Visible = True
        End If

        ' This is reached only after every check above has passed.
        EntryOK = True
    End Sub

#End Region

    ''' <summary>
    ''' Unlike CheckInputs, this method does not enable or disable any controls; it only validates
    ''' the settings fields and sets EntryOK.
    ''' </summary>
    Public Sub CheckSettings()

        EntryOK = False

        ''''''''''''''''''''''''''' CHECK FABRICATION TOLERANCE ''''''''''''''''''''''''''''''''''
        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) Then
            If CDbl(TextBoxFabTol.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxFabTol.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxFabTol.Select() : Exit Sub
        End If

        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then
            If CDbl(TextBoxAsyTol.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxAsyTol.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxAsyTol.Select() : Exit Sub
        End If

        ''''''''''''''''''''''''''' CHECK ROUND OFF ''''''''''''''''''''''''''''''''''
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            ' The accepted round-off range is 0.01 to 0.5 inclusive, so 0.005 and 0.6 are rejected
            ' and 0.05 passes. The upper bound is compared after conversion to Single and the
            ' lower bound as Double.
            If CSng(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01 Then MessageInvalidRoundoff(txtMsg) : TextBoxZGRnd.Select() : Exit Sub
        Else
            ' Both non-numeric and out-of-range round-off values use the round-off message instead
            ' of the general invalid-input one.
            MessageInvalidRoundoff(txtMsg) : TextBoxZGRnd.Select() : Exit Sub
        End If

        ''''''''''''''''''''''''''' CHECK MIN G ''''''''''''''''''''''''''''''''''
        txtMsg = "MinG"
        ' Like T2 and W2, MinG is validated only when CheckBoxTab is ticked, whereas MinGX and
        ' MinGY below are always required.
        If CheckBoxTab.Checked Then
            If IsNumeric(TextBoxMinG.Text) Then
                If CDbl(TextBoxMinG.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxMinG.Select() : Exit Sub
            Else
                MessageInvalidInput(txtMsg) : TextBoxMinG.Select() : Exit Sub
            End If
        End If

        txtMsg = "MinGX"
        If IsNumeric(TextBoxMinGx.Text) Then
            If CDbl(TextBoxMinGx.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxMinGx.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxMinGx.Select() : Exit Sub
        End If

        txtMsg = "MinGY"
        If IsNumeric(TextBoxMinGy.Text) Then
            If CDbl(TextBoxMinGy.Text) <= 0 Then MessageInvalidInput(txtMsg) : TextBoxMinGy.Select() : Exit Sub
        Else
            MessageInvalidInput(txtMsg) : TextBoxMinGy.Select() : Exit Sub
        End If

        ' EntryOK turns True only after the tolerance, round-off and all applicable MinG fields
        ' pass.
        EntryOK = True
    End Sub


End Class
