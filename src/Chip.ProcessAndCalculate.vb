' Runs the two-terminal chip land-pattern form: it loads process defaults, validates the entered
' dimensions and settings, passes them to the shared TwoPinCalc module fields, runs the
' calculation and shows the results with warnings. AssignProcess uses the length range to choose a
' row of the ChipProc table and fills the environment and tolerance boxes from that row. The two
' validation routines clear EntryOK, stop at the first bad field with a message and focus, and set
' EntryOK True only when every field passes. Calculate returns at once unless CalculateEnabled is
' set. Otherwise it copies form values into module state, calls CalculateIPC, reads the results
' back, stores user settings into ChipProc rows and builds the warning text. The reset routines
' blank groups of boxes, and ResetLandPattern also resets which buttons are enabled.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports ELMEDEX.ModuleTwoPinCalc.TwoPinCalc
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleWizard.Wizard
Imports office = Microsoft.Office.Core
Imports Microsoft.Win32
Imports System.Math

Partial Public Class Chip
    Inherits System.Windows.Forms.Form

    Sub AssignProcess()
        ' Process is the ChipProc row chosen from the Lmin/Lmax range, and every ChipProc lookup
        ' below depends on it, so it must be assigned first.
        Process = ModuleTwoPinCalc.TwoPinCalc.GetChipProcess(TextBoxLmin.Text, TextBoxLmax.Text)
        'Environment
        If MainForm1.GenVar(2) = "M" Then
            ' GenVar(2) holds an environment letter; M, N, L and U select combo indices 0 to 3 in
            ' that order.
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ' Any other letter falls back to the environment stored in column 2 of the process
            ' row, so that value must convert to a valid combo index.
            ComboBoxEnvironment.SelectedIndex = CInt(ChipProc(Process, 2))
        End If
        ' The label shows MainForm1.strEnvironment, which does not depend on the combo selection
        ' just made.
        LabelEnvironment.Text = MainForm1.strEnvironment
        ' Without personal settings the boxes are read-only and show the defaults at columns
        ' CHPProcessStart+12 to +16; with settings they are editable and show columns 7 to 11.
        If Not CheckBoxSettings.Checked Then
            TextBoxFabTol.Enabled = False
            TextBoxFabTol.Text = ChipProc(Process, CHPProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Enabled = False
            TextBoxAsyTol.Text = ChipProc(Process, CHPProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Enabled = False
            TextBoxXRnd.Text = ChipProc(Process, CHPProcessStart + 14).ToString("0.00")
            TextBoxZGRnd.Enabled = False
            TextBoxZGRnd.Text = ChipProc(Process, CHPProcessStart + 15).ToString("0.00")
            TextBoxMinG.Enabled = False
            TextBoxMinG.Text = ChipProc(Process, CHPProcessStart + 16).ToString("0.00")
        Else
            TextBoxFabTol.Enabled = True
            ' Columns 7 to 11 hold FabTol, AsyTol, XRnd, ZGRnd and MinG, in the same order
            ' Calculate writes them back when the settings box is checked.
            TextBoxFabTol.Text = ChipProc(Process, 7).ToString("0.00")
            TextBoxAsyTol.Enabled = True
            TextBoxAsyTol.Text = ChipProc(Process, 8).ToString("0.00")
            TextBoxXRnd.Enabled = True
            TextBoxXRnd.Text = ChipProc(Process, 9).ToString("0.00")
            TextBoxZGRnd.Enabled = True
            TextBoxZGRnd.Text = ChipProc(Process, 10).ToString("0.00")
            TextBoxMinG.Enabled = True
            TextBoxMinG.Text = ChipProc(Process, 11).ToString("0.00")
        End If
        'HinName
        If MainForm1.GenVar(1) = "T" Then
            ' A GenVar(1) of "T" turns on height in the name; Calculate later copies this checkbox
            ' into IncludeHeight.
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Blanks only the five settings boxes and leaves their enabled state unchanged.
    ''' </summary>
    Sub ResetProcess()
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinG.Text = ""
    End Sub
    ''' <summary>
    ''' With the results blanked, Print and Wizard are disabled because there is nothing to print or
    ''' pass on, and Calculate stays off until CheckInputs enables it again.
    ''' </summary>
    Sub ResetLandPattern()
        txtOutSideGoal.Text = ""
        txtInsideGoal.Text = ""
        txtSideGoal.Text = ""
        txtToeMin.Text = ""
        txtToeMax.Text = ""
        txtHeelMin.Text = ""
        txtHeelMax.Text = ""
        txtSideMin.Text = ""
        txtSideMax.Text = ""
        txtG1min.Text = ""
        txtZ1max.Text = ""
        txtX1.Text = ""
        txtY1.Text = ""
        txtC1.Text = ""
        txtV1.Text = ""
        txtV2.Text = ""
        txtR1.Text = ""
        txtR2.Text = ""
        TextBoxlandName.Text = ""
        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False

    End Sub

    Sub ClearInputs()
        ' Index 0 fails the family check in CheckInputs, so a cleared form cannot be calculated
        ' until a family is chosen.
        ComboBoxFamily.SelectedIndex = 0
        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        txtSmin.Text = ""
        txtSmax.Text = ""
        TextBoxTmin.Text = ""
        TextBoxTmax.Text = ""
        TextBoxWmin.Text = ""
        TextBoxWmax.Text = ""
        TextBoxHmax.Text = ""
    End Sub
    Sub CheckInputs()

        ' Controls are locked and the flags cleared up front, so any early Exit Sub below leaves
        ' EntryOK False and Calculate disabled.
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        EntryOK = False
        DrawDimple = False
        Polarity = False
        'Family
        If ComboBoxFamily.SelectedIndex < 1 Then
            ' A SelectedIndex below 1, meaning no selection or the first entry, counts as no
            ' family.
            MessageInvalidInput("Family")
            ComboBoxFamily.Select()
            Exit Sub
        End If

        'Lmin
        txtMsg = "Lmin"
        ' Each field uses the same pattern: IsNumeric first, then an implicit string-to-number
        ' comparison with 0. For example, "abc" fails the first test and "0" fails the second;
        ' either way the text is selected and focused before exiting.
        If IsNumeric(TextBoxLmin.Text) Then
            If TextBoxLmin.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxLmin.SelectAll()
                TextBoxLmin.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxLmin.SelectAll()
            TextBoxLmin.Select()
            Exit Sub
        End If
        'Lmax
        txtMsg = "Lmax"
        If IsNumeric(TextBoxLmax.Text) Then
            If TextBoxLmax.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxLmax.SelectAll()
                TextBoxLmax.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxLmax.SelectAll()
            TextBoxLmax.Select()
            Exit Sub
        End If
        Dim L1min, L1max As Double
        L1min = TextBoxLmin.Text
        L1max = TextBoxLmax.Text
        txtMsg = "Tmin"
        If IsNumeric(TextBoxTmin.Text) Then
            If TextBoxTmin.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxTmin.SelectAll()
                TextBoxTmin.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxTmin.SelectAll()
            TextBoxTmin.Select()
            Exit Sub
        End If
        'Tmax
        txtMsg = "Tmax"
        If IsNumeric(TextBoxTmax.Text) Then
            If TextBoxTmax.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxTmax.SelectAll()
                TextBoxTmax.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxTmax.SelectAll()
            TextBoxTmax.Select()
            Exit Sub
        End If
        'Wmin
        txtMsg = "Wmin"
        If IsNumeric(TextBoxWmin.Text) Then
            If TextBoxWmin.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxWmin.SelectAll()
                TextBoxWmin.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxWmin.SelectAll()
            TextBoxWmin.Select()
            Exit Sub
        End If
        'Wmax
        txtMsg = "Wmax"
        If IsNumeric(TextBoxWmax.Text) Then
            If TextBoxWmax.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxWmax.SelectAll()
                TextBoxWmax.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxWmax.SelectAll()
            TextBoxWmax.Select()
            Exit Sub
        End If
        'Hmax
        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If TextBoxHmax.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select()
            Exit Sub
        End If

        ' Settings, environment and Calculate are enabled only in calculator mode when the input
        ' did not come from the MainForm1 search; otherwise they stay disabled even though EntryOK
        ' still becomes True.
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
        ' This line is reached only when every field above has passed.
        EntryOK = True

    End Sub

    Sub CheckSettings()
        ' Same early-exit pattern as CheckInputs, so a failed field leaves EntryOK False.
        EntryOK = False
        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) Then
            If TextBoxFabTol.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxFabTol.SelectAll()
                TextBoxFabTol.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxFabTol.SelectAll()
            TextBoxFabTol.Select()
            Exit Sub
        End If
        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then
            If TextBoxAsyTol.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxAsyTol.SelectAll()
                TextBoxAsyTol.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxAsyTol.SelectAll()
            TextBoxAsyTol.Select()
            Exit Sub
        End If
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            ' Roundoff fields must lie between 0.01 and 0.5 inclusive and use their own message;
            ' for example, 0.005 and 0.6 are rejected and 0.5 is accepted.
            If CSng(TextBoxZGRnd.Text) > 0.5 Or TextBoxZGRnd.Text < 0.01 Then
                MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.SelectAll()
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else
            MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.SelectAll()
            TextBoxZGRnd.Select()
            Exit Sub
        End If
        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then
            If TextBoxXRnd.Text > 0.5 Or TextBoxXRnd.Text < 0.01 Then
                MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.SelectAll()
                TextBoxXRnd.Select()
                Exit Sub
            End If
        Else
            MessageInvalidRoundoff(txtMsg)
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()
            Exit Sub
        End If
        txtMsg = "MinG"
        If IsNumeric(TextBoxMinG.Text) Then
            ' MinG only needs to be positive; unlike the roundoffs it has no upper bound.
            If TextBoxMinG.Text <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxMinG.SelectAll()
                TextBoxMinG.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxMinG.SelectAll()
            TextBoxMinG.Select()
            Exit Sub
        End If
        EntryOK = True
    End Sub
    Sub Calculate()
        ' CalculateEnabled is a guard set elsewhere; when it is False, nothing on the form
        ' changes.
        If Not CalculateEnabled Then
            Exit Sub
        End If
        ' The flags are reset so that a previous family's dimple or polarity setting does not
        ' carry over.
        DrawDimple = False
        Polarity = False
        'Family
        If ComboBoxFamily.SelectedIndex = 1 Then
            ' Index 1 is the plain capacitor prefix; 2 adds polarity; 3 adds a dimple and
            ' polarity; 4 and 5 select the inductor and LED prefixes, with polarity for LED; any
            ' other index falls to the resistor prefix.
            LandPrefix = CapCFamily
        ElseIf ComboBoxFamily.SelectedIndex = 2 Then
            LandPrefix = CapCPFamily
            Polarity = True
        ElseIf ComboBoxFamily.SelectedIndex = 3 Then
            LandPrefix = CapCWRFamily
            DrawDimple = True
            Polarity = True
        ElseIf ComboBoxFamily.SelectedIndex = 4 Then
            LandPrefix = IndCFamily
        ElseIf ComboBoxFamily.SelectedIndex = 5 Then
            LandPrefix = LEDCFamily
            Polarity = True
        Else
            LandPrefix = ResCFamily
        End If
        'first load cells for compatibility with search input
        L1min = TextBoxLmin.Text
        ' These implicit text-to-Double conversions expect numeric text, so CheckInputs and
        ' CheckSettings need to have passed first; CalculateIPC reads the module fields set here.
        L1max = TextBoxLmax.Text
        T1min = TextBoxTmin.Text
        T1max = TextBoxTmax.Text
        W1min = TextBoxWmin.Text
        W1max = TextBoxWmax.Text
        TwoPinCalc.Hmax = TextBoxHmax.Text
        If CheckBoxSettings.Checked Then
            ' The setting is passed to the module as the string "T" or "F", not as a Boolean.
            UseMySettings = "T"
        Else
            UseMySettings = "F"
        End If
        Xrnd = TextBoxXRnd.Text
        ZGrnd = TextBoxZGRnd.Text
        FabTol = TextBoxFabTol.Text
        AsyTol = TextBoxAsyTol.Text
        MinG = TextBoxMinG.Text
        IncludeHeight = CheckBoxHinName.Checked
        ' Indices 0 to 2 map to M, N and L; index 3, and any other index, uses usrNameSuffix as
        ' the environment.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            ModuleTwoPinCalc.TwoPinCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            ModuleTwoPinCalc.TwoPinCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            ModuleTwoPinCalc.TwoPinCalc.Environment = "L"
        Else
            ModuleTwoPinCalc.TwoPinCalc.Environment = usrNameSuffix
        End If
        CYExcess = TextBoxCYExcess.Text
        OutsideGoal = TextBoxToeGoal.Text
        InsideGoal = TextBoxHeelGoal.Text
        SideGoal = TextBoxSideGoal.Text
        ' CalculateIPC works from the module fields assigned above and fills the S, G, Z, X, Y, C,
        ' V, R and min/max values that are read back below.
        CalculateIPC()
        'retrieve cells calculated or verified
        txtSmin.Text = S1min.ToString("0.00")
        txtSmax.Text = S1max.ToString("0.00")
        TrimHeel = ModuleTwoPinCalc.TwoPinCalc.TrimHeel
        LandName = ModuleTwoPinCalc.TwoPinCalc.LandName
        ' G1min decides the silkscreen. Below 0.6 nothing is drawn; above 0.8 everything is drawn.
        ' From 0.6 to 0.8 inclusive, for example 0.7, the silkscreen and R2 are drawn but R1 is
        ' not.
        If G1min < 0.6 Then
            DrawSilk = False
            DrawR1 = False
            DrawR2 = False
        ElseIf G1min > 0.8 Then
            DrawSilk = True
            DrawR1 = True
            DrawR2 = True
        Else
            DrawSilk = True
            DrawR1 = False
            DrawR2 = True
        End If
        'add environment
        Dim procRow As Integer = 2
        ' The row written back is 1 when Lmin is below 1.6 and 2 otherwise; for example, Lmin 1.0
        ' gives row 1 and 2.0 gives row 2. It does not depend on Process from AssignProcess.
        If TextBoxLmin.Text < 1.6 Then procRow = 1
        ' Only the user environment (index 3) saves its index and goal/excess values into columns
        ' 2 to 6, so AssignProcess can restore them through column 2 later.
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            ChipProc(procRow, 2) = ComboBoxEnvironment.SelectedIndex
            ChipProc(procRow, 3) = TextBoxToeGoal.Text
            ChipProc(procRow, 4) = TextBoxHeelGoal.Text
            ChipProc(procRow, 5) = TextBoxSideGoal.Text
            ChipProc(procRow, 6) = TextBoxCYExcess.Text
        End If
        If CheckBoxSettings.Checked Then
            ' The check state goes to column 1 and the five settings go to columns 7 to 11, the
            ' same columns AssignProcess shows when the box is checked.
            ChipProc(procRow, 1) = CheckBoxSettings.CheckState
            ChipProc(procRow, 7) = TextBoxFabTol.Text
            ChipProc(procRow, 8) = TextBoxAsyTol.Text
            ChipProc(procRow, 9) = TextBoxXRnd.Text
            ChipProc(procRow, 10) = TextBoxZGRnd.Text
            ChipProc(procRow, 11) = TextBoxMinG.Text
        End If
        ' Calculate is disabled after a run, so the same input is not recalculated until it is
        ' validated again.
        ButtonCalculate.Enabled = False
        'fall thru
        txtG1min.Text = G1min.ToString("0.00")
        txtZ1max.Text = Z1max.ToString("0.00")
        txtX1.Text = X1.ToString("0.00")
        txtY1.Text = Y1.ToString("0.00")
        txtC1.Text = C1.ToString("0.00")
        txtV1.Text = V1.ToString("0.00")
        txtV2.Text = V2.ToString("0.00")

        txtOutSideGoal.Text = TextBoxToeGoal.Text
        txtInsideGoal.Text = TextBoxHeelGoal.Text
        txtSideGoal.Text = TextBoxSideGoal.Text
        txtToeMin.Text = OutsideMin.ToString("0.00")
        txtToeMax.Text = OutsideMax.ToString("0.00")
        txtHeelMin.Text = InsideMin.ToString("0.00")
        txtHeelMax.Text = InsideMax.ToString("0.00")
        txtSideMin.Text = SideMin.ToString("0.00")
        txtSideMax.Text = SideMax.ToString("0.00")
        ToolBarButtonPrint.Enabled = True

        ' The warning icon, panel and text are cleared first, so warnings from an earlier run do
        ' not remain visible.
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            ' For search input, VerifyChip returns the differences found, and any non-empty result
            ' is wrapped with the version and build date into the warning.
            Dim strMsg As String = VerifyChip()
            If strMsg <> "" Then
                strMsg = MessageLandDifference(SWVersion, BuildDate, strMsg)
                txtWarning += strMsg
            End If
            ' Main-form search input takes its name from MainForm1 and a view title; local search
            ' input uses SearchLandName and a calculator title.
            If MainForm1.InputFromSearch Then
                TextBoxlandName.Text = MainForm1.LandName
                DecalName = MainForm1.LandName
                PartName = MainForm1.LandName
                Me.Text = TitleView & TitleType & MainForm1.LandName
            Else
                TextBoxlandName.Text = SearchLandName
                DecalName = SearchLandName
                PartName = SearchLandName
                Me.Text = TitleCalc & TitleType & SearchLandName
            End If
        Else
            ' Without search input, the name computed by the calculation is used for the land,
            ' decal and part names and the title.
            TextBoxlandName.Text = LandName
            DecalName = LandName
            PartName = LandName
            Me.Text = TitleCalc & TitleType & LandName
        End If
        ' The Wizard needs librarian mode, a visible viewer group and input that did not come from
        ' the main-form search.
        If Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian And GroupBoxVeiwer.Visible Then
            ToolBarButtonWizard.Enabled = True
        End If

        If TrimHeel Then
            ' Each warning ends with a blank line, so several warnings stay separated in the
            ' message box.
            txtWarning += "Heel is being trimmed to maintain Pad to Pad clearance." & ControlChars.CrLf & ControlChars.CrLf
        End If
        If Not DrawSilk Then
            txtR1.Text = ""
            txtR2.Text = ""
            txtWarning += "Land Pattern is too small for Silkscreen Outline." & ControlChars.CrLf & ControlChars.CrLf
        ElseIf Not DrawR1 Then
            ' When the silkscreen is drawn without R1, R1 is shown as a fixed 0.20 and R2 shows
            ' its calculated value.
            txtR1.Text = "0.20"
            txtR2.Text = R2.ToString("0.00")
        Else
            txtR1.Text = R1.ToString("0.00")
            txtR2.Text = R2.ToString("0.00")
        End If

        If txtWarning <> "" Then
            ' The icon and panel appear only when at least one warning or land difference was
            ' collected above.
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub
End Class
