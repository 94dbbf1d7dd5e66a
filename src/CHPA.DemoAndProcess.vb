' Loads sample lead dimensions or an imported component into the land-pattern form, derives
' process and environment settings from the CHPAProc table, validates them, and produces the first
' calculation and drawing. Demo clears the inputs and tries the component held by MainForm1 first.
' If there is none, or extraction sets FatalError, it fills one of four canned lead-style sets and
' then calls FirstDraw. FirstDraw runs CheckInputs, AssignProcess, SetEnvironment, CheckSettings
' and CheckEnvironment in that order, and EntryOK gates each later step. CHPAProc is filled by
' ParseProcess from MainForm1 and read by the process and environment routines. The Reset and
' Clear routines blank text boxes and, in one case, reset button states.
Partial Public Class CHPA
    Inherits System.Windows.Forms.Form


    '----------------------------------- demo - default 
    Public Sub Demo()
        ' With the search panel showing, the preview falls back to a placeholder and OldSearchStr
        ' is emptied; otherwise the form switches to its view layout.
        If GroupBoxSearch.Visible = True Then
            txtPreview = "Nothing Selected"
            Call PreviewGraphic()
            OldSearchStr = "" & ""
        Else
            Call SetUpForView()
        End If

        ' CalculateEnabled stays False while every field is cleared and rewritten, and is set back
        ' to True only after FirstDraw has run.
        CalculateEnabled = False
        Call ClearInputs()

        ' An imported component takes precedence over the demo data; blanking
        ' MainForm1.ZENVEREXComponent on a FatalError makes the test below load the demo values
        ' instead.
        If MainForm1.ZENVEREXComponent <> "" & "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            Call ExtractZENVEREXPart()
            If FatalError Then
                MainForm1.ZENVEREXComponent = "" & ""
            Else
                Call ExtractZENVEREXProcess()
                If FatalError Then MainForm1.ZENVEREXComponent = "" & ""
            End If
        End If
        PanelMsgbox.Visible = False
        ' Lead style index 0, 1 or 2 picks its own set, and any other index gets the last set;
        ' every set uses pitch 0.8 and 4 pins on L2.
        If MainForm1.ZENVEREXComponent = "" & "" Then
            '-----------------------------begin demo input
            If ComboBoxLeadStyle.SelectedIndex = 0 Then

                '**************************************************************flat wtt

                'flat with tip clip lead style
                'tip clip - dwg GDQ02962 dwg rev A sht (D) for RFP020 (turn-off 3/00)
                'GDQ02093 REV A - 6/17/00
                ComboBoxFamily.SelectedIndex = 2
                ' The "0.00" format writes two decimals in the current culture, so 0.8 appears as
                ' "0.80" and 1 as "1.00".
                TextBoxPitch.Text = (0.8).ToString("0.00")
                TextBoxPinsL2.Text = (4).ToString("0")

                TextBoxL1min.Text = (1.4).ToString("0.00")
                TextBoxL1max.Text = (1.8).ToString("0.00")

                TextBoxL2min.Text = (3.05).ToString("0.00")
                TextBoxL2max.Text = (3.35).ToString("0.00")

                TextBoxT1min.Text = (0.3).ToString("0.00")
                TextBoxT1max.Text = (0.5).ToString("0.00")

                TextBoxW1min.Text = (0.25).ToString("0.00")
                TextBoxW1max.Text = (0.55).ToString("0.00")

                TextBoxHmax.Text = (1).ToString("0.00")

            ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then

                '******************************************************************mini wtt

                'Gull Wing lead style
                'mini WTT per drawing GDQ02812 - dwg rev A sht B & D
                'GDQ02093 REV A - 6/17/00
                ComboBoxFamily.SelectedIndex = 3
                TextBoxPitch.Text = (0.8).ToString("0.00")
                TextBoxPinsL2.Text = (4).ToString("0")

                TextBoxL1min.Text = (1.45).ToString("0.00")
                TextBoxL1max.Text = (1.75).ToString("0.00")

                TextBoxL2min.Text = (3).ToString("0.00")
                TextBoxL2max.Text = (3.4).ToString("0.00")

                TextBoxT1min.Text = (0.2).ToString("0.00")
                TextBoxT1max.Text = (0.6).ToString("0.00")

                TextBoxW1min.Text = (0.25).ToString("0.00")
                TextBoxW1max.Text = (0.55).ToString("0.00")

                TextBoxHmax.Text = (0.7).ToString("0.00")

            ElseIf ComboBoxLeadStyle.SelectedIndex = 2 Then

                '*****************************************************************flat wt & therm lead. 50% min contact
                'flat with tip clip and integral thermals
                'tip clip & therm van sci300 le nbr van sci1 sht b & nbr van sci3 sht b
                'GDQ02093 REV A - 6/17/00
                ComboBoxFamily.SelectedIndex = 3
                TextBoxPitch.Text = (0.8).ToString("0.00")
                TextBoxPinsL2.Text = (4).ToString("0")

                TextBoxL1min.Text = (1.35).ToString("0.00")
                TextBoxL1max.Text = (1.65).ToString("0.00")

                TextBoxL2min.Text = (3.05).ToString("0.00")
                TextBoxL2max.Text = (3.35).ToString("0.00")

                TextBoxT1min.Text = (0.15).ToString("0.00")
                TextBoxT1max.Text = (0.45).ToString("0.00")

                TextBoxW1min.Text = (0.23).ToString("0.00")
                TextBoxW1max.Text = (0.53).ToString("0.00")

                ' Only this set and the last one fill W2, and only the last one fills T2; in the
                ' other sets those boxes keep the blanks left by ClearInputs.
                TextBoxW2min.Text = (0.46).ToString("0.00")
                TextBoxW2max.Text = (0.76).ToString("0.00")

                TextBoxHmax.Text = (0.45).ToString("0.00")
            Else

                '*****************************************************************flat wt & therm lead. 100 % min contact
                'Flat with tip clip and integral thermals
                'tip clip & therm van sci300 le nbr van sci1 sht B & nbr van sci3 sht B
                'GDQ o2093 REV A - 6/17/00
                ComboBoxFamily.SelectedIndex = 3
                TextBoxPitch.Text = (0.8).ToString("0.00")
                TextBoxPinsL2.Text = (4).ToString("0")

                TextBoxL1min.Text = (1.9).ToString("0.00")
                TextBoxL1max.Text = (2.3).ToString("0.00")

                TextBoxL2min.Text = (3.8).ToString("0.00")
                TextBoxL2max.Text = (4.2).ToString("0.00")

                TextBoxT1min.Text = (0.3).ToString("0.00")
                TextBoxT1max.Text = (0.5).ToString("0.00")

                TextBoxW1min.Text = (0.25).ToString("0.00")
                TextBoxW1max.Text = (0.55).ToString("0.00")

                TextBoxT2min.Text = (0.25).ToString("0.00")
                TextBoxT2max.Text = (0.45).ToString("0.00")

                TextBoxW2min.Text = (0.35).ToString("0.00")
                TextBoxW2max.Text = (0.65).ToString("0.00")

                TextBoxHmax.Text = (0.65).ToString("0.00")
            End If
        End If

        ' FirstDraw validates whatever is now in the boxes, whether demo or imported, and stops
        ' quietly if any check fails.
        Call FirstDraw()

        PlotEnabled = True
        ' After a demo, only Reset stays available until the inputs change; Demo and OK are greyed
        ' out.
        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()
    End Sub


    '----------------------------------- first draw
    Public Sub FirstDraw()
        ' Each check below leaves its verdict in EntryOK, and an early exit leaves
        ' CalculateEnabled False, so no calculation runs on rejected input.
        CalculateEnabled = False
        Call CheckInputs()
        '------
        If EntryOK = False Then
            Exit Sub
            '-----
        End If

        ' Process, settings and environment are derived here only for hand or demo input; an
        ' imported or locally searched component has already supplied them.
        If MainForm1.ZENVEREXComponent = "" & "" And InputFromLocalSearch = False Then

            ' Only a pitch strictly below 0.8 selects row 2, so 0.8 uses row 1 and 0.65 uses row
            ' 2.
            Process = 1
            If CDbl(TextBoxPitch.Text) < 0.8 Then
                Process = 2
            End If
            ' Column 1 of the process row acts as a flag, and a value of 1 ticks CheckBoxSettings.
            ' The checkbox must be set before AssignProcess, which reads it to choose between the
            ' user columns and the default columns.
            If CHPAProc(Process, 1) = 1 Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If

            Call AssignProcess()

            ' SetEnvironment reads the ComboBoxEnvironment index that AssignProcess has just
            ' chosen.
            Call SetEnvironment()

        End If
        Call CheckSettings()

        If EntryOK = False Then
            Exit Sub
        End If

        ComboBoxEnvironment.Enabled = True
        Call CheckEnvironment()

        If EntryOK = False Then
            Exit Sub
        End If
        '--------------------------------------------------------------------

        CalculateEnabled = True

        ' Calculate runs before Plot and the draw calls, so the drawing uses the freshly computed
        ' results.
        Call Calculate()

        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True

        Call Plot()
        Call InitView()
        Call ResetOrigin()
        Call DrawObject()

        PlotEnabled = True
        EnableFirstDraw = False

    End Sub



    '----------------------------------- set environment
    Public Sub SetEnvironment()
        '-----
        Process = 1
        If CDbl(TextBoxPitch.Text) < 0.8 Then
            Process = 2
        End If

        If ComboBoxEnvironment.SelectedIndex = 0 Then
            'minimum
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = (CHPAProc(Process, CHPAProcessStart)).ToString("0.00")
            TextBoxHeelGoal.Text = (CHPAProc(Process, CHPAProcessStart + 1)).ToString("0.00")
            TextBoxSideGoal.Text = (CHPAProc(Process, CHPAProcessStart + 2)).ToString("0.00")
            TextBoxCYExcess.Text = (CHPAProc(Process, CHPAProcessStart + 3)).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            'nominal
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = (CHPAProc(Process, CHPAProcessStart + 4)).ToString("0.00")
            TextBoxHeelGoal.Text = (CHPAProc(Process, CHPAProcessStart + 5)).ToString("0.00")
            TextBoxSideGoal.Text = (CHPAProc(Process, CHPAProcessStart + 6)).ToString("0.00")
            TextBoxCYExcess.Text = (CHPAProc(Process, CHPAProcessStart + 7)).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            'most
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = (CHPAProc(Process, CHPAProcessStart + 8)).ToString("0.00")
            TextBoxHeelGoal.Text = (CHPAProc(Process, CHPAProcessStart + 9)).ToString("0.00")
            TextBoxSideGoal.Text = (CHPAProc(Process, CHPAProcessStart + 10)).ToString("0.00")
            TextBoxCYExcess.Text = (CHPAProc(Process, CHPAProcessStart + 11)).ToString("0.00")
        Else
            'user defined
            PanelEnvironment.Enabled = True
            TextBoxToeGoal.Text = (CHPAProc(Process, 3)).ToString("0.00")
            TextBoxHeelGoal.Text = (CHPAProc(Process, 4)).ToString("0.00")
            TextBoxSideGoal.Text = (CHPAProc(Process, 5)).ToString("0.00")
            TextBoxCYExcess.Text = (CHPAProc(Process, 6)).ToString("0.00")
        End If
    End Sub

    '----------------------------------- reset environment
    Public Sub ResetEnvironment()
        ' Only the environment goals, courtyard excess and the min/max result boxes are cleared
        ' here; the txtToeGoal-style result goals are left to ResetLandPattern.
        TextBoxToeGoal.Text = "" & ""
        TextBoxHeelGoal.Text = "" & ""
        TextBoxSideGoal.Text = "" & ""
        txtToeMin.Text = "" & ""
        txtHeelMin.Text = "" & ""
        txtSideMin.Text = "" & ""
        txtToeMax.Text = "" & ""
        txtHeelMax.Text = "" & ""
        txtSideMax.Text = "" & ""
        TextBoxCYExcess.Text = "" & ""
    End Sub


    '----------------------------------- check environment
    Public Sub CheckEnvironment()
        ' EntryOK starts False so that every early exit reports failure. The fields are checked in
        ' the order courtyard excess, toe, heel, side, and the first non-numeric one is reported,
        ' selected and focused.
        EntryOK = False

        If Not IsNumeric(TextBoxCYExcess.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Cortyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If
        If Not IsNumeric(TextBoxToeGoal.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If
        If Not IsNumeric(TextBoxHeelGoal.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If
        If Not IsNumeric(TextBoxSideGoal.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If
        EntryOK = True
    End Sub


    '--------------------------------------------------------------
    Public Sub ParseProcess()
        ' The table copy covers rows 1-2 and columns 1-32, so both arrays must be at least that
        ' large.
        Dim iProcess As Integer, iEntry As Integer
        '-----------------------------------------------parse Process
        For iProcess = 1 To 2
            For iEntry = 1 To 32
                CHPAProc(iProcess, iEntry) = MainForm1.refCHPAProc(iProcess, iEntry)
            Next
        Next

        '-----INSERT DEFAULT LANDPATTERN NAME
        Dim usrNameSuffixLim As String = MainForm1.usrNameSuffix
        Dim strResults() As String
        Dim charSeparator(1) As Char
        charSeparator(0) = ChrW(59)
        charSeparator(1) = ChrW(61)
        Try
            strResults = usrNameSuffixLim.Split(charSeparator)
            usrNameSuffix = strResults(1)
            FatalError = False
        Catch ex As Exception
            FatalError = True
            MainForm1.strParseError = usrNameSuffixLim
            RaiseEvent CHPAParseFail()
        End Try

    End Sub

    ''' <summary>
    ''' Pitch alone chooses the process row, with the same 0.8 threshold that FirstDraw and
    ''' SetEnvironment use.
    ''' </summary>
    Public Sub AssignProcess()
        '----------------------------------------------- assign process
        Process = 1
        If CDbl(TextBoxPitch.Text) < 0.8 Then
            Process = 2
        End If

        ' The letters M, N, L and U in GenVar(2) map to environment indexes 0-3. Any other value
        ' falls back to the row's stored default in column 2, which CInt rounds to an index.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ComboBoxEnvironment.SelectedIndex = CInt(CHPAProc(Process, 2))
        End If

        LabelEnvironment.Text = MainForm1.strEnvironment

        ' With the checkbox clear, the panels are locked and show the seven defaults at
        ' CHPAProcessStart+12 to +18. With it ticked, they are editable and show the user columns
        ' 7-13, in the same order: fab, assembly, X round, Z/G round and the three minimum gaps.
        If CheckBoxSettings.Checked = False Then
            PanelSettings1.Enabled = False
            PanelSettings2.Enabled = False
            TextBoxFabTol.Text = CHPAProc(Process, CHPAProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Text = CHPAProc(Process, CHPAProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Text = CHPAProc(Process, CHPAProcessStart + 14).ToString("0.00")
            TextBoxZGRnd.Text = CHPAProc(Process, CHPAProcessStart + 15).ToString("0.00")
            TextBoxMinG.Text = CHPAProc(Process, CHPAProcessStart + 16).ToString("0.00")
            TextBoxMinGx.Text = CHPAProc(Process, CHPAProcessStart + 17).ToString("0.00")
            TextBoxMinGy.Text = CHPAProc(Process, CHPAProcessStart + 18).ToString("0.00")
        Else
            PanelSettings1.Enabled = True
            PanelSettings2.Enabled = True
            TextBoxFabTol.Text = CHPAProc(Process, 7).ToString("0.00")
            TextBoxAsyTol.Text = CHPAProc(Process, 8).ToString("0.00")
            TextBoxXRnd.Text = CHPAProc(Process, 9).ToString("0.00")
            TextBoxZGRnd.Text = CHPAProc(Process, 10).ToString("0.00")
            TextBoxMinG.Text = CHPAProc(Process, 11).ToString("0.00")
            TextBoxMinGx.Text = CHPAProc(Process, 12).ToString("0.00")
            TextBoxMinGy.Text = CHPAProc(Process, 13).ToString("0.00")
        End If

    End Sub

    '----------------------------------- reset process
    Public Sub ResetProcess()
        ' Only the seven process-setting boxes are cleared; the settings checkbox and panel
        ' enablement are left as they are.
        TextBoxFabTol.Text = "" & ""
        TextBoxAsyTol.Text = "" & ""
        TextBoxZGRnd.Text = "" & ""
        TextBoxXRnd.Text = "" & ""
        TextBoxMinGy.Text = "" & ""
        TextBoxMinGx.Text = "" & ""
        TextBoxMinG.Text = "" & ""
    End Sub

    '----------------------------------- reset landpattern
    Public Sub ResetLandPattern()
        ' Every computed land-pattern output, including the name, is blanked.
        txtToeGoal.Text = "" & ""
        txtToeMin.Text = "" & ""
        txtToeMax.Text = "" & ""
        txtHeelGoal.Text = "" & ""
        txtHeelMin.Text = "" & ""
        txtHeelMax.Text = "" & ""
        txtSideGoal.Text = "" & ""
        txtSideMin.Text = "" & ""
        txtSideMax.Text = "" & ""
        txtG1min.Text = "" & ""
        txtG2min.Text = "" & ""
        txtZ1max.Text = "" & ""
        txtZ2max.Text = "" & ""
        txtGXmin.Text = "" & ""
        txtGYmin.Text = "" & ""
        txtX1.Text = "" & ""
        txtY1.Text = "" & ""
        txtC1.Text = "" & ""
        txtX2.Text = "" & ""
        txtY2.Text = "" & ""
        txtC2.Text = "" & ""
        txtV1.Text = "" & ""
        txtV2.Text = "" & ""
        txtR1.Text = "" & ""
        txtR2.Text = "" & ""
        txtE.Text = "" & ""
        TextBoxlandName.Text = "" & ""
        '-----------
        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False
        '-----------
    End Sub

    '----------------------------------- reset inputs
    Public Sub ClearInputs()
        ' Family returns to index 0, and the pin-total area goes back to the editable "Search
        ' Total" box with txtPinsTotal hidden.
        ComboBoxFamily.SelectedIndex = 0
        TextBoxPitch.Text = "" & ""
        TextBoxPinsL2.Text = "" & ""
        TextBoxPinsTotal.Text = "" & ""
        LabelPinsTotal.Text = "Search Total"
        txtPinsTotal.Text = "" & ""
        TextBoxPinsTotal.Visible = True
        txtPinsTotal.Visible = False
        TextBoxL1min.Text = "" & ""
        TextBoxL1max.Text = "" & ""
        TextBoxL2min.Text = "" & ""
        TextBoxL2max.Text = "" & ""
        TextBoxT1min.Text = "" & ""
        TextBoxT1max.Text = "" & ""
        TextBoxW1min.Text = "" & ""
        TextBoxW1max.Text = "" & ""
        TextBoxT2min.Text = "" & ""
        TextBoxT2max.Text = "" & ""
        TextBoxW2min.Text = "" & ""
        TextBoxW2max.Text = "" & ""
        TextBoxHmax.Text = "" & ""
    End Sub

End Class
