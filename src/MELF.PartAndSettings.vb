' Drives the MELF land-pattern input form: it loads process settings and part dimensions into the
' controls, validates them, and runs the calculate, plot and draw sequence. Reset calls
' ParseProcess to copy the reference process array and name suffix from MainForm1. Demo then
' either extracts a part and process handed over in MainForm1.ZENVEREXComponent or fills sample
' dimensions, and FirstDraw does the first calculation and view setup. Later edits go through
' ComponentChanged or SettingChanged, which clear results and gate buttons, while OK and
' ButtonCalculate rerun the checks. The shared flags EntryOK, CalculateEnabled, PlotEnabled,
' EnableFirstDraw and InputFromLocalSearch decide which steps run; each check sets EntryOK and its
' caller stops when it is False.
Option Strict Off
Option Explicit On
Imports System.Math
Imports ELMEDEX.ModuleTwoPinCalc.TwoPinCalc
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleMessages.Messages
Partial Public Class MELF
    Inherits System.Windows.Forms.Form
    ' Inputs:  MELF
    ' Outputs: MELFProc()
    '    ZENVEREX Input form code for Metal Electrode Leadless Face(melf)
    '           classes of components
    'Date Created:  1/31/98
    'Revisions: 4/23/98,5/17/98,06/05/98,6/29/98
    Public Sub ExtractZENVEREXProcess()
        ' Loads a parsed process into the settings and environment controls. The process string
        ' goes into txtProcess before ExtractProcess parses it, and an ExtractError marks the load
        ' as fatal, which makes Demo clear MainForm1.ZENVEREXComponent.
        txtProcess = ZENVEREXProcess
        Call ExtractProcess()
        If ExtractError Then
            FatalError = True
            MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
            Exit Sub
        Else
            ' A value of "T" checks the box and any other value unchecks it; an actual change
            ' fires CheckBoxSettings_CheckedChanged, which runs AssignProcess and refills the
            ' tolerance boxes from MELFProc, so the parsed values written below must come after
            ' this step to stay on screen.
            If UseMySettings = "T" Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If
            ' The letters M, N and L select indexes 0 to 2 with the goal panel locked, and any
            ' other letter selects index 3 and unlocks it; when reached from Demo, EnableFirstDraw
            ' is True and CalculateEnabled is False, so the combo's change handler neither
            ' rewrites the goal boxes nor recalculates.
            If Environment = "M" Then
                ComboBoxEnvironment.SelectedIndex = 0 'Most dense
                PanelEnvironment.Enabled = False
            ElseIf Environment = "N" Then
                ComboBoxEnvironment.SelectedIndex = 1 'Nominal
                PanelEnvironment.Enabled = False
            ElseIf Environment = "L" Then
                ComboBoxEnvironment.SelectedIndex = 2 'Least dense
                PanelEnvironment.Enabled = False
            Else
                ComboBoxEnvironment.SelectedIndex = 3 'User can set Environment
                PanelEnvironment.Enabled = True
            End If

            'Set fabrication and assembly tolerance
            TextBoxFabTol.Text = Format(FabTol, "0.00")
            ' Every value is shown with two decimals, so a parsed 0.1 appears as "0.10".
            TextBoxAsyTol.Text = Format(AsyTol, "0.00")

            ' Set the Rounding, Minimum gap and Courtyard excess values in the screen
            TextBoxZGRnd.Text = Format(ZGrnd, "0.00")
            TextBoxXRnd.Text = Format(Xrnd, "0.00")
            TextBoxMinG.Text = Format(MinG, "0.00")
            TextBoxCYExcess.Text = Format(CYExcess, "0.00")

            ' The toe, heel and side boxes take OutsideGoal, InsideGoal and SideGoal; they are
            ' written after the environment index is chosen, so these parsed goals, not the table
            ' values for that environment, are what the user sees.
            TextBoxToeGoal.Text = Format(OutsideGoal, "0.00")
            TextBoxHeelGoal.Text = Format(InsideGoal, "0.00")
            TextBoxSideGoal.Text = Format(SideGoal, "0.00")
        End If
        On Error Resume Next
    End Sub
    ''' <summary>
    ''' Lets the user pick a .plb library file; cancelling the dialog changes nothing. Enableload is
    ''' held False while the combo selection moves and GoSearch runs, and is set back to True on
    ''' both exit paths.
    ''' </summary>
    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        ' Loads Library
        Dim I As Integer

        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Enableload = False
            ' Each entry is selected in turn to compare it with the chosen file, so on a match the
            ' combo stays on that entry and the search runs on it.
            For I = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = I
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next
            ' New library selected
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' A new file is appended to the session list with a ";" separator, so "a.plb" becomes
            ' "a.plb;b.plb", and it also becomes the selected combo entry.
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
            Enableload = True
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Sort Search Result items
        Dim I As Integer
        Dim selected As Integer

        ' Only the index equal to e.Column matches, so the loop stores the clicked column in
        ' ListViewColumn and assigns a fresh ListSorter once; the sorter is detached again after
        ' the sort is applied.
        For I = 0 To ListView1.Columns.Count - 1
            selected = e.Column
            If selected = I Then
                ListViewColumn = I
                ListView1.ListViewItemSorter = New ListSorter()
                ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
            End If
        Next I
        ListView1.ListViewItemSorter = Nothing
    End Sub


    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    ''' <summary>
    ''' Pressing Enter in the result list commits exactly as the OK button does.
    ''' </summary>
    Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            OK()
        End If
    End Sub
    ''' <summary>
    ''' Commits the current entry. EntryOK and CalculateEnabled are cleared first, so any early exit
    ''' leaves calculation off. While a first draw is still pending, FirstDraw does the whole job.
    ''' Otherwise inputs are checked, and the process and environment are reloaded from the global
    ''' settings, except when the input came from a local search in preview mode; then the values
    ''' already on screen are only checked.
    ''' </summary>
    Sub OK()
        ButtonOK.Enabled = False
        EntryOK = False
        CalculateEnabled = False
        If Not EnablePreview Then
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            End If

            ButtonReset.Enabled = True
            CheckInputs()
            If Not EntryOK Then Exit Sub

            AssignProcess()
            CheckSettings()
            If Not EntryOK Then Exit Sub

            SetEnvironment()
        Else
            SetUpForView()
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            End If

            CheckInputs()
            If Not EntryOK Then Exit Sub

            If Not InputFromLocalSearch Then
                AssignProcess()
                CheckSettings()
                If Not EntryOK Then Exit Sub

                SetEnvironment()
            Else
                CheckSettings()
                If Not EntryOK Then Exit Sub

            End If
        End If

        ' Every branch that reaches this point validates the environment goals before Calculate
        ' runs.
        CheckEnvironment()
        If Not EntryOK Then Exit Sub

        CalculateEnabled = True
        Calculate()

        ' PlotEnabled stays False through Plot and DrawObject and becomes True only after a full
        ' pass, so Redraw calls from check box handlers draw nothing until a commit has completed.
        PlotEnabled = False
        Plot()

        ' Only input from a local search reinitialises the view and origin before drawing.
        If InputFromLocalSearch Then
            InitView()
            ResetOrigin()
        End If
        DrawObject()

        EnableFirstDraw = False 'After first draw, disable draw filter
        ButtonOK.Enabled = False 'Disable "OK" button if component type is changed
        PlotEnabled = True 'Enabled subsequent redraw if this is the first draw attempt
        PictureBoxViewer.Select()

    End Sub
    ''' <summary>
    ''' A family change and each dimension edit go through ComponentChanged, which invalidates the
    ''' previous result.
    ''' </summary>
    Private Sub ComboBoxFamily_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxFamily.SelectedIndexChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxLmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxLmin.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxLmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxLmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxSmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ComponentChanged()
    End Sub
    Private Sub TextBoxSmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ComponentChanged()
    End Sub

    Private Sub TextBoxTmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxTmin.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxTmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxTmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxWmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxWmin.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxWmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxWmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxHmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ComponentChanged()
    End Sub

    ''' <summary>
    ''' Invalidates the result after a component edit. It clears the land pattern, drops
    ''' InputFromLocalSearch so the next OK reloads the process, and locks the settings, environment
    ''' and Calculate until OK runs. With the component panel enabled, OK is enabled only when
    ''' MainForm1.OptionCalculator is set; otherwise it is always enabled.
    ''' </summary>
    Public Sub ComponentChanged()
        ResetLandPattern()
        ButtonReset.Enabled = True
        InputFromLocalSearch = False
        CalculateEnabled = False
        If PanelComponent.Enabled Then
            If MainForm1.OptionCalculator Then ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = True
        End If
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

    End Sub
    ''' <summary>
    ''' Tolerance, rounding, gap, courtyard and goal edits go through SettingChanged, which clears
    ''' results without locking the settings.
    ''' </summary>
    Private Sub TextBoxFabTol_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxFabTol.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxAsyTol_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxAsyTol.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxZGRnd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxZGRnd.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxXRnd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxXRnd.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinG_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub

    ''' <summary>
    ''' Switching the box reloads the five tolerance boxes from either the user columns or the
    ''' standard columns of MELFProc, replacing any typed values.
    ''' </summary>
    Private Sub CheckBoxSettings_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub

    ''' <summary>
    ''' During a first draw the environment values are not rewritten, so goals loaded by
    ''' ExtractZENVEREXProcess or FirstDraw survive. After a completed commit, EntryOK and
    ''' CalculateEnabled are both True, so picking Nominal reloads goals from MLFProcessStart+4 to
    ''' +7, revalidates, recalculates and redraws.
    ''' </summary>
    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
        If Not EnableFirstDraw Then    'Skip if it is just selecting environment from menu
            SetEnvironment()
            CheckEnvironment()
        End If
        If EntryOK And CalculateEnabled Then
            CheckInputs()
            If Not EntryOK Then Exit Sub

            CheckSettings()
            If Not EntryOK Then Exit Sub

            ' The goals now come from the combo, so the result is no longer treated as
            ' local-search input.
            InputFromLocalSearch = False
            Calculate()

            If PlotEnabled Then
                Plot()
                DrawObject()
            End If
            PictureBoxViewer.Select()
        End If
    End Sub
    Private Sub TextBoxCYExcess_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxCYExcess.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxToeGoal_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxToeGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxHeelGoal_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxHeelGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxSideGoal_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxSideGoal.TextChanged
        SettingChanged()
    End Sub

    ''' <summary>
    ''' ResetLandPattern disables Calculate, so enabling it must come afterwards. It is enabled only
    ''' while the viewer is shown, meaning a first draw has taken place.
    ''' </summary>
    Sub SettingChanged()
        ResetLandPattern()
        If PictureBoxViewer.Visible Then ButtonCalculate.Enabled = True
    End Sub
    ''' <summary>
    ''' Only settings and environment are rechecked here. CheckInputs is skipped because any
    ''' dimension edit runs ComponentChanged, which disables this button until OK is pressed.
    ''' </summary>
    Private Sub ButtonCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonCalculate.Click
        CheckSettings()
        If Not EntryOK Then Exit Sub

        CheckEnvironment()
        If Not EntryOK Then Exit Sub

        CalculateEnabled = True
        Calculate()
        Plot()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' Putting a layer on top also switches that layer on, so the top layer is always a visible
    ''' one.
    ''' </summary>
    Private Sub RadioButtonCompTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        If RadioButtonCompTop.Checked Then CheckBoxCompOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked Then CheckBoxGoalsOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked Then CheckBoxAsyOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked Then CheckBoxSilkOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonCYTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked Then CheckBoxCYOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonLandTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked Then CheckBoxLandOn.Checked = True
        Redraw()
    End Sub
    ''' <summary>
    ''' Hiding a layer clears its top radio, and SelectTop then chooses another visible layer; when
    ''' the component radio is still checked, SelectTop leaves it as is.
    ''' </summary>
    Private Sub CheckBoxComponent_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        If Not CheckBoxCompOn.Checked Then
            RadioButtonCompTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxGoals_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If Not CheckBoxGoalsOn.Checked Then
            RadioButtonGoalsTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxAsy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If Not CheckBoxAsyOn.Checked Then
            RadioButtonAsyTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxSilk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If Not CheckBoxSilkOn.Checked Then
            RadioButtonSilkTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxCY_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If Not CheckBoxCYOn.Checked Then
            RadioButtonCYTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxLand_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If Not CheckBoxLandOn.Checked Then
            RadioButtonLandTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    ''' <summary>
    ''' Repaints only after a completed draw, then returns focus to the viewer.
    ''' </summary>
    Sub Redraw()
        If PlotEnabled Then DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub
    ''' <summary>
    ''' Showing pin numbers forces the land layer on top, which through its radio handler also
    ''' switches the land layer on.
    ''' </summary>
    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        If CheckBoxPinNoOn.Checked Then
            RadioButtonLandTop.Checked = True
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxGridOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
        If CheckBoxGridOn.Checked Then
            txtGrid.Visible = True
            LabelGrid.Visible = True
        Else
            txtGrid.Visible = False
            LabelGrid.Visible = False
        End If
        Redraw()
    End Sub
    ''' <summary>
    ''' Toggles the message panel between 304 wide with image 0 and 120 wide with image 1; Reset
    ''' restores the narrow state.
    ''' </summary>
    Private Sub ButtonMsgboxSize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonMsgboxSize.Click
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            PanelMsgbox.Width = 304
        Else
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
        End If
    End Sub
    Private Sub PictureBoxViewer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PictureBoxViewer.Click
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' ParseProcess runs first and a FatalError returns before any control changes. Demo can clear
    ''' MainForm1.ZENVEREXComponent when extraction fails, so a failed part falls through to the
    ''' full editor reset below.
    ''' </summary>
    Public Sub Reset()
        ' Process parsing runs before any control changes, so a bad name suffix leaves the form
        ' untouched.
        ParseProcess()
        If FatalError Then Exit Sub

        ' Setting this before Demo makes the environment combo handler skip SetEnvironment while
        ' values load, and it sends a later OK through FirstDraw.
        EnableFirstDraw = True
        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False 'Clear batch process

        Call Demo()
        TabControl1.SelectedIndex = 0

        'FORM RESET (ASSEMBLER/BATCH)
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub

        'FILE RESET (EDITOR)
        If Not MainForm1.InputFromSearch Then
            ' The message panel and warning icon are cleared only when the form was not opened
            ' from a search, so search messages stay visible.
            PictureBoxWarn.Visible = False
            PanelMsgbox.Visible = False
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
            TextBoxMessage.Text = ""
        End If

        ' ClearInputs fires the dimension handlers, whose ComponentChanged enables OK; disabling
        ' OK at the end of this sequence turns it back off for the empty form.
        ButtonReset.Enabled = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        PanelComponent.Enabled = True
        ClearInputs()
        ResetProcess()
        ResetEnvironment()
        ResetLandPattern()
        Me.Text = TitleCalc & TitleType & "Untitled"
        ButtonOK.Enabled = False
        TextBoxLmin.Select()
    End Sub
    Sub Demo()
        ' With the search group shown, the preview says "Nothing Selected" and the last search
        ' string is cleared; otherwise the viewer is prepared instead.
        If GroupBoxSearch.Visible Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If
        CalculateEnabled = False
        Call ClearInputs()
        ' A handed-over part is extracted first and its process only when that succeeds; either
        ' failure blanks MainForm1.ZENVEREXComponent, which selects the sample part below and lets
        ' Reset continue with its editor reset.
        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            ExtractZENVEREXPart()
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
            Else
                Call ExtractZENVEREXProcess()
                If FatalError Then MainForm1.ZENVEREXComponent = ""
            End If
        End If

        If MainForm1.ZENVEREXComponent = "" Then
            ' Sample part: family index 1, L 3.30 to 3.70, T 0.41 to 0.55, W 1.60 to 1.70, with S
            ' left blank; Format turns 3.3 into "3.30".
            ComboBoxFamily.SelectedIndex = 1
            ComboBoxFamily.SelectedIndex = 1
            TextBoxLmin.Text = Format(3.3, "0.00")
            TextBoxLmax.Text = Format(3.7, "0.00")
            txtSmin.Text = ""
            txtSmax.Text = ""
            TextBoxTmin.Text = Format(0.41, "0.00")
            TextBoxTmax.Text = Format(0.55, "0.00")
            TextBoxWmin.Text = Format(1.6, "0.00")
            TextBoxWmax.Text = Format(1.7, "0.00")
        End If
        Call FirstDraw()

        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        ' CalculateEnabled is set True here whether or not FirstDraw reached its calculation.
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' Performs the first full pass. With no handed-over part and no local search input, the
    ''' default process is loaded: MELFProc(1) = 1 checks the settings box, then AssignProcess and
    ''' SetEnvironment fill the boxes. Otherwise the values already on screen are only validated.
    ''' The view is then forced to component-on-top with dimensions shown, and InitView and
    ''' ResetOrigin run before the first DrawObject.
    ''' </summary>
    Sub FirstDraw()
        CalculateEnabled = False

        CheckInputs()
        If Not EntryOK Then Exit Sub

        If MainForm1.ZENVEREXComponent = "" And Not InputFromLocalSearch Then
            If MELFProc(1) = 1 Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If
            AssignProcess()
            SetEnvironment()
        End If

        CheckSettings()
        If Not EntryOK Then Exit Sub

        ' The environment combo is unlocked even if the goal check below fails, so the user can
        ' pick another environment to correct it.
        ComboBoxEnvironment.Enabled = True
        CheckEnvironment()
        If Not EntryOK Then Exit Sub

        CalculateEnabled = True
        Calculate()

        'Initial demo set to view component top
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        Plot()
        InitView()
        ResetOrigin()
        DrawObject()

        'Enable subsequence graphic redraw after first draw attempt
        PlotEnabled = True
        EnableFirstDraw = False
    End Sub
    Sub SetEnvironment()

        ' The reference table holds four goals per environment, starting at MLFProcessStart: toe,
        ' heel, side and courtyard at offsets 0 to 3 for most dense, 4 to 7 for nominal and 8 to
        ' 11 for least dense. Any other index, including -1, reads the user goals from MELFProc(3)
        ' to MELFProc(6). Each write fires SettingChanged, which clears the land pattern.
        If ComboBoxEnvironment.SelectedIndex = 0 Then 'Most dense
            PanelEnvironment.Enabled = False 'Maximum material condition
            TextBoxToeGoal.Text = Format(MELFProc(MLFProcessStart), "0.00")
            TextBoxHeelGoal.Text = Format(MELFProc(MLFProcessStart + 1), "0.00")
            TextBoxSideGoal.Text = Format(MELFProc(MLFProcessStart + 2), "0.00")
            TextBoxCYExcess.Text = Format(MELFProc(MLFProcessStart + 3), "0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then 'Nominal
            PanelEnvironment.Enabled = False 'Nominal condition
            TextBoxToeGoal.Text = Format(MELFProc(MLFProcessStart + 4), "0.00")
            TextBoxHeelGoal.Text = Format(MELFProc(MLFProcessStart + 5), "0.00")
            TextBoxSideGoal.Text = Format(MELFProc(MLFProcessStart + 6), "0.00")
            TextBoxCYExcess.Text = Format(MELFProc(MLFProcessStart + 7), "0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then 'Least dense
            PanelEnvironment.Enabled = False 'Minimum material condition
            TextBoxToeGoal.Text = Format(MELFProc(MLFProcessStart + 8), "0.00")
            TextBoxHeelGoal.Text = Format(MELFProc(MLFProcessStart + 9), "0.00")
            TextBoxSideGoal.Text = Format(MELFProc(MLFProcessStart + 10), "0.00")
            TextBoxCYExcess.Text = Format(MELFProc(MLFProcessStart + 11), "0.00")
        Else 'User can set the Environment
            PanelEnvironment.Enabled = True
            TextBoxToeGoal.Text = Format(MELFProc(3), "0.00")
            TextBoxHeelGoal.Text = Format(MELFProc(4), "0.00")
            TextBoxSideGoal.Text = Format(MELFProc(5), "0.00")
            TextBoxCYExcess.Text = Format(MELFProc(6), "0.00")
        End If

    End Sub
    ''' <summary>
    ''' Blanks the goal boxes and range boxes but leaves the combo selection unchanged;
    ''' CheckEnvironment then fails until goals are reloaded.
    ''' </summary>
    Sub ResetEnvironment()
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
    Sub CheckEnvironment()
        ' EntryOK starts False, so each early exit reports failure. Fields are checked in the
        ' order courtyard, toe, heel, side, and only the first non-numeric one, an empty box
        ' included, gets a message and focus.
        EntryOK = False
        If Not IsNumeric(TextBoxCYExcess.Text) Then
            MessageInvalidInput("Courtyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxToeGoal.Text) Then
            MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxHeelGoal.Text) Then
            MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxSideGoal.Text) Then
            MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If

        EntryOK = True
    End Sub
    ''' <summary>
    ''' Picks the first visible layer in the order goals, assembly, silk, courtyard, land, and falls
    ''' back to the component. For example, hiding the assembly layer with goals off and silk on
    ''' puts silk on top.
    ''' </summary>
    Sub SelectTop()
        If Not RadioButtonCompTop.Checked Then
            If CheckBoxGoalsOn.Checked Then
                RadioButtonGoalsTop.Checked = True
            ElseIf CheckBoxAsyOn.Checked Then
                RadioButtonAsyTop.Checked = True
            ElseIf CheckBoxSilkOn.Checked Then
                RadioButtonSilkTop.Checked = True
            ElseIf CheckBoxCYOn.Checked Then
                RadioButtonCYTop.Checked = True
            ElseIf CheckBoxLandOn.Checked Then
                RadioButtonLandTop.Checked = True
            Else
                RadioButtonCompTop.Checked = True
            End If
        End If
    End Sub
    Sub ParseProcess()
        ' Parse process string extracted from Module Interface
        ' Assign process to internal variables
        Dim strProcess As String
        Dim parseArgs(1) As Char
        Dim strParse() As String
        Dim e As Exception
        Dim I, tmpEnvironment As Integer

        ' Entries 1 to 28 of the reference process are copied, so any edits made on this form are
        ' discarded on every Reset.
        For I = 1 To 28
            MELFProc(I) = MainForm1.refMELFProc(I)
        Next I

        strProcess = MainForm1.usrNameSuffix

        parseArgs(0) = ";"
        parseArgs(1) = "="
        Try
            'Split string based on ; and = signs
            strParse = strProcess.Split(parseArgs)
            'Assign name suffix from 2nd substring
            usrNameSuffix = strParse(1)
            FatalError = False
        Catch e
            FatalError = True
            MainForm1.strParseError = strProcess

            RaiseEvent MLFParseFail()
            Exit Sub
        End Try

    End Sub

    Sub AssignProcess()
        'Assign process from GlobalVariables to the component interface
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ComboBoxEnvironment.SelectedIndex = CInt(MELFProc(2))
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment
        'CheckBoxSettings
        If Not CheckBoxSettings.Checked Then
            TextBoxFabTol.Enabled = False
            TextBoxFabTol.Text = Format(MELFProc(MLFProcessStart + 12), "0.00")
            TextBoxAsyTol.Enabled = False
            TextBoxAsyTol.Text = Format(MELFProc(MLFProcessStart + 13), "0.00")
            TextBoxXRnd.Enabled = False
            TextBoxXRnd.Text = Format(MELFProc(MLFProcessStart + 14), "0.00")
            TextBoxZGRnd.Enabled = False
            TextBoxZGRnd.Text = Format(MELFProc(MLFProcessStart + 15), "0.00")
            TextBoxMinG.Enabled = False
            TextBoxMinG.Text = Format(MELFProc(MLFProcessStart + 16), "0.00")
        Else
            TextBoxFabTol.Enabled = True
            TextBoxFabTol.Text = Format(MELFProc(7), "0.00")
            TextBoxAsyTol.Enabled = True
            TextBoxAsyTol.Text = Format(MELFProc(8), "0.00")
            TextBoxXRnd.Enabled = True
            TextBoxXRnd.Text = Format(MELFProc(9), "0.00")
            TextBoxZGRnd.Enabled = True
            TextBoxZGRnd.Text = Format(MELFProc(10), "0.00")
            TextBoxMinG.Enabled = True
            TextBoxMinG.Text = Format(MELFProc(11), "0.00")
        End If

        ' GenVar(1) equal to "T" turns the name option on, and any other value turns it off.
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub
    Sub ResetProcess()

        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinG.Text = ""
    End Sub

    ''' <summary>
    ''' Blanks every result box and the land name, then disables print, wizard and Calculate until a
    ''' new calculation fills them; Demo and Reset stay available.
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
        ' Index -1 leaves no family selected; this change and each blanked dimension box with a
        ' change handler run ComponentChanged.
        ComboBoxFamily.SelectedIndex = -1
        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        txtSmin.Text = ""
        txtSmax.Text = ""
        TextBoxTmin.Text = ""
        TextBoxTmax.Text = ""
        TextBoxWmin.Text = ""
        TextBoxWmax.Text = ""
    End Sub
End Class
