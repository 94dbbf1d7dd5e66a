' Fills in, checks and runs the two-pin land-pattern calculation for the CAE form. ParseProcess
' copies the two-row process table from MainForm1 into CAEProc and pulls out the user environment
' suffix. AssignProcess and SetEnvironment then pick a row from the height text and load either
' built-in defaults or stored user values into the form. CheckEnvironment and CheckSettings set
' EntryOK after testing those fields. Calculate pushes the inputs into
' ModuleTwoPinCalc.TwoPinCalc, runs CalculateIPC, shows the results and warnings, and writes
' user-entered environment and settings back into CAEProc.
Imports System.Array
Partial Public Class CAE
    Inherits System.Windows.Forms.Form

    Public Sub ParseProcess()
        Dim TokenChar() As Char
        Dim TokenString As String
        Dim J1 As Integer
        Dim J2 As Integer

        ' Copies rows 1–2, columns 1–28 of MainForm1.refCAEProc, so any user values Calculate
        ' stored earlier in CAEProc are replaced.
        For J1 = 1 To 2
            For J2 = 1 To 28
                CAEProc(J1, J2) = MainForm1.refCAEProc(J1, J2)
            Next
        Next
        TokenString = MainForm1.usrNameSuffix
        Dim TokenArray() As String
        Dim E1 As Exception
        ' Splitting on both ';' and '=' makes element 1 the text after the first separator, e.g.
        ' "Name=X;Y" gives {"Name","X","Y"} and usrNameSuffix becomes "X".
        TokenChar = New Char() {";"c, "="c}
        Try
            TokenArray = TokenString.Split(TokenChar)
            usrNameSuffix = TokenArray(1)
            FatalError = False
        Catch E1
            FatalError = True
            MainForm1.strParseError = TokenString
            RaiseEvent CAEParseFail()
        End Try
    End Sub

    Public Sub AssignProcess()
        ' Process is the CAEProc row used for every lookup below; GetCAEProcess chooses it from
        ' the height text.
        Process = ModuleTwoPinCalc.TwoPinCalc.GetCAEProcess(TextBoxHmax.Text)
        ' GenVar(2) letters M, N, L and U map to environment indices 0–3, the same order Calculate
        ' maps back to M, N, L and usrNameSuffix. Any other letter falls back to the index stored
        ' in column 2 of the row, which Calculate writes when the user environment is used.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ComboBoxEnvironment.SelectedIndex = CInt(CAEProc(Process, 2))
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment
        ' Columns CAEProcessStart+12 to +16 hold the default FabTol, AsyTol, XRnd, ZGRnd and MinG.
        ' Columns 7 to 11 hold the user's own values in the same order. The checkbox decides which
        ' set is shown and whether the fields can be edited.
        If CheckBoxSettings.Checked = False Then
            TextBoxFabTol.Enabled = False
            TextBoxFabTol.Text = CAEProc(Process, CAEProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Enabled = False
            TextBoxAsyTol.Text = CAEProc(Process, CAEProcessStart + 13).ToString("0.00")
            TextBoxZGRnd.Enabled = False
            TextBoxXRnd.Text = CAEProc(Process, CAEProcessStart + 14).ToString("0.00")
            TextBoxMinG.Enabled = False
            TextBoxZGRnd.Text = CAEProc(Process, CAEProcessStart + 15).ToString("0.00")
            TextBoxXRnd.Enabled = False
            TextBoxMinG.Text = CAEProc(Process, CAEProcessStart + 16).ToString("0.00")
        Else
            TextBoxFabTol.Enabled = True
            TextBoxFabTol.Text = CAEProc(Process, 7).ToString("0.00")
            TextBoxAsyTol.Enabled = True
            TextBoxAsyTol.Text = CAEProc(Process, 8).ToString("0.00")
            TextBoxXRnd.Enabled = True
            TextBoxXRnd.Text = CAEProc(Process, 9).ToString("0.00")
            TextBoxZGRnd.Enabled = True
            TextBoxZGRnd.Text = CAEProc(Process, 10).ToString("0.00")
            TextBoxMinG.Enabled = True
            TextBoxMinG.Text = CAEProc(Process, 11).ToString("0.00")
        End If
        ' GenVar(1) = "T" turns on the height-in-name option, which Calculate passes on as
        ' IncludeHeight.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub

    Public Sub ResetProcess()
        ' Clears only the five settings fields; their Enabled state stays as AssignProcess left
        ' it.
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinG.Text = ""
    End Sub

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
        ' When the input came from a search, ZENVEREXLand is kept rather than blanked.
        If Not MainForm1.InputFromSearch Then MainForm1.ZENVEREXLand = ""
        ' Print and wizard stay off until Calculate enables them again after a run; the calculate
        ' button is switched off here as well.
        Buttondemo.Enabled = True
        ButtonReset.Enabled = True
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub

    Public Sub SetEnvironment()
        ' The row is picked the same way as in AssignProcess, so the goals come from the same row
        ' as the settings.
        Process = ModuleTwoPinCalc.TwoPinCalc.GetCAEProcess(TextBoxHmax.Text)
        ' Each built-in environment has a block of four columns starting at CAEProcessStart, in
        ' the order toe, heel, side, courtyard excess. Index 0 uses offsets 0–3, index 1 offsets
        ' 4–7 and index 2 offsets 8–11. The panel is locked because these values are fixed.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = CAEProc(Process, CAEProcessStart).ToString("0.00")
            TextBoxHeelGoal.Text = CAEProc(Process, CAEProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = CAEProc(Process, CAEProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = CAEProc(Process, CAEProcessStart + 3).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = CAEProc(Process, CAEProcessStart + 4).ToString("0.00")
            TextBoxHeelGoal.Text = CAEProc(Process, CAEProcessStart + 5).ToString("0.00")
            TextBoxSideGoal.Text = CAEProc(Process, CAEProcessStart + 6).ToString("0.00")
            TextBoxCYExcess.Text = CAEProc(Process, CAEProcessStart + 7).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = CAEProc(Process, CAEProcessStart + 8).ToString("0.00")
            TextBoxHeelGoal.Text = CAEProc(Process, CAEProcessStart + 9).ToString("0.00")
            TextBoxSideGoal.Text = CAEProc(Process, CAEProcessStart + 10).ToString("0.00")
            TextBoxCYExcess.Text = CAEProc(Process, CAEProcessStart + 11).ToString("0.00")
        Else
            PanelEnvironment.Enabled = True
            TextBoxToeGoal.Text = CAEProc(Process, 3).ToString("0.00")
            TextBoxHeelGoal.Text = CAEProc(Process, 4).ToString("0.00")
            TextBoxSideGoal.Text = CAEProc(Process, 5).ToString("0.00")
            TextBoxCYExcess.Text = CAEProc(Process, 6).ToString("0.00")
        End If
    End Sub

    Public Sub ResetEnvironment()
        ' Clears the goal inputs together with the toe, heel and side min/max results derived from
        ' them, so no earlier result stays next to new goals.
        TextBoxToeGoal.Text = ""
        TextBoxHeelGoal.Text = ""
        TextBoxSideGoal.Text = ""
        TextBoxCYExcess.Text = ""
        txtToeMin.Text = ""
        txtToeMax.Text = ""
        txtHeelMin.Text = ""
        txtHeelMax.Text = ""
        txtSideMin.Text = ""
        txtSideMax.Text = ""
    End Sub

    Public Sub CheckEnvironment()

        ' EntryOK stays False unless every check passes. Checks run in this order and stop at the
        ' first failure, which names the field and selects its text for re-entry.
        EntryOK = False

        ' Only numeric form is tested here, so zero or negative goals pass.
        If IsNumeric(TextBoxCYExcess.Text) = False Then
            ModuleMessages.Messages.MessageInvalidInput("Cortyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxToeGoal.Text) = False Then
            ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxHeelGoal.Text) = False Then
            ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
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

    Public Sub CheckSettings()

        ' Follows the same pattern as CheckEnvironment; txtMsg carries the field label into the
        ' message.
        EntryOK = False
        txtMsg = "Fab Tol"

        ' Tolerances and MinG must be numeric and strictly positive; for example, 0 and -0.1 are
        ' rejected.
        If IsNumeric(TextBoxFabTol.Text) = True Then
            If CDbl(TextBoxFabTol.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxFabTol.SelectAll()
                TextBoxFabTol.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxFabTol.SelectAll()
            TextBoxFabTol.Select()
            Exit Sub
        End If

        txtMsg = "Asy Tol"

        If IsNumeric(TextBoxAsyTol.Text) = True Then
            If CDbl(TextBoxAsyTol.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAsyTol.SelectAll()
                TextBoxAsyTol.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAsyTol.SelectAll()
            TextBoxAsyTol.Select()
            Exit Sub
        End If

        txtMsg = "C/Y Round"

        ' Round-off values must lie between 0.01 and 0.5 inclusive. For example, 0.05 passes while
        ' 0.005 and 0.6 fail. Non-numeric text also gets the round-off message.
        If IsNumeric(TextBoxZGRnd.Text) = True Then
            If CDbl(TextBoxZGRnd.Text) > 0.5 Or CDbl(TextBoxZGRnd.Text) < 0.01 Then
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxZGRnd.SelectAll()
                TextBoxZGRnd.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxZGRnd.SelectAll()
            TextBoxZGRnd.Select()
            Exit Sub
        End If

        ' The X round-off field gets the same range check.
        If IsNumeric(TextBoxXRnd.Text) = True Then
            If CDbl(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then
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

        txtMsg = "MinG"

        If IsNumeric(TextBoxMinG.Text) = True Then
            If CDbl(TextBoxMinG.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinG.SelectAll()
                TextBoxMinG.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxMinG.SelectAll()
            TextBoxMinG.Select()
            Exit Sub
        End If

        EntryOK = True

    End Sub

    Public Sub Calculate()

        ' CalculateEnabled gates the whole run; when it is False, nothing is read or changed.
        If CalculateEnabled = False Then
            Exit Sub
        End If

        ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.CAPAEFamily
        ' When exactly one of L, S and T is not an input, its min/max pair is sent as 0.0. After
        ' CalculateIPC, the L, S and T results are read back from the module, so they show
        ' whatever values it then holds.
        If InputL = True And InputS = True And InputT = False Then
            ModuleTwoPinCalc.TwoPinCalc.L1min = CDbl(TextBoxLmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.L1max = CDbl(TextBoxLmax.Text)
            ModuleTwoPinCalc.TwoPinCalc.S1min = CDbl(TextBoxSmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.S1max = CDbl(TextBoxSmax.Text)
            ModuleTwoPinCalc.TwoPinCalc.T1min = 0.0
            ModuleTwoPinCalc.TwoPinCalc.T1max = 0.0
        ElseIf InputL = True And InputS = False And InputT = True Then
            ModuleTwoPinCalc.TwoPinCalc.L1min = CDbl(TextBoxLmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.L1max = CDbl(TextBoxLmax.Text)
            ModuleTwoPinCalc.TwoPinCalc.S1min = 0.0
            ModuleTwoPinCalc.TwoPinCalc.S1max = 0.0
            ModuleTwoPinCalc.TwoPinCalc.T1min = CDbl(TextBoxTmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.T1max = CDbl(TextBoxTmax.Text)
        ElseIf InputL = False And InputS = True And InputT = True Then
            ModuleTwoPinCalc.TwoPinCalc.L1min = 0.0
            ModuleTwoPinCalc.TwoPinCalc.L1max = 0.0
            ModuleTwoPinCalc.TwoPinCalc.S1min = CDbl(TextBoxSmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.S1max = CDbl(TextBoxSmax.Text)
            ModuleTwoPinCalc.TwoPinCalc.T1min = CDbl(TextBoxTmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.T1max = CDbl(TextBoxTmax.Text)
        Else
            ModuleTwoPinCalc.TwoPinCalc.L1min = CDbl(TextBoxLmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.L1max = CDbl(TextBoxLmax.Text)
            ModuleTwoPinCalc.TwoPinCalc.S1min = CDbl(TextBoxSmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.S1max = CDbl(TextBoxSmax.Text)
            ModuleTwoPinCalc.TwoPinCalc.T1min = CDbl(TextBoxTmin.Text)
            ModuleTwoPinCalc.TwoPinCalc.T1max = CDbl(TextBoxTmax.Text)
        End If

        ModuleTwoPinCalc.TwoPinCalc.W1min = CDbl(TextBoxWmin.Text)
        ModuleTwoPinCalc.TwoPinCalc.W1max = CDbl(TextBoxWmax.Text)
        ModuleTwoPinCalc.TwoPinCalc.Amax = CDbl(TextBoxABmax.Text)
        ModuleTwoPinCalc.TwoPinCalc.Hmax = CDbl(TextBoxHmax.Text)
        ' The settings choice is passed as the string "T" or "F".
        If CheckBoxSettings.Checked = True Then
            ModuleTwoPinCalc.TwoPinCalc.UseMySettings = "T"
        Else
            ModuleTwoPinCalc.TwoPinCalc.UseMySettings = "F"
        End If

        ModuleTwoPinCalc.TwoPinCalc.Xrnd = CDbl(TextBoxXRnd.Text)
        ModuleTwoPinCalc.TwoPinCalc.ZGrnd = CDbl(TextBoxZGRnd.Text)
        ModuleTwoPinCalc.TwoPinCalc.FabTol = CDbl(TextBoxFabTol.Text)
        ModuleTwoPinCalc.TwoPinCalc.AsyTol = CDbl(TextBoxAsyTol.Text)
        ModuleTwoPinCalc.TwoPinCalc.MinG = CDbl(TextBoxMinG.Text)
        ModuleTwoPinCalc.TwoPinCalc.IncludeHeight = CheckBoxHinName.Checked
        ' Indices 0–2 map to M, N and L. The user environment sends usrNameSuffix, which
        ' ParseProcess sets, so ParseProcess must have run first.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            ModuleTwoPinCalc.TwoPinCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            ModuleTwoPinCalc.TwoPinCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            ModuleTwoPinCalc.TwoPinCalc.Environment = "L"
        Else
            ModuleTwoPinCalc.TwoPinCalc.Environment = usrNameSuffix
        End If
        ModuleTwoPinCalc.TwoPinCalc.CYExcess = CDbl(TextBoxCYExcess.Text)
        ModuleTwoPinCalc.TwoPinCalc.OutsideGoal = CDbl(TextBoxToeGoal.Text)
        ModuleTwoPinCalc.TwoPinCalc.InsideGoal = CDbl(TextBoxHeelGoal.Text)
        ModuleTwoPinCalc.TwoPinCalc.SideGoal = CDbl(TextBoxSideGoal.Text)
        ' All fields above must be set before this call; the results are read back from the same
        ' module fields right after it.
        ModuleTwoPinCalc.TwoPinCalc.CalculateIPC()
        txtLmin.Text = ModuleTwoPinCalc.TwoPinCalc.L1min.ToString("0.00")
        txtLmax.Text = ModuleTwoPinCalc.TwoPinCalc.L1max.ToString("0.00")
        txtSmin.Text = ModuleTwoPinCalc.TwoPinCalc.S1min.ToString("0.00")
        txtSmax.Text = ModuleTwoPinCalc.TwoPinCalc.S1max.ToString("0.00")
        txtTmin.Text = ModuleTwoPinCalc.TwoPinCalc.T1min.ToString("0.00")
        txtTmax.Text = ModuleTwoPinCalc.TwoPinCalc.T1max.ToString("0.00")
        TrimHeel = ModuleTwoPinCalc.TwoPinCalc.TrimHeel
        LandName = ModuleTwoPinCalc.TwoPinCalc.LandName
        ' Chooses the row for storing user values: heights below 10 use row 1, all others row 2.
        ' For example, Hmax 6.5 goes to row 1 and 10 goes to row 2.
        Dim W2 As Integer = 2
        If CDbl(TextBoxHmax.Text) < 10 Then
            W2 = 1
        End If
        ' Only the user environment stores its goals, in columns 2 to 6, where AssignProcess and
        ' SetEnvironment read them. Built-in environments leave the row unchanged.
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            CAEProc(W2, 2) = ComboBoxEnvironment.SelectedIndex
            CAEProc(W2, 3) = CDbl(TextBoxToeGoal.Text)
            CAEProc(W2, 4) = CDbl(TextBoxHeelGoal.Text)
            CAEProc(W2, 5) = CDbl(TextBoxSideGoal.Text)
            CAEProc(W2, 6) = CDbl(TextBoxCYExcess.Text)
        End If
        ' Column 1 gets CheckState (1 for Checked) and columns 7 to 11 get the user's settings, in
        ' the order AssignProcess reads them.
        If CheckBoxSettings.Checked = True Then
            CAEProc(W2, 1) = CheckBoxSettings.CheckState
            CAEProc(W2, 7) = CDbl(TextBoxFabTol.Text)
            CAEProc(W2, 8) = CDbl(TextBoxAsyTol.Text)
            CAEProc(W2, 9) = CDbl(TextBoxXRnd.Text)
            CAEProc(W2, 10) = CDbl(TextBoxZGRnd.Text)
            CAEProc(W2, 11) = CDbl(TextBoxMinG.Text)
        End If

        ToolBarButtonPrint.Enabled = True
        ButtonCalculate.Enabled = False

        ButtonMsgboxSize.ImageIndex = 1
        PanelMsgbox.Size = New System.Drawing.Size(120, 384)
        txtG1min.Text = ModuleTwoPinCalc.TwoPinCalc.G1min.ToString("0.00")
        txtZ1max.Text = ModuleTwoPinCalc.TwoPinCalc.Z1max.ToString("0.00")
        txtOutSideGoal.Text = TextBoxToeGoal.Text
        txtInsideGoal.Text = TextBoxHeelGoal.Text
        txtSideGoal.Text = TextBoxSideGoal.Text
        txtToeMin.Text = ModuleTwoPinCalc.TwoPinCalc.OutsideMin.ToString("0.00")
        txtToeMax.Text = ModuleTwoPinCalc.TwoPinCalc.OutsideMax.ToString("0.00")
        txtHeelMin.Text = ModuleTwoPinCalc.TwoPinCalc.InsideMin.ToString("0.00")
        txtHeelMax.Text = ModuleTwoPinCalc.TwoPinCalc.InsideMax.ToString("0.00")
        txtSideMin.Text = ModuleTwoPinCalc.TwoPinCalc.SideMin.ToString("0.00")
        txtSideMax.Text = ModuleTwoPinCalc.TwoPinCalc.SideMax.ToString("0.00")
        txtX1.Text = ModuleTwoPinCalc.TwoPinCalc.X1.ToString("0.00")
        txtY1.Text = ModuleTwoPinCalc.TwoPinCalc.Y1.ToString("0.00")
        txtC1.Text = ModuleTwoPinCalc.TwoPinCalc.C1.ToString("0.00")
        txtV1.Text = ModuleTwoPinCalc.TwoPinCalc.V1.ToString("0.00")
        txtV2.Text = ModuleTwoPinCalc.TwoPinCalc.V2.ToString("0.00")
        txtR1.Text = ModuleTwoPinCalc.TwoPinCalc.R1.ToString("0.00")
        ' R2 is shown with the same text as R1.
        txtR2.Text = txtR1.Text
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        ' Warnings are rebuilt on every run; the panel reappears only if a step below adds text.
        txtWarning = ""
        ' Input from a search, whether from the main form or from this form, is compared with the
        ' stored pattern by VerifyCAE. A non-empty difference text is wrapped with the module's
        ' version and build date before being added.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            Dim W1 As String = ModuleTwoPinCalc.TwoPinCalc.VerifyCAE()
            If Not W1 = "" Then
                W1 = ModuleMessages.Messages.MessageLandDifference(ModuleTwoPinCalc.TwoPinCalc.SWVersion, ModuleTwoPinCalc.TwoPinCalc.BuildDate, W1)
                txtWarning += W1
            End If
            ' A main search uses its stored land name with the view title. A local search uses
            ' SearchLandName with the calculate title. Otherwise the name produced by the
            ' calculation is used.
            If MainForm1.InputFromSearch Then
                TextBoxlandName.Text = MainForm1.LandName
                ModuleWizard.Wizard.DecalName = MainForm1.LandName
                ModuleWizard.Wizard.PartName = MainForm1.LandName
                Me.Text = TitleView & TitleType & MainForm1.LandName
            Else
                TextBoxlandName.Text = SearchLandName
                ModuleWizard.Wizard.DecalName = SearchLandName
                ModuleWizard.Wizard.PartName = SearchLandName
                Me.Text = TitleCalc & TitleType & SearchLandName
            End If
        Else
            TextBoxlandName.Text = LandName
            ModuleWizard.Wizard.DecalName = LandName
            ModuleWizard.Wizard.PartName = LandName
            Me.Text = TitleCalc & TitleType & LandName
        End If

        ' The wizard is offered only when the input is not from the main search, the librarian
        ' option is on and the viewer group is visible.
        If Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian And GroupBoxVeiwer.Visible = True Then
            ToolBarButtonWizard.Enabled = True
        End If

        ' When the module reports TrimHeel, a fixed note is added to the warnings.
        If TrimHeel = True Then
            txtWarning += "Heel is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If

        ' The message panel is shown only when at least one warning was collected.
        If Not txtWarning = "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub

End Class
