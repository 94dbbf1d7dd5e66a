' Loads process settings into the MLD form, validates the part dimensions and settings, and runs
' the two-pin land calculation. AssignProcess fills the environment and settings fields from
' MainForm1.GenVar and the shared MLDProc array. CheckInputs and CheckSettings set EntryOK and
' report the first bad field. Calculate copies every field into TwoPinCalc, calls CalculateIPC and
' writes the results back to the form. It also saves custom environment and user settings into
' MLDProc, which AssignProcess reads on a later pass. Warnings build up in txtWarning and are
' shown only when it is non-empty.
Option Strict Off
Option Explicit On

Imports ELMEDEX.ModuleMessages
Imports ELMEDEX.ModuleTwoPinCalc
Imports ELMEDEX.ModuleWizard
Imports ELMEDEX.ModuleMessages.Messages

Partial Public Class MLD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the environment combo from the letter in MainForm1.GenVar(2): "M"=0, "N"=1, "L"=2,
    ''' "U"=3. Any other value falls back to the index Calculate stores in MLDProc(2) when index 3
    ''' is chosen.
    ''' </summary>
    Public Sub AssignProcess()
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ComboBoxEnvironment.SelectedIndex = CInt(MLDProc(2))
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment
        ' Unchecked shows the values at MLDProcessStart+12 through +16 read-only. Checked shows
        ' the user values in slots 7 to 11, which Calculate writes. The slot order differs between
        ' the two branches: at +14/+15 it is X then C/Y, but slot 9 is X and slot 10 is C/Y.
        If CheckBoxSettings.Checked = False Then
            TextBoxFabTol.Enabled = False
            ' The "0.00" format always shows two decimals, so 0.1 appears as "0.10" and 0.125 as
            ' "0.13".
            TextBoxFabTol.Text = MLDProc(MLDProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Enabled = False
            TextBoxAsyTol.Text = MLDProc(MLDProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Enabled = False
            TextBoxXRnd.Text = MLDProc(MLDProcessStart + 14).ToString("0.00")
            TextBoxZGRnd.Enabled = False
            TextBoxZGRnd.Text = MLDProc(MLDProcessStart + 15).ToString("0.00")
            TextBoxMinG.Enabled = False
            TextBoxMinG.Text = MLDProc(MLDProcessStart + 16).ToString("0.00")
        Else
            TextBoxFabTol.Enabled = True
            TextBoxFabTol.Text = MLDProc(7).ToString("0.00")
            TextBoxAsyTol.Enabled = True
            TextBoxAsyTol.Text = MLDProc(8).ToString("0.00")
            TextBoxZGRnd.Enabled = True
            TextBoxZGRnd.Text = MLDProc(10).ToString("0.00")
            TextBoxXRnd.Enabled = True
            TextBoxXRnd.Text = MLDProc(9).ToString("0.00")
            TextBoxMinG.Enabled = True
            TextBoxMinG.Text = MLDProc(11).ToString("0.00")
        End If
        ' A "T" in GenVar(1) turns on the height-in-name option, which Calculate passes on as
        ' TwoPinCalc.IncludeHeight.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Blanks the five settings fields. CheckSettings then rejects them as non-numeric until they
    ''' are filled again.
    ''' </summary>
    Public Sub ResetProcess()
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinG.Text = ""
    End Sub

    ''' <summary>
    ''' Clears every computed result and the land name, then turns off Print, Wizard and Calculate
    ''' until the next valid entry and calculation.
    ''' </summary>
    Public Sub ResetLandPattern()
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
        ' A land opened from a search keeps its ZENVEREXLand reference, which only a locally
        ' entered part drops.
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
    ''' Index 0 of the family combo is a placeholder that CheckInputs rejects because it requires an
    ''' index of 1 or more. Smin/Smax are cleared here because Calculate rewrites them from
    ''' TwoPinCalc.
    ''' </summary>
    Public Sub ClearInputs()
        ComboBoxFamily.SelectedIndex = 0
        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        txtSmin.Text = ""
        txtSmax.Text = ""
        TextBoxTmin.Text = ""
        TextBoxTmax.Text = ""
        TextBoxTWmin.Text = ""
        TextBoxTWmax.Text = ""
        TextBoxWmin.Text = ""
        TextBoxWmax.Text = ""
        TextBoxHmax.Text = ""
    End Sub

    ''' <summary>
    ''' Locks settings, environment and Calculate, and clears EntryOK, before any check. An early
    ''' Exit Sub therefore leaves the form locked and EntryOK False.
    ''' </summary>
    Public Sub CheckInputs()
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        EntryOK = False
        ' SelectedIndex -1 (nothing chosen) and 0 both fail this test.
        If ComboBoxFamily.SelectedIndex < 1 Then
            Call MessageInvalidInput("Family")
            ComboBoxFamily.Select()
            Exit Sub
        End If

        ' txtMsg names the field passed to MessageInvalidInput. Each dimension must be numeric and
        ' greater than zero: "0" or "-1" fails the second test, and "abc" or an empty box fails
        ' IsNumeric. The failing text is selected so the user can retype it.
        txtMsg = "Lmin"
        If IsNumeric(TextBoxLmin.Text) Then
            If CDbl(TextBoxLmin.Text) <= 0 Then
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

        txtMsg = "Lmax"
        If IsNumeric(TextBoxLmax.Text) Then
            If CDbl(TextBoxLmax.Text) <= 0 Then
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

        txtMsg = "Tmin"
        If IsNumeric(TextBoxTmin.Text) Then
            If CDbl(TextBoxTmin.Text) <= 0 Then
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

        txtMsg = "Tmax"
        If IsNumeric(TextBoxTmax.Text) Then
            If CDbl(TextBoxTmax.Text) <= 0 Then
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

        txtMsg = "TWmin"
        If IsNumeric(TextBoxTWmin.Text) Then
            If CDbl(TextBoxTWmin.Text) <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxTWmin.SelectAll()
                TextBoxTWmin.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxTWmin.SelectAll()
            TextBoxTWmin.Select()
            Exit Sub
        End If

        txtMsg = "TWmax"
        If IsNumeric(TextBoxTWmax.Text) Then
            If CDbl(TextBoxTWmax.Text) <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxTWmax.SelectAll()
                TextBoxTWmax.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxTWmax.SelectAll()
            TextBoxTWmax.Select()
            Exit Sub
        End If

        txtMsg = "Wmin"
        If IsNumeric(TextBoxWmin.Text) Then
            If CDbl(TextBoxWmin.Text) <= 0 Then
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

        txtMsg = "Wmax"
        If IsNumeric(TextBoxWmax.Text) Then
            If CDbl(TextBoxWmax.Text) <= 0 Then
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

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If CDbl(TextBoxHmax.Text) <= 0 Then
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

        ' Settings and Calculate unlock only for a locally entered part when the calculator option
        ' is on. Searched parts stay locked but still pass validation.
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

        ' Reached only when all nine dimensions and the family passed.
        EntryOK = True

    End Sub
    ''' <summary>
    ''' Validates the five settings fields the same way as CheckInputs, but focuses the failing box
    ''' without selecting its text.
    ''' </summary>
    Public Sub CheckSettings()
        EntryOK = False

        txtMsg = "Fab Tol"
        If IsNumeric(TextBoxFabTol.Text) Then
            If CDbl(TextBoxFabTol.Text) <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxFabTol.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxFabTol.Select()
            Exit Sub
        End If

        txtMsg = "Asy Tol"
        If IsNumeric(TextBoxAsyTol.Text) Then
            If CDbl(TextBoxAsyTol.Text) <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxAsyTol.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxAsyTol.Select()
            Exit Sub
        End If

        ' Roundoff values must lie in 0.01 to 0.5 inclusive: 0.05 passes, while 0.005 and 0.6 fail
        ' and show MessageInvalidRoundoff instead of the general message.
        txtMsg = "C/Y Round"
        If IsNumeric(TextBoxZGRnd.Text) Then
            If CDbl(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01 Then
                MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else
            MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.Select()
            Exit Sub
        End If

        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then
            If CDbl(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then
                MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.Select()
                Exit Sub
            End If
        Else
            MessageInvalidRoundoff(txtMsg)
            TextBoxXRnd.Select()
            Exit Sub
        End If

        txtMsg = "MinG"
        If IsNumeric(TextBoxMinG.Text) Then
            If CDbl(TextBoxMinG.Text) <= 0 Then
                MessageInvalidInput(txtMsg)
                TextBoxMinG.Select()
                Exit Sub
            End If
        Else
            MessageInvalidInput(txtMsg)
            TextBoxMinG.Select()
            Exit Sub
        End If

        EntryOK = True
    End Sub
    ''' <summary>
    ''' Reads every field with CDbl and does no checks of its own. Non-numeric text in any box,
    ''' including the goal and CYExcess boxes, makes CDbl throw, so it relies on CheckInputs and
    ''' CheckSettings having passed.
    ''' </summary>
    Public Sub Calculate()
        Dim usrResponse As String
        If CalculateEnabled = False Then
            Exit Sub
        End If
        ' Polarity is reset first so a non-polar family does not keep True from a previous run.
        ' Only CapMP (index 2) and DioM (index 3) set it.
        Polarity = False
        If ComboBoxFamily.SelectedIndex = 1 Then
            TwoPinCalc.LandPrefix = TwoPinCalc.CapMFamily
        ElseIf ComboBoxFamily.SelectedIndex = 2 Then
            TwoPinCalc.LandPrefix = TwoPinCalc.CapMPFamily
            Polarity = True
        ElseIf ComboBoxFamily.SelectedIndex = 3 Then
            TwoPinCalc.LandPrefix = TwoPinCalc.DioMFamily
            Polarity = True
        ElseIf ComboBoxFamily.SelectedIndex = 4 Then
            TwoPinCalc.LandPrefix = TwoPinCalc.IndMFamily
        ElseIf ComboBoxFamily.SelectedIndex = 5 Then
            TwoPinCalc.LandPrefix = TwoPinCalc.IndPFamily
        Else
            TwoPinCalc.LandPrefix = TwoPinCalc.ResMFamily
        End If
        TwoPinCalc.L1min = CDbl(TextBoxLmin.Text)
        TwoPinCalc.L1max = CDbl(TextBoxLmax.Text)
        TwoPinCalc.T1min = CDbl(TextBoxTmin.Text)
        TwoPinCalc.T1max = CDbl(TextBoxTmax.Text)
        ' The TW boxes feed W1min/W1max, and the W boxes feed Bmin/Bmax.
        TwoPinCalc.W1min = CDbl(TextBoxTWmin.Text)
        TwoPinCalc.W1max = CDbl(TextBoxTWmax.Text)
        TwoPinCalc.Bmin = CDbl(TextBoxWmin.Text)
        TwoPinCalc.Bmax = CDbl(TextBoxWmax.Text)
        TwoPinCalc.Hmax = CDbl(TextBoxHmax.Text)
        If CheckBoxSettings.Checked = True Then
            TwoPinCalc.UseMySettings = "T"
        Else
            TwoPinCalc.UseMySettings = "F"
        End If
        TwoPinCalc.Xrnd = CDbl(TextBoxXRnd.Text)
        TwoPinCalc.ZGrnd = CDbl(TextBoxZGRnd.Text)
        TwoPinCalc.FabTol = CDbl(TextBoxFabTol.Text)
        TwoPinCalc.AsyTol = CDbl(TextBoxAsyTol.Text)
        TwoPinCalc.MinG = CDbl(TextBoxMinG.Text)
        TwoPinCalc.IncludeHeight = CheckBoxHinName.Checked
        ' Indices 0 to 2 map to their letters. Index 3 and an unselected combo (-1) both use
        ' usrNameSuffix.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            TwoPinCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            TwoPinCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            TwoPinCalc.Environment = "L"
        Else
            TwoPinCalc.Environment = usrNameSuffix
        End If
        TwoPinCalc.CYExcess = CDbl(TextBoxCYExcess.Text)
        ' The heel goal feeds OutsideGoal and the toe goal feeds InsideGoal. The result fields
        ' below keep the same pairing.
        TwoPinCalc.OutsideGoal = CDbl(TextBoxHeelGoal.Text)
        TwoPinCalc.InsideGoal = CDbl(TextBoxToeGoal.Text)
        TwoPinCalc.SideGoal = CDbl(TextBoxSideGoal.Text)

        ' Everything read back below (S1, goals, R1/R2, TrimHeel, LandName) comes from this call.
        Call TwoPinCalc.CalculateIPC()

        txtSmin.Text = TwoPinCalc.S1min.ToString("0.00")
        txtSmax.Text = TwoPinCalc.S1max.ToString("0.00")

        TrimHeel = TwoPinCalc.TrimHeel
        LandName = TwoPinCalc.LandName

        ' Chooses how much silkscreen outline to draw. With G1min 0.5, R2 1.2 and X1 1.0, the gap
        ' R2-X1 is 0.2, so neither is drawn. With G1min 0.8 and the same gap, only R1 is drawn. A
        ' gap of 0.5 draws both, whatever G1min is.
        If TwoPinCalc.G1min < 0.6 And TwoPinCalc.R2 - TwoPinCalc.X1 < 0.4 Then
            DrawR1 = False
            DrawR2 = False
        ElseIf TwoPinCalc.R2 - TwoPinCalc.X1 >= 0.4 Then
            DrawR1 = True
            DrawR2 = True
        Else
            DrawR1 = True
            DrawR2 = False
        End If

        ' A custom environment (index 3) saves its index, goals and CYExcess in slots 2 to 6 so
        ' AssignProcess can restore them later.
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            MLDProc(2) = ComboBoxEnvironment.SelectedIndex
            MLDProc(4) = CDbl(TextBoxToeGoal.Text)
            MLDProc(3) = CDbl(TextBoxHeelGoal.Text)
            MLDProc(5) = CDbl(TextBoxSideGoal.Text)
            MLDProc(6) = CDbl(TextBoxCYExcess.Text)
        End If
        If CheckBoxSettings.Checked = True Then
            ' CheckState.Checked converts to 1, so slot 1 holds 1 here. Slots 7 to 11 are the
            ' values AssignProcess shows when the box is checked.
            MLDProc(1) = CInt(CheckBoxSettings.CheckState)
            MLDProc(7) = CDbl(TextBoxFabTol.Text)
            MLDProc(8) = CDbl(TextBoxAsyTol.Text)
            MLDProc(9) = CDbl(TextBoxXRnd.Text)
            MLDProc(10) = CDbl(TextBoxZGRnd.Text)
            MLDProc(11) = CDbl(TextBoxMinG.Text)
        End If
        ' Calculate stays disabled after a run until CheckInputs enables it again.
        ButtonCalculate.Enabled = False
        txtOutSideGoal.Text = TextBoxHeelGoal.Text
        txtInsideGoal.Text = TextBoxToeGoal.Text
        txtSideGoal.Text = TextBoxSideGoal.Text
        txtHeelMin.Text = TwoPinCalc.OutsideMin.ToString("0.00")
        txtHeelMax.Text = TwoPinCalc.OutsideMax.ToString("0.00")
        txtToeMin.Text = TwoPinCalc.InsideMin.ToString("0.00")
        txtToeMax.Text = TwoPinCalc.InsideMax.ToString("0.00")
        txtSideMin.Text = TwoPinCalc.SideMin.ToString("0.00")
        txtSideMax.Text = TwoPinCalc.SideMax.ToString("0.00")
        txtG1min.Text = TwoPinCalc.G1min.ToString("0.00")
        txtZ1max.Text = TwoPinCalc.Z1max.ToString("0.00")
        txtX1.Text = TwoPinCalc.X1.ToString("0.00")
        txtY1.Text = TwoPinCalc.Y1.ToString("0.00")
        txtC1.Text = TwoPinCalc.C1.ToString("0.00")
        txtV1.Text = TwoPinCalc.V1.ToString("0.00")
        txtV2.Text = TwoPinCalc.V2.ToString("0.00")
        ToolBarButtonPrint.Enabled = True
        ' The warning panel is hidden and txtWarning emptied before this run's warnings are
        ' gathered, so old messages do not carry over.
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""

        ' For a searched land, VerifyMLD returns text describing differences from the stored land.
        ' Empty text means no difference. Non-empty text is wrapped with TwoPinCalc's SWVersion
        ' and BuildDate.
        If MainForm1.InputFromSearch = True Or InputFromlocalSearch = True Then
            usrResponse = TwoPinCalc.VerifyMLD()
            If usrResponse <> "" Then
                usrResponse = Messages.MessageLandDifference(TwoPinCalc.SWVersion, TwoPinCalc.BuildDate, usrResponse)
                txtWarning = txtWarning + usrResponse
            End If
            ' A main search shows MainForm1.LandName under the view title. A local search shows
            ' SearchLandName under the calculation title. A local entry, handled in the Else
            ' branch, uses the computed LandName.
            If MainForm1.InputFromSearch = True Then
                TextBoxlandName.Text = MainForm1.LandName
                Wizard.DecalName = MainForm1.LandName
                Wizard.PartName = MainForm1.LandName
                Me.Text = TitleView & TitleType & MainForm1.LandName
            Else
                TextBoxlandName.Text = SearchLandName
                Wizard.DecalName = SearchLandName
                Wizard.PartName = SearchLandName
                Me.Text = TitleCalc & TitleType & SearchLandName
            End If
        Else
            TextBoxlandName.Text = LandName
            Wizard.DecalName = LandName
            Wizard.PartName = LandName
            Me.Text = TitleCalc & TitleType & LandName
        End If


        ' The Wizard is offered only to a librarian, only for a non-searched part, and only while
        ' the viewer group is visible.
        If MainForm1.InputFromSearch = False And MainForm1.OptionLibrarian = True Then
            If GroupBoxVeiwer.Visible = True Then ToolBarButtonWizard.Enabled = True
        End If

        If TrimHeel = True Then
            txtWarning = txtWarning & "Heel is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If

        ' No outline clears R1/R2. Both flags show the computed values. R1 alone shows a fixed
        ' "0.20" for R1 beside the computed R2.
        If DrawR1 = False Then
            txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline." & vbCrLf & vbCrLf
            txtR1.Text = ""
            txtR2.Text = ""
        ElseIf DrawR2 = True Then
            txtR1.Text = TwoPinCalc.R1.ToString("0.00")
            txtR2.Text = TwoPinCalc.R2.ToString("0.00")
        Else
            txtR1.Text = "0.20"
            txtR2.Text = TwoPinCalc.R2.ToString("0.00")
        End If

        ' The message panel appears only when at least one warning was added: a land difference,
        ' heel trimming, or an outline too small to draw.
        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub

End Class
