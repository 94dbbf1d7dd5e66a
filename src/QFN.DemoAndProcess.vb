' Loads a QFN package into the form and takes it through validation, calculation and drawing. Demo
' uses the component passed from MainForm1 when there is one, and otherwise fills one of two
' sample packages chosen by the pullback check box; it then calls FirstDraw. FirstDraw runs
' CheckInputs, CheckSettings and CheckEnvironment in turn, stopping when any leaves EntryOK False,
' and then calculates, plots and draws. SetEnvironment and AssignProcess copy values into text
' boxes from the QFNProc table, whose row Process is 1 without pullback and 2 with it. The flags
' EntryOK, FatalError, PlotEnabled and CalculateEnabled carry state between these steps.
Partial Public Class QFN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When the search group is shown, the preview is reset and OldSearchStr is cleared; otherwise
    ''' SetUpForView runs. Either way the inputs are then cleared before any values are loaded.
    ''' </summary>
    Public Sub Demo()
        If GroupBoxSearch.Visible = True Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If

        ' Calculation stays off while the inputs are refilled and is turned back on near the end
        ' of Demo.
        CalculateEnabled = False

        ClearInputs()
        ' A non-empty component string on the main form takes priority over the sample values.
        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess

            ExtractZENVEREXPart()
            ' Clearing the main form's component after a failed extract makes the test after
            ' SkipPart fall through, so the sample values are loaded instead.
            If FatalError = True Then
                MainForm1.ZENVEREXComponent = ""
                GoTo SkipPart
            End If

            ExtractZENVEREXProcess()
            If FatalError = True Then
                MainForm1.ZENVEREXComponent = ""
                GoTo SkipPart
            End If
        End If

SkipPart:
        PlotEnabled = False
        PanelMsgbox.Visible = False
        ' After a successful extract the extracted values are kept and the sample block is
        ' skipped.
        If MainForm1.ZENVEREXComponent <> "" Then GoTo skip
        ' Without pullback the sample is pitch 0.8 with 6 and 4 pins and an A range of 5.85 to
        ' 6.15. With pullback it is pitch 0.5 with 5 and 7 pins, pullback 0.1 and an A range of
        ' 3.9 to 4.1. The S ranges are left blank in both samples.
        If CheckBoxPullback.Checked = False Then
            TextBoxPitch.Text = 0.8.ToString("0.00")
            TextBoxPinsA.Text = 6.ToString("0")
            TextBoxPinsB.Text = 4.ToString("0")
            TextBoxAmin.Text = 5.85.ToString("0.00")
            TextBoxAmax.Text = 6.15.ToString("0.00")
            TextBoxBmin.Text = 4.85.ToString("0.00")
            TextBoxBmax.Text = 5.15.ToString("0.00")
            txtS1min.Text = ""
            txtS1max.Text = ""
            txtS2min.Text = ""
            txtS2max.Text = ""
            TextBoxT1min.Text = 0.35.ToString("0.00")
            TextBoxT1max.Text = 0.75.ToString("0.00")
            TextBoxW1min.Text = 0.25.ToString("0.00")
            TextBoxW1max.Text = 0.35.ToString("0.00")
            CheckBoxTab.Checked = True
            TextBoxT2min.Text = 3.1.ToString("0.00")
            TextBoxT2max.Text = 3.3.ToString("0.00")
            TextBoxW2min.Text = 4.1.ToString("0.00")
            TextBoxW2max.Text = 4.3.ToString("0.00")

            TextBoxHmax.Text = 0.8.ToString("0.00")
        Else
            TextBoxPitch.Text = 0.5.ToString("0.00")
            TextBoxPinsA.Text = 5.ToString("0")
            TextBoxPinsB.Text = 7.ToString("0")
            TextBoxPullback.Text = 0.1.ToString("0.00")
            TextBoxAmin.Text = 3.9.ToString("0.00")
            TextBoxAmax.Text = 4.1.ToString("0.00")
            TextBoxBmin.Text = 4.9.ToString("0.00")
            TextBoxBmax.Text = 5.1.ToString("0.00")
            txtS1min.Text = ""
            txtS1max.Text = ""
            txtS2min.Text = ""
            txtS2max.Text = ""
            TextBoxT1min.Text = 0.3.ToString("0.00")
            TextBoxT1max.Text = 0.5.ToString("0.00")
            TextBoxW1min.Text = 0.15.ToString("0.00")
            TextBoxW1max.Text = 0.25.ToString("0.00")
            CheckBoxTab.Checked = True
            TextBoxT2min.Text = 3.3.ToString("0.00")
            TextBoxT2max.Text = 3.5.ToString("0.00")
            TextBoxW2min.Text = 2.3.ToString("0.00")
            TextBoxW2max.Text = 2.5.ToString("0.00")

            TextBoxHmax.Text = 0.8.ToString("0.00")
        End If
skip:
        ' FirstDraw can exit early on bad input, but the buttons and flags below are still set.
        FirstDraw()
        PlotEnabled = True
        ' Demo stays disabled until ResetLandPattern enables it again.
        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()
    End Sub

    Public Sub FirstDraw()
        CalculateEnabled = False
        ' Each check sets EntryOK, and FirstDraw stops at the first failure, before anything is
        ' calculated or drawn.
        Call CheckInputs()
        If EntryOK = False Then Exit Sub
        'see if input is from search menu
        If MainForm1.ZENVEREXComponent = "" And InputFromLocalSearch = False Then
            If CheckBoxPullback.Checked = True Then
                Process = 2
            Else : Process = 1
            End If
            ' Column 1 of the row acts as a flag. A value of 1 checks CheckBoxSettings, which
            ' makes AssignProcess read columns 8 to 14 instead of the QFNProcessStart block.
            If QFNProc(Process, 1) = 1 Then
                CheckBoxSettings.Checked = True
            Else : CheckBoxSettings.Checked = False
            End If
            ' AssignProcess has to run before SetEnvironment, because it sets the
            ' ComboBoxEnvironment index that SetEnvironment reads.
            AssignProcess()

            Call SetEnvironment()
        End If
        CheckSettings()
        If EntryOK = False Then Exit Sub
        ComboBoxEnvironment.Enabled = True
        CheckEnvironment()
        If EntryOK = False Then Exit Sub
        CalculateEnabled = True
        Call Calculate()
        ' Plotting is held off while the view controls are set, so that only the explicit Plot
        ' call below draws.
        PlotEnabled = False
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        PlotEnabled = True
        Call Plot()

        InitView()
        ResetOrigin()
        DrawObject()

        EnableFirstDraw = False
    End Sub

    ''' <summary>
    ''' The combo index picks a block of four values: index 0 starts at QFNProcessStart, index 1 at
    ''' +4 and index 2 at +8. For example, index 1 reads columns QFNProcessStart+4 to +7 into toe,
    ''' heel, side and courtyard.
    ''' </summary>
    Public Sub SetEnvironment()
        'update environment text boxes according to the document values "QFNProc()"
        If CheckBoxPullback.Checked = True Then
            Process = 2
        Else : Process = 1
        End If
        If ComboBoxEnvironment.SelectedIndex = 0 Then          'M = most dense
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = QFNProc(Process, QFNProcessStart).ToString("0.00")
            TextBoxHeelGoal.Text = QFNProc(Process, QFNProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = QFNProc(Process, QFNProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = QFNProc(Process, QFNProcessStart + 3).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then      'N = nominal
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = QFNProc(Process, QFNProcessStart + 4).ToString("0.00")
            TextBoxHeelGoal.Text = QFNProc(Process, QFNProcessStart + 5).ToString("0.00")
            TextBoxSideGoal.Text = QFNProc(Process, QFNProcessStart + 6).ToString("0.00")
            TextBoxCYExcess.Text = QFNProc(Process, QFNProcessStart + 7).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then      'L = least dense
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = QFNProc(Process, QFNProcessStart + 8).ToString("0.00")
            TextBoxHeelGoal.Text = QFNProc(Process, QFNProcessStart + 9).ToString("0.00")
            TextBoxSideGoal.Text = QFNProc(Process, QFNProcessStart + 10).ToString("0.00")
            TextBoxCYExcess.Text = QFNProc(Process, QFNProcessStart + 11).ToString("0.00")
        Else : PanelEnvironment.Enabled = True                'U = custom
            TextBoxToeGoal.Text = QFNProc(Process, 4).ToString("0.00")
            TextBoxHeelGoal.Text = QFNProc(Process, 5).ToString("0.00")
            TextBoxSideGoal.Text = QFNProc(Process, 6).ToString("0.00")
            TextBoxCYExcess.Text = QFNProc(Process, 7).ToString("0.00")
        End If
    End Sub

    ''' <summary>
    ''' Blanks the environment goals, the toe, heel and side min/max boxes and the courtyard excess.
    ''' </summary>
    Public Sub ResetEnvironment()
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

    ''' <summary>
    ''' EntryOK is set False first, so any early exit reports failure. The fields are tested in
    ''' order, and the first one that is not numeric gets a message and the focus. Only numeric form
    ''' is checked, not ranges.
    ''' </summary>
    Public Sub CheckEnvironment()
        EntryOK = False
        If IsNumeric(TextBoxCYExcess.Text) = False Then
            Call ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxToeGoal.Text) = False Then
            Call ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxHeelGoal.Text) = False Then
            Call ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxSideGoal.Text) = False Then
            Call ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If

        EntryOK = True
    End Sub

    Public Sub ParseProcess()
        Dim TempProc As String
        Dim SrcChars() As Char
        Dim i, j As Integer
        ' Copies the two rows of the main form's table, columns 1 to 33; column 0 is not touched.
        For j = 1 To 2
            For i = 1 To 33
                QFNProc(j, i) = MainForm1.refQFNProc(j, i)
            Next
        Next
        TempProc = MainForm1.usrNameSuffix

        ' The suffix is split on either ';' or '=' and the second piece is kept. For example,
        ' "a=b;c" splits into a, b and c, and the result is "b".
        Dim delim() As Char = {";"c, "="c}
        SrcChars = delim
        Dim tempStr() As String
        Try
            ' A suffix with no delimiter gives a single piece, so tempStr(1) throws, and a Nothing
            ' suffix throws on Split. Both cases land in the Catch, which sets FatalError, stores
            ' the text on the main form and raises QFNParseFail.
            tempStr = TempProc.Split(SrcChars)
            usrNameSuffix = tempStr(1)
            FatalError = False
        Catch ex As Exception
            FatalError = True
            MainForm1.strParseError = TempProc
            RaiseEvent QFNParseFail()
        End Try
    End Sub

    Public Sub AssignProcess()
        'update parameters according to the document values "QFNProc()"
        If CheckBoxPullback.Checked = True Then
            Process = 2
        Else : Process = 1
        End If

        ' The letters M, N, L and U map to combo indexes 0 to 3. Any other value uses column 2 of
        ' the row, converted with CInt.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else : ComboBoxEnvironment.SelectedIndex = CInt(QFNProc(Process, 2))
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment
        ' Unchecked settings lock the panel, fill from QFNProcessStart+12 to +18, and choose the
        ' rectangular shape with pullback and the oval shape without it.
        If CheckBoxSettings.Checked = False Then
            PanelSettings.Enabled = False
            TextBoxFabTol.Text = QFNProc(Process, QFNProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Text = QFNProc(Process, QFNProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Text = QFNProc(Process, QFNProcessStart + 14).ToString("0.00")
            TextBoxZGRnd.Text = QFNProc(Process, QFNProcessStart + 15).ToString("0.00")
            TextBoxMinG.Text = QFNProc(Process, QFNProcessStart + 16).ToString("0.00")
            TextBoxMinGx.Text = QFNProc(Process, QFNProcessStart + 17).ToString("0.00")
            TextBoxMinGy.Text = QFNProc(Process, QFNProcessStart + 18).ToString("0.00")
            If CheckBoxPullback.Checked = True Then
                RadioButtonRect.Checked = True
            Else : RadioButtonOval.Checked = True
            End If
        Else : PanelSettings.Enabled = True
            TextBoxFabTol.Text = QFNProc(Process, 8).ToString("0.00")
            TextBoxAsyTol.Text = QFNProc(Process, 9).ToString("0.00")
            TextBoxXRnd.Text = QFNProc(Process, 10).ToString("0.00")
            TextBoxZGRnd.Text = QFNProc(Process, 11).ToString("0.00")
            TextBoxMinG.Text = QFNProc(Process, 12).ToString("0.00")
            TextBoxMinGx.Text = QFNProc(Process, 13).ToString("0.00")
            TextBoxMinGy.Text = QFNProc(Process, 14).ToString("0.00")
            ' A non-zero column 3 forces the rectangular shape; zero falls back to the pullback
            ' rule.
            If QFNProc(Process, 3) = 0 Then
                If CheckBoxPullback.Checked = True Then
                    RadioButtonRect.Checked = True
                Else : RadioButtonOval.Checked = True
                End If
            Else : RadioButtonRect.Checked = True
            End If
        End If
        ' Only the exact letter "T" checks CheckBoxHinName.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else : CheckBoxHinName.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Blanks only the seven settings boxes; the radio buttons and the panel state are left
    ''' unchanged.
    ''' </summary>
    Public Sub ResetProcess()
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinGy.Text = ""
        TextBoxMinGx.Text = ""
        TextBoxMinG.Text = ""
    End Sub

    ''' <summary>
    ''' Clears every result box and the land name, then re-enables Demo and Reset. Print, Wizard and
    ''' Calculate are disabled until a new calculation.
    ''' </summary>
    Public Sub ResetLandPattern()

        txtToeGoal.Text = ""
        txtToeMin.Text = ""
        txtToeMax.Text = ""
        txtHeelGoal.Text = ""
        txtHeelMin.Text = ""
        txtHeelMax.Text = ""
        txtSideGoal.Text = ""
        txtSideMin.Text = ""
        txtSideMax.Text = ""
        txtGmin.Text = ""
        txtG1min.Text = ""
        txtG2min.Text = ""
        txtZ1max.Text = ""
        txtZ2max.Text = ""
        txtGXmin.Text = ""
        txtGYmin.Text = ""
        txtX1.Text = ""
        txtX2.Text = ""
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

        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False

        ButtonCalculate.Enabled = False

    End Sub

    Public Sub ClearInputs()
        TextBoxPitch.Text = ""
        TextBoxPinsA.Text = ""
        TextBoxPinsB.Text = ""
        TextBoxPinsTotal.Text = ""
        ' The pin-total display is reset to the search state: the editable TextBoxPinsTotal is
        ' shown and txtPinsTotal is hidden.
        LabelPinsTotal.Text = "Search Total"
        txtPinsTotal.Text = ""
        TextBoxPinsTotal.Visible = True
        txtPinsTotal.Visible = False

        TextBoxPullback.Text = ""
        TextBoxAmin.Text = ""
        TextBoxAmax.Text = ""
        TextBoxBmin.Text = ""
        TextBoxBmax.Text = ""

        txtS1min.Text = ""
        txtS1max.Text = ""
        txtS2min.Text = ""
        txtS2max.Text = ""

        ' PlotEnabled is set True afterwards whatever its value was before this call.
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
        TextBoxHmax.Text = ""

    End Sub

End Class
