' Resets the SO form and draws a first example, then turns the entered dimensions into process,
' environment and settings values ready for calculation and plotting. Demo either uses a component
' and process handed over through MainForm1 or fills the dimension boxes with sample values for
' the current package style, and then calls FirstDraw. FirstDraw validates the inputs, picks a row
' of the SOProc table with GetProcess, and fills the boxes through AssignProcess and
' SetEnvironment before it calculates and draws. ParseProcess must fill SOProc rows 1 to 5 from
' MainForm1 before any row can be read. The shared Process, EntryOK and FatalError fields carry
' results between these steps, and the reset and clear methods empty matching groups of boxes.
Partial Public Class SO

    Inherits System.Windows.Forms.Form

#Region " Implementation Area "

    Dim txtMsg As String
    Dim txtPreview As String
    ''' <summary>
    ''' Environment code from the last SetEnvironment call: M, N or L for the three preset combo
    ''' entries, otherwise the suffix parsed by ParseProcess.
    ''' </summary>
    Dim UseEnviron As String
    ''' <summary>
    ''' Second piece of MainForm1.usrNameSuffix after splitting on ';' or '=', set by ParseProcess.
    ''' </summary>
    Dim usrNameSuffix As String
    ''' <summary>
    ''' Row index into SOProc chosen by GetProcess; ParseProcess fills rows 1 to 5.
    ''' </summary>
    Dim Process As Integer
    ''' <summary>
    ''' Tested by FirstDraw after each check; False there stops the draw.
    ''' </summary>
    Dim EntryOK As Boolean

    ''' <summary>
    ''' Set in Demo from MainForm1 just before ExtractZENVEREXPart and ExtractZENVEREXProcess run.
    ''' </summary>
    Dim ZENVEREXComponent As String
    Dim ZENVEREXProcess As String

    ''' <summary>
    ''' Set by ParseProcess and tested in Demo after each extraction step; True there drops the
    ''' handed-over component.
    ''' </summary>
    Dim FatalError As Boolean
    Dim TitleType As String
    Dim EnablePreview As Boolean
    Dim txtWarning As String
    Dim LandName As String
    Dim TrimInside, TrimSide As Boolean

    ''' <summary>
    ''' When MainForm1 holds a component, its dimensions come from extraction and the sample values
    ''' below are skipped. If either extraction step sets FatalError, the component is cleared and
    ''' the sample values are used instead.
    ''' </summary>
    Public Sub Demo()
        ' With the search box showing, only the preview is reset; otherwise the viewer is set up.
        If Me.GroupBoxSearch.Visible = True Then 'Search is active
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            SetUpForView()
        End If

        ' Calculation stays off while boxes are emptied and refilled, and is turned back on only
        ' after FirstDraw.
        CalculateEnabled = False

        Me.ClearInputs()



        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess

            ExtractZENVEREXPart()
            ' A failed part extraction skips the process extraction; clearing the shared component
            ' makes the test below fall through to the sample values.
            If FatalError = True Then 'bad part
                MainForm1.ZENVEREXComponent = ""
            Else
                ExtractZENVEREXProcess()
                If FatalError = True Then
                    MainForm1.ZENVEREXComponent = ""
                End If
            End If
        End If

        PanelMsgbox.Visible = False
        PlotEnabled = False

        ' Still non-empty only when both extractions succeeded, so the box values come from those
        ' steps.
        If MainForm1.ZENVEREXComponent <> "" Then 'for ZENVEREX plot from database
        Else
            ' Sample dimensions per package style. The SOD set leaves the pitch box empty after
            ' ClearInputs, so GetProcess later uses a pitch of 0. Only the last style keeps the
            ' tab check box enabled.
            If DrawSOD Then
                Me.TextBoxPins.Text = (2).ToString("0")
                Me.TextBoxLmin.Text = (3.55).ToString("0.00")
                Me.TextBoxLmax.Text = (3.85).ToString("0.00")
                txtSmin.Text = ""
                txtSmax.Text = ""
                Me.TextBoxT1min.Text = (0.25).ToString("0.00")
                Me.TextBoxT1max.Text = (0.6).ToString("0.00")
                Me.TextBoxW1min.Text = (0.45).ToString("0.00")
                Me.TextBoxW1max.Text = (0.65).ToString("0.00")
                Me.CheckBoxTab.Checked = False
                Me.CheckBoxTab.Enabled = False
                Me.TextBoxAmax.Text = (2.85).ToString("0.00")
                Me.TextBoxBmax.Text = (1.7).ToString("0.00")
                Me.TextBoxHmax.Text = (1.35).ToString("0.00")
            ElseIf DrawSOJ Then
                Me.TextBoxPitch.Text = (1.27).ToString("0.00")
                Me.TextBoxPins.Text = (20).ToString("0")
                Me.TextBoxLmin.Text = (8.51).ToString("0.00")
                Me.TextBoxLmax.Text = (8.81).ToString("0.00")
                txtSmin.Text = ""
                txtSmax.Text = ""
                Me.TextBoxT1min.Text = (1.52).ToString("0.00")
                Me.TextBoxT1max.Text = (2.04).ToString("0.00")
                Me.TextBoxW1min.Text = (0.36).ToString("0.00")
                Me.TextBoxW1max.Text = (0.51).ToString("0.00")
                Me.CheckBoxTab.Checked = False
                Me.CheckBoxTab.Enabled = False
                Me.TextBoxT2min.Text = ""
                Me.TextBoxT2max.Text = ""
                Me.TextBoxW2min.Text = ""
                Me.TextBoxW2max.Text = ""
                Me.TextBoxAmax.Text = (7.62).ToString("0.00")
                Me.TextBoxBmax.Text = (13.0).ToString("0.00")
                Me.TextBoxHmax.Text = (3.56).ToString("0.00")
            ElseIf DrawCFP Then
                Me.TextBoxPitch.Text = (1.27).ToString("0.00")
                Me.TextBoxPins.Text = (20).ToString("0")
                Me.TextBoxLmin.Text = (15).ToString("0.00")
                Me.TextBoxLmax.Text = (15.6).ToString("0.00")
                txtSmin.Text = ""
                txtSmax.Text = ""
                Me.TextBoxT1min.Text = (0.9).ToString("0.00")
                Me.TextBoxT1max.Text = (1.27).ToString("0.00")
                Me.TextBoxW1min.Text = (0.25).ToString("0.00")
                Me.TextBoxW1max.Text = (0.35).ToString("0.00")
                Me.CheckBoxTab.Checked = False
                Me.CheckBoxTab.Enabled = False
                Me.TextBoxAmax.Text = (10.16).ToString("0.00")
                Me.TextBoxBmax.Text = (13.71).ToString("0.00")
                Me.TextBoxHmax.Text = (2.5).ToString("0.00")
            Else
                Me.TextBoxPitch.Text = (0.65).ToString("0.00")
                Me.TextBoxPins.Text = (20).ToString("0")
                Me.TextBoxLmin.Text = (6.2).ToString("0.00")
                Me.TextBoxLmax.Text = (6.6).ToString("0.00")
                txtSmin.Text = ""
                txtSmax.Text = ""
                Me.TextBoxT1min.Text = (0.45).ToString("0.00")
                Me.TextBoxT1max.Text = (0.75).ToString("0.00")
                Me.TextBoxW1min.Text = (0.19).ToString("0.00")
                Me.TextBoxW1max.Text = (0.3).ToString("0.00")
                Me.CheckBoxTab.Checked = False
                Me.CheckBoxTab.Enabled = True
                Me.TextBoxW2min.Text = ""
                Me.TextBoxW2max.Text = ""
                Me.TextBoxT2min.Text = ""
                Me.TextBoxT2max.Text = ""
                Me.TextBoxAmax.Text = (4.5).ToString("0.00")
                Me.TextBoxBmax.Text = (6.6).ToString("0.00")
                Me.TextBoxHmax.Text = (1.2).ToString("0.00")
            End If
        End If

        ' FirstDraw may stop early on invalid input; the button and flag settings below are
        ' applied either way.
        FirstDraw()

        PlotEnabled = True
        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        Me.PictureBoxViewer.Select()

    End Sub

    ''' <summary>
    ''' Each check leaves EntryOK False on failure, and the method then returns with
    ''' CalculateEnabled still False and nothing drawn. Process values are loaded here only when
    ''' they came neither from the database component nor from a local search.
    ''' </summary>
    Public Sub FirstDraw()
        CalculateEnabled = False
        CheckInputs()
        If EntryOK = False Then Exit Sub

        If MainForm1.ZENVEREXComponent = "" And InputFromLocalSearch = False Then
            GetProcess()

            ' Column 1 of the process row decides whether user settings apply. It must be set
            ' before AssignProcess, which reads the check box to pick its columns.
            If SOProc(Process, 1) = 1.0# Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If

            ' AssignProcess sets the environment combo index that SetEnvironment then reads, so
            ' this order matters.
            AssignProcess()
            SetEnvironment()
        End If

        CheckSettings()
        If EntryOK = False Then
            Exit Sub
        End If

        ComboBoxEnvironment.Enabled = True

        CheckEnvironment()
        If EntryOK = False Then
            Exit Sub
        End If

        CalculateEnabled = True
        Calculate()
        ' PlotEnabled is held False while the view side and dimension check box are set, and
        ' restored before the single explicit Plot call.
        PlotEnabled = False
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        PlotEnabled = True

        Plot()
        InitView()
        ResetOrigin()
        DrawObject()

        EnableFirstDraw = False
    End Sub


    ''' <summary>
    ''' Combo indexes 0, 1 and 2 read fixed five-column blocks at SOProcessStart, +5 and +10 and
    ''' lock the panel; for example, index 1 reads columns SOProcessStart+5 to +9 and records N. Any
    ''' other index, including 3 or no selection, unlocks the panel, reads columns 4 to 8 and
    ''' records the parsed suffix.
    ''' </summary>
    Public Sub SetEnvironment()
        ' Process is recomputed from the current dimension boxes, so the row matches any edits.
        GetProcess()
        If Me.ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            Me.TextBoxOutsideGoal.Text = (SOProc(Process, SOProcessStart)).ToString("0.00")
            Me.TextBoxInsideGoal.Text = (SOProc(Process, SOProcessStart + 1)).ToString("0.00")
            Me.TextBoxSideGoal.Text = (SOProc(Process, SOProcessStart + 2)).ToString("0.00")
            Me.TextBoxCYExcess.Text = (SOProc(Process, SOProcessStart + 3)).ToString("0.00")
            Me.TextBoxXRnd.Text = (SOProc(Process, SOProcessStart + 4)).ToString("0.00")
            UseEnviron = "M"
        ElseIf Me.ComboBoxEnvironment.SelectedIndex = 1 Then
            PanelEnvironment.Enabled = False
            Me.TextBoxOutsideGoal.Text = (SOProc(Process, SOProcessStart + 5)).ToString("0.00")
            Me.TextBoxInsideGoal.Text = (SOProc(Process, SOProcessStart + 6)).ToString("0.00")
            Me.TextBoxSideGoal.Text = (SOProc(Process, SOProcessStart + 7)).ToString("0.00")
            Me.TextBoxCYExcess.Text = (SOProc(Process, SOProcessStart + 8)).ToString("0.00")
            Me.TextBoxXRnd.Text = (SOProc(Process, SOProcessStart + 9)).ToString("0.00")
            UseEnviron = "N"
        ElseIf Me.ComboBoxEnvironment.SelectedIndex = 2 Then
            PanelEnvironment.Enabled = False
            Me.TextBoxOutsideGoal.Text = (SOProc(Process, SOProcessStart + 10)).ToString("0.00")
            Me.TextBoxInsideGoal.Text = (SOProc(Process, SOProcessStart + 11)).ToString("0.00")
            Me.TextBoxSideGoal.Text = (SOProc(Process, SOProcessStart + 12)).ToString("0.00")
            Me.TextBoxCYExcess.Text = (SOProc(Process, SOProcessStart + 13)).ToString("0.00")
            Me.TextBoxXRnd.Text = (SOProc(Process, SOProcessStart + 14)).ToString("0.00")
            UseEnviron = "L"
        Else
            PanelEnvironment.Enabled = True
            Me.TextBoxOutsideGoal.Text = (SOProc(Process, 4)).ToString("0.00")
            Me.TextBoxInsideGoal.Text = (SOProc(Process, 5)).ToString("0.00")
            Me.TextBoxSideGoal.Text = (SOProc(Process, 6)).ToString("0.00")
            Me.TextBoxCYExcess.Text = (SOProc(Process, 7)).ToString("0.00")
            Me.TextBoxXRnd.Text = (SOProc(Process, 8)).ToString("0.00")
            UseEnviron = usrNameSuffix
        End If
    End Sub

    ''' <summary>
    ''' Empties the goal, min and max boxes and the courtyard excess; X round is left alone and is
    ''' cleared by ResetProcess.
    ''' </summary>
    Public Sub ResetEnvironment()
        TextBoxOutsideGoal.Text = ""
        TextBoxInsideGoal.Text = ""
        TextBoxSideGoal.Text = ""
        txtOutsideMin.Text = ""
        txtInsideMin.Text = ""
        txtSideMin.Text = ""
        txtOutsideMax.Text = ""
        txtInsideMax.Text = ""
        txtSideMax.Text = ""
        TextBoxCYExcess.Text = ""
    End Sub

    ''' <summary>
    ''' Checks the environment boxes in a fixed order and stops at the first bad one, showing a
    ''' message and selecting that box's text. EntryOK is cleared first so that any early exit
    ''' reports failure.
    ''' </summary>
    Public Sub CheckEnvironment()
        EntryOK = False

        If IsNumeric(TextBoxCYExcess.Text) = False Then
            ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If

        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then
            ' The text is converted to a number for the comparison, and the accepted range is 0.01
            ' to 0.5 inclusive: 0.5 passes, while 0.005 and 0.6 fail.
            If TextBoxXRnd.Text > 0.5 Or TextBoxXRnd.Text < 0.01 Then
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

        If IsNumeric(TextBoxInsideGoal.Text) = False Then
            ModuleMessages.Messages.MessageInvalidInput("Inside Goal")
            TextBoxInsideGoal.SelectAll()
            TextBoxInsideGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxOutsideGoal.Text) = False Then
            ModuleMessages.Messages.MessageInvalidInput("Outside Goal")
            TextBoxOutsideGoal.SelectAll()
            TextBoxOutsideGoal.Select()
            Exit Sub
        End If
        If IsNumeric(TextBoxSideGoal.Text) = False Then
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If


        EntryOK = True
    End Sub

    ''' <summary>
    ''' Copies columns 1 to 33 of the reference tables into SOProc, rows 1 to 4 from refSOProc and
    ''' row 5 from refSOJProc, then extracts the suffix.
    ''' </summary>
    Public Sub ParseProcess()
        Dim i As Integer
        Dim j As Integer

        For i = 1 To 4
            For j = 1 To 33
                SOProc(i, j) = MainForm1.refSOProc(i, j)
            Next
        Next

        For j = 1 To 33
            SOProc(5, j) = MainForm1.refSOJProc(j)
        Next

        Dim suffix As String
        Dim splitted() As String
        Dim splitter(1) As Char
        splitter(0) = ";"c
        splitter(1) = "="c

        suffix = MainForm1.usrNameSuffix

        Try
            ' Splitting on either separator and taking the second piece turns "a=b;c" into "b".
            ' Text with no separator gives one piece, so index 1 throws and the catch reports the
            ' failure; a Nothing suffix throws in Split and lands there too.
            splitted = suffix.Split(splitter)
            usrNameSuffix = splitted(1)
            FatalError = False
        Catch ex As Exception
            FatalError = True
            MainForm1.strParseError = suffix
            ' The unparsed text is left in MainForm1.strParseError for the SOParseFail handler.
            RaiseEvent SOParseFail()
        End Try

    End Sub

    ''' <summary>
    ''' A non-numeric pitch becomes 0. The other five boxes are converted directly, so they must
    ''' hold numbers or CType throws.
    ''' </summary>
    Public Sub GetProcess()
        Dim Pitch As Double

        If IsNumeric(TextBoxPitch.Text) Then
            Pitch = CType(TextBoxPitch.Text, Double)
        Else
            Pitch = 0.0#
        End If

        Process = ModuleDualCalc.DualCalc.GetProcess(Pitch, CType(TextBoxLmin.Text, Double), CType(TextBoxLmax.Text, Double), CType(TextBoxT1min.Text, Double), CType(TextBoxT1max.Text, Double), CType(TextBoxAmax.Text, Double))
    End Sub


    ''' <summary>
    ''' Takes the environment from MainForm1.GenVar(2), falling back to column 2 of the process row.
    ''' With the settings box unchecked, values come from columns SOProcessStart+15 to +19 with the
    ''' panels locked and the pad shape fixed by package style. Checked, they come from columns 9 to
    ''' 13, and column 3 picks the shape, with 0 meaning oval.
    ''' </summary>
    Public Sub AssignProcess()
        GetProcess()

        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ' Column 2 holds the default combo index as a Double, converted here to an integer.
            ComboBoxEnvironment.SelectedIndex = CType(SOProc(Process, 2), Int32)
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment


        If CheckBoxSettings.Checked = False Then
            PanelSettings1.Enabled = False
            PanelSettings2.Enabled = False

            TextBoxFabTol.Text = (SOProc(Process, SOProcessStart + 15)).ToString("0.00")
            TextBoxAsyTol.Text = (SOProc(Process, SOProcessStart + 16)).ToString("0.00")
            TextBoxZGRnd.Text = (SOProc(Process, SOProcessStart + 17)).ToString("0.00")
            TextBoxMinG.Text = (SOProc(Process, SOProcessStart + 18)).ToString("0.00")
            TextBoxMinGx.Text = (SOProc(Process, SOProcessStart + 19)).ToString("0.00")

            If DrawSOD Then
                RadioButtonRect.Checked = True
            Else
                RadioButtonOval.Checked = True
            End If
        Else
            PanelSettings1.Enabled = True
            PanelSettings2.Enabled = True

            TextBoxFabTol.Text = (SOProc(Process, 9)).ToString("0.00")
            TextBoxAsyTol.Text = (SOProc(Process, 10)).ToString("0.00")
            TextBoxZGRnd.Text = (SOProc(Process, 11)).ToString("0.00")
            TextBoxMinG.Text = (SOProc(Process, 12)).ToString("0.00")
            TextBoxMinGx.Text = (SOProc(Process, 13)).ToString("0.00")
            If SOProc(Process, 3) = 0.0# Then
                RadioButtonOval.Checked = True
            Else
                RadioButtonRect.Checked = True
            End If
        End If
        ' GenVar(1) equal to T ticks CheckBoxHinName; any other value clears it.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Empties the settings boxes and X round and hides the lead style picture and label.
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
    ''' Empties every calculated land pattern box and returns the buttons to the pre-calculation
    ''' state: Demo and Reset on, print, wizard and Calculate off.
    ''' </summary>
    Public Sub ResetLandPattern()
        'clear out Land Pattern
        txtOutSideGoal.Text = ""
        txtInsideGoal.Text = ""
        txtSideGoal.Text = ""

        txtOutsideMin.Text = ""
        txtInsideMin.Text = ""
        txtSideMin.Text = ""

        txtOutsideMax.Text = ""
        txtInsideMax.Text = ""
        txtSideMax.Text = ""

        txtG1min.Text = ""
        txtZ1max.Text = ""
        txtGmin.Text = ""
        txtGXmin.Text = ""
        txtX1.Text = ""
        txtY1.Text = ""
        txtX2.Text = ""
        txtY2.Text = ""
        txtC1.Text = ""
        txtV1.Text = ""
        txtV2.Text = ""
        txtR1.Text = ""
        txtR2.Text = ""
        txtE.Text = ""

        TextBoxlandName.Text = ""
        ' The stored land in MainForm1 survives only when the input came from a search.
        If MainForm1.InputFromSearch = False Then
            MainForm1.ZENVEREXLand = ""
        End If

        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub

    ''' <summary>
    ''' The pins box keeps its value for SOD, whose Demo sample sets it to 2 anyway.
    ''' </summary>
    Public Sub ClearInputs()
        TextBoxPitch.Text = ""
        If DrawSOD = False Then TextBoxPins.Text = ""

        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        txtSmin.Text = ""
        txtSmax.Text = ""
        TextBoxT1min.Text = ""
        TextBoxT1max.Text = ""
        TextBoxW1min.Text = ""
        TextBoxW1max.Text = ""
        TextBoxW2min.Text = ""
        TextBoxW2max.Text = ""
        TextBoxT2min.Text = ""
        TextBoxT2max.Text = ""
        TextBoxAmax.Text = ""
        TextBoxBmax.Text = ""
        TextBoxHmax.Text = ""
    End Sub
#End Region

End Class
