' Lets the user enter part dimensions and process settings, pick parts from a library file list,
' or load sample values, and feeds each of these into one calculate, plot and draw pipeline.
' Picking a library in ComboBoxLibrary builds a tab-joined search string and runs GoSearch.
' Selecting one ListView row passes that row's component and process strings to
' ModuleDualCalc.DualCalc, copies the parsed values into the entry boxes, and then runs FirstDraw.
' Form-level flags carry state between handlers: Enableload blocks handlers while code changes
' selections, FatalError stops a chain after a file or parse error, EnableFirstDraw sends the next
' OK to FirstDraw, and CalculateEnabled and PlotEnabled decide whether recalculation and drawing
' run. OK, FirstDraw, Recalculate and ButtonCalculate_Click share the order CheckInputs or
' CheckSettings, then CheckEnvironment, Calculate, Plot and DrawObject, and each stops as soon as
' a check leaves EntryOK False.
Imports System.IO

Partial Public Class SON
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Code that sets SelectedIndex itself, such as ButtonlibList_Click and the revert in
    ''' GetSearchStr, holds Enableload False first so that this handler does not start a second
    ''' search.
    ''' </summary>
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        'incoming library file selected. Extract the library strings for this library file

        If Not Enableload Then Exit Sub
        ' Entry 0 is not opened as a file; choosing it empties the result list and PFileName
        ' instead.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
            Exit Sub
        End If

        ' FatalError is cleared first because GetSearchStr returns at once if it is still True
        ' from an earlier error.
        FatalError = False
        GetSearchStr()
        If FatalError Then Exit Sub

        ' OldSearchStr keeps the string this search used; Demo sets it back to empty.
        OldSearchStr = NewSearchStr

        GoSearch()

    End Sub
    ''' <summary>
    ''' Treats the selected combo text as a file path. If that file is missing, it reports the
    ''' error, sets FatalError and moves the combo back to LastLibIndex. Otherwise it fills
    ''' NewSearchStr and leaves FatalError False.
    ''' </summary>
    Public Sub GetSearchStr()
        'build search string from entries made into search fields
        'and load the library file if selected from Library box
        'Searchstring will have Yes/No values

        If FatalError Then Exit Sub
        FatalError = False
        txtMsg = ComboBoxLibrary.SelectedItem.ToString
        If Not File.Exists(txtMsg) Then
            ModuleMessages.Messages.MessageFileNotFound(txtMsg)
            FatalError = True
            ' Reverting the selection raises SelectedIndexChanged again. Enableload is held False
            ' meanwhile, so the handler exits at once and no search runs for the old library.
            Dim KeepLoad As Boolean = Enableload
            Enableload = False
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Enableload = KeepLoad
            Exit Sub
        End If

        ' Joins 17 fields with 16 tabs. Each CheckState becomes its number, 0 for unchecked and 1
        ' for checked. For example, pullback checked, pitch 0.50 and 10 pins start the string as
        ' "1", tab, "0.50", tab, "10". An empty box gives an empty field, so field positions do
        ' not shift.
        NewSearchStr = CStr(CheckBoxPullback.CheckState) & vbTab & TextBoxPitch.Text & vbTab & TextBoxPins.Text & vbTab & TextBoxPullback.Text _
        & vbTab & TextBoxAmin.Text & vbTab & TextBoxAmax.Text & vbTab & _
        TextBoxT1min.Text & vbTab & TextBoxT1max.Text & vbTab & TextBoxW1min.Text & vbTab & TextBoxW1max.Text _
        & vbTab & CStr(CheckBoxTab.CheckState) & vbTab & TextBoxT2min.Text & vbTab & TextBoxT2max.Text & vbTab & TextBoxW2min.Text & vbTab & TextBoxW2max.Text _
        & vbTab & TextBoxBmax.Text & vbTab & TextBoxHmax.Text

        Exit Sub

    End Sub

    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        ' The close button only calls SetUpForView, which is also the first step of OK's preview
        ' branch and of Demo when the search box is hidden.
        SetUpForView()
    End Sub
    Private Sub ListView1_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' A double-click, the Enter key (below) and ButtonOK all run the same OK path.
        OK()
    End Sub
    Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then OK()
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        'user chooses a part from list
        'one part only is reported to the parent form

        ToolBarButtonWeb.Enabled = False
        ' The Web button is turned off before the Enableload check, so it stays off during
        ' suppressed changes; GetOnePart turns it back on only when the row has a non-empty link.
        If Not Enableload Then Exit Sub

        ' The loop counts the selected rows and leaves the shared LItem on the last one, which is
        ' the row GetOnePart reads. With no selection N stays 0, and neither branch changes the
        ' preview or the buttons.
        LItems = ListView1.SelectedItems
        Dim N As Integer = 0
        For Each LItem In LItems
            N = N + 1
        Next

        ' BuildBatch is cleared first, so it is True only while more than one row is selected.
        MainForm1.BuildBatch = False

        If N = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf N > 1 Then
            ' With several rows selected, no single part is loaded: OK is disabled, the wizard
            ' button is enabled, and the preview shows only a text label.
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If
    End Sub
    ''' <summary>
    ''' Finds cells by header text rather than by position, comparing in upper case so letter case
    ''' does not matter. Component, process and land values are read from LItem. If a later extract
    ''' sets FatalError, the method stops before ZENVEREXLand, InputFromLocalSearch and FirstDraw
    ''' are touched.
    ''' </summary>
    Public Sub GetOnePart()
        'Get one part only
        Dim Columntitle, landpattern As String
        Dim I As Integer
        ' Example: headers ".Component" at 0 and "Land Pattern" at 3 give ZENVEREXComponent from
        ' cell 0, SearchLandName from cell 3 and LandNameColumn 3. When there is no ".LAND"
        ' column, the local landpattern stays Nothing.
        For I = 0 To ListView1.Columns.Count - 1
            Columntitle = ListView1.Columns.Item(I).Text
            'get part number and maybe ELMEDEX link
            If Columntitle.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems.Item(I).Text
            ElseIf Columntitle.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems.Item(I).Text
            ElseIf Columntitle.ToUpper = ".LAND" Then
                landpattern = LItem.SubItems.Item(I).Text
            ElseIf Columntitle.ToUpper = "LAND PATTERN" Then
                SearchLandName = LItem.SubItems.Item(I).Text
                LandNameColumn = I
            ElseIf Columntitle.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems.Item(I).Text
                If MainForm1.dataLink <> "" Then
                    ToolBarButtonWeb.Enabled = True
                End If
            End If
        Next

        ExtractZENVEREXPart()
        If FatalError Then Exit Sub
        ExtractZENVEREXProcess()
        If FatalError Then Exit Sub

        ' InputFromLocalSearch True makes FirstDraw skip its own process assignment. It also makes
        ' OK keep the loaded process values and reset the view origin.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = landpattern
        FirstDraw()
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Hands the component string to DualCalc, then reads the parsed numbers back into the entry
    ''' boxes. On ExtractError it reports the part and the string, sets FatalError and leaves the
    ''' boxes unchanged.
    ''' </summary>
    Public Sub ExtractZENVEREXPart()
        'extract the ELMEDEX component into DualCalc module for processing
        'DualCalc will extract the component number.
        'then extract the values here

        ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
        ModuleDualCalc.DualCalc.ExtractSONComponent()
        If ModuleDualCalc.DualCalc.ExtractError Then
            FatalError = True
            ModuleMessages.Messages.MessageErrCompParse(ListviewSelectedPart, ModuleDualCalc.DualCalc.txtComponent)
            On Error Resume Next
            Exit Sub
        Else
            FatalError = False
        End If

        CalculateEnabled = False
        ' EnableFirstDraw True makes the environment combo handler ignore the index changes
        ' ExtractZENVEREXProcess makes, and sends the next OK to FirstDraw.
        EnableFirstDraw = True
        ' PlotEnabled stays False while the boxes are filled, so any Redraw reached meanwhile
        ' skips DrawObject; it is set True again at the end.
        PlotEnabled = False

        ' The "0.00#" format gives two or three decimals, so 0.5 shows as "0.50" and 0.635 shows
        ' as "0.635".
        TextBoxPitch.Text = ModuleDualCalc.DualCalc.Pitch.ToString("0.00#")  'could be any number of params up to 4
        TextBoxPins.Text = ModuleDualCalc.DualCalc.Pins.ToString("0") 'could be up to 3 sig figs

        'note PullbackLeads comes from DualCalc!
        If ModuleDualCalc.DualCalc.PullbackLeads = "T" Then
            CheckBoxPullback.Checked = True
            TextBoxPullback.Text = ModuleDualCalc.DualCalc.Pullback.ToString("0.00")
            TextBoxAmin.Text = (ModuleDualCalc.DualCalc.Lmin + ModuleDualCalc.DualCalc.Pullback).ToString("0.00")
            TextBoxAmax.Text = (ModuleDualCalc.DualCalc.Lmax + ModuleDualCalc.DualCalc.Pullback).ToString("0.00")
        Else
            CheckBoxPullback.Checked = False
            TextBoxAmin.Text = ModuleDualCalc.DualCalc.Lmin.ToString("0.00")
            TextBoxAmax.Text = ModuleDualCalc.DualCalc.Lmax.ToString("0.00")
        End If

        txtSmin.Text = ""
        txtSmax.Text = ""

        TextBoxT1min.Text = ModuleDualCalc.DualCalc.T1min.ToString("0.00")
        TextBoxT1max.Text = ModuleDualCalc.DualCalc.T1max.ToString("0.00")
        TextBoxW1min.Text = ModuleDualCalc.DualCalc.W1min.ToString("0.00")
        TextBoxW1max.Text = ModuleDualCalc.DualCalc.W1max.ToString("0.00")
        ' A zero in any one of the four tab values blanks all four boxes and unchecks CheckBoxTab.
        ' For example, W2min 1.1 with W2max 0 shows no tab at all.
        If ModuleDualCalc.DualCalc.W2min = 0 Or ModuleDualCalc.DualCalc.W2max = 0 Or ModuleDualCalc.DualCalc.T2min = 0 Or ModuleDualCalc.DualCalc.T2max = 0 Then
            TextBoxW2min.Text = ""
            TextBoxW2max.Text = ""
            TextBoxT2min.Text = ""
            TextBoxT2max.Text = ""
            CheckBoxTab.Checked = False
        Else
            TextBoxW2min.Text = ModuleDualCalc.DualCalc.W2min.ToString("0.00")
            TextBoxW2max.Text = ModuleDualCalc.DualCalc.W2max.ToString("0.00")
            TextBoxT2min.Text = ModuleDualCalc.DualCalc.T2min.ToString("0.00")
            TextBoxT2max.Text = ModuleDualCalc.DualCalc.T2max.ToString("0.00")
            CheckBoxTab.Checked = True
        End If
        TextBoxBmax.Text = ModuleDualCalc.DualCalc.Bmax.ToString("0.00")
        TextBoxHmax.Text = ModuleDualCalc.DualCalc.Hmax.ToString("0.00")
        PlotEnabled = True

    End Sub
    ''' <summary>
    ''' Uses the same pattern as ExtractZENVEREXPart, but for the process string: it parses in
    ''' DualCalc, reports and sets FatalError on ExtractError, and otherwise copies the settings
    ''' into the controls. FatalError is not set back to False here.
    ''' </summary>
    Public Sub ExtractZENVEREXProcess()
        'DualCalc did the parsing
        'engineering environments are assumed. Params extracted here
        'are in inches

        ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
        ModuleDualCalc.DualCalc.ExtractProcess()
        If ModuleDualCalc.DualCalc.ExtractError Then
            FatalError = True
            ModuleMessages.Messages.MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
            On Error Resume Next
            Exit Sub
        End If
        ' With CalculateEnabled False, the RadioButtonOval change below reaches Recalculate and
        ' returns without calculating.
        CalculateEnabled = False

        'put the ELMEDEX parameters into this code's Setting entry boxes, if the process is not a default engineering addendum

        If ModuleDualCalc.DualCalc.UseMySettings = "T" Then
            CheckBoxSettings.Checked = True
        Else
            CheckBoxSettings.Checked = False
        End If

        ' Environment letters map to combo indexes M 0, N 1 and L 2, and any other value maps to
        ' 3. Only index 3 leaves PanelEnvironment enabled. When ExtractZENVEREXPart ran first,
        ' EnableFirstDraw is True and the combo handler ignores these changes.
        If ModuleDualCalc.DualCalc.Environment = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
        ElseIf ModuleDualCalc.DualCalc.Environment = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
        ElseIf ModuleDualCalc.DualCalc.Environment = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
        Else
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If

        ' Any shape code other than "O" selects the rectangular pad.
        If ModuleDualCalc.DualCalc.txtPadShape = "O" Then
            RadioButtonOval.Checked = True
        Else
            RadioButtonRect.Checked = True
        End If

        ' Each of these boxes raises TextChanged, which runs SettingChanged; that resets the land
        ' pattern and may enable ButtonCalculate.
        TextBoxFabTol.Text = ModuleDualCalc.DualCalc.FabTol.ToString("0.00")
        TextBoxAsyTol.Text = ModuleDualCalc.DualCalc.AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = ModuleDualCalc.DualCalc.ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = ModuleDualCalc.DualCalc.Xrnd.ToString("0.00")
        TextBoxMinG.Text = ModuleDualCalc.DualCalc.MinG.ToString("0.00")
        TextBoxMinGx.Text = ModuleDualCalc.DualCalc.MinGx.ToString("0.00")
        TextBoxCYExcess.Text = ModuleDualCalc.DualCalc.CYExcess.ToString("0.00")
        TextBoxToeGoal.Text = ModuleDualCalc.DualCalc.OutsideGoal.ToString("0.00")
        TextBoxHeelGoal.Text = ModuleDualCalc.DualCalc.InsideGoal.ToString("0.00")
        TextBoxSideGoal.Text = ModuleDualCalc.DualCalc.SideGoal.ToString("0.00")

    End Sub

    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        'obtain a new library part list file and add its name to the Library selection
        'show the contents and then continue

        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Enableload is False here so that the SelectedIndex changes made during the scan do
            ' not start searches; GoSearch is instead called once, directly.
            Enableload = False '***********do not call search routine when Library is selected
            'add name of new library list to library list on combo box

            'check if the library name already exists by searching from the start of combo box
            Dim I As Integer
            ' Selects each entry in turn and compares its text with the chosen path exactly. On a
            ' match, that library is searched again and the method returns.
            For I = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = I
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    'file already in ComboBox, just reopen
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next
            'file not found in ComboBox, add it
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' Each added path is appended after a ";" separator, so a list that starts empty
            ' begins with ";".
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName 'save for this session
            'select the latest library added
            I = ComboBoxLibrary.Items.Count - 1
            ComboBoxLibrary.SelectedIndex = I
            GoSearch()
            Enableload = True
        End If

    End Sub
    ''' <summary>
    ''' Passes the clicked column index to the sorter through the shared
    ''' ModuleUtility.Utilities.ListViewColumn. Assigning ListViewItemSorter sorts the rows at once,
    ''' and the sorter is then removed again.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim I As Integer
        For I = 0 To ListView1.Columns.Count - 1
            If e.Column = I Then
                ModuleUtility.Utilities.ListViewColumn = I
                ListView1.ListViewItemSorter = New ModuleUtility.Utilities.ListSorter
                ListView1.Sorting = SortOrder.Ascending
            End If
        Next
        ListView1.ListViewItemSorter = Nothing

    End Sub
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        'user selects OK. Proceed backwards from "library choice" selection

        OK()

    End Sub
    ''' <summary>
    ''' OK turns the entered values into a calculated and drawn pattern. When EnableFirstDraw is
    ''' still True, FirstDraw does all the work and OK stops. Otherwise OK runs the checks and
    ''' process steps itself, stops at the first check that leaves EntryOK False, and then
    ''' calculates, plots and draws.
    ''' </summary>
    Public Sub OK()

        ButtonOK.Enabled = False
        'modify any settings first
        EntryOK = False
        CalculateEnabled = False

        ' Without preview, AssignProcess runs on every pass, including for parts loaded from a
        ' library.
        If Not EnablePreview Then
            'local search or external entry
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
            'batch search or external entry
            'NOTE: no process assignments for imports since they can be from wizCAD's internal library

            SetUpForView()

            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            End If

            CheckInputs()
            If Not EntryOK Then Exit Sub
            ' A part loaded from a library already carries its process settings from
            ' ExtractZENVEREXProcess, so AssignProcess is not run over them.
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


        CheckEnvironment()
        If Not EntryOK Then Exit Sub

        CalculateEnabled = True
        Calculate()
        PlotEnabled = False
        PlotEnabled = True

        Plot()
        ' For a newly loaded library part, InitView and ResetOrigin fit the view to the new
        ' geometry. Hand edits keep the current view.
        If InputFromLocalSearch Then
            InitView()
            ResetOrigin()
        End If
        DrawObject()
        ' After a full pass, later OKs take the check path, and the environment combo handler
        ' recalculates again.
        EnableFirstDraw = False
        ButtonOK.Enabled = False
        PlotEnabled = True
        PictureBoxViewer.Select()

    End Sub

    Private Sub TextBoxFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFabTol.TextChanged
        ' The settings boxes below all route to SettingChanged, which marks the pattern stale
        ' instead of recalculating.
        SettingChanged()
    End Sub

    Private Sub TextBoxAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAsyTol.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxZGRnd.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxXRnd.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinGy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SettingChanged()
    End Sub

    Private Sub TextBoxMinGx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinGx.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub

    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        ' Toggling CheckBoxSettings reassigns the process at once, whatever the value of
        ' CalculateEnabled.
        AssignProcess()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub

    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
        ' Changes made while EnableFirstDraw is True come from loading or resetting, and FirstDraw
        ' will apply the environment itself.
        If EnableFirstDraw Then Exit Sub
        SetEnvironment()
        Recalculate()
    End Sub

    Private Sub RadioButtonOval_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOval.CheckedChanged
        ' Choosing RadioButtonRect also lands here, because it unchecks RadioButtonOval and raises
        ' this event.
        Recalculate()
    End Sub
    ''' <summary>
    ''' Recalculate does nothing while CalculateEnabled is False. It redraws only when PlotEnabled
    ''' is True.
    ''' </summary>
    Public Sub Recalculate()
        If Not CalculateEnabled Then Exit Sub

        CheckSettings()
        If Not EntryOK Then Exit Sub
        CheckEnvironment()
        If Not EntryOK Then Exit Sub

        ' Clearing InputFromLocalSearch makes a later OK run AssignProcess and keep the current
        ' view origin.
        InputFromLocalSearch = False
        CalculateEnabled = True

        Calculate()
        If PlotEnabled Then
            Plot()
            DrawObject()
        End If
        PictureBoxViewer.Select()

    End Sub

    Private Sub TextBoxCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCYExcess.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxToeGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHeelGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSideGoal.TextChanged
        SettingChanged()
    End Sub
    ''' <summary>
    ''' SettingChanged does not recalculate. It clears the land pattern and enables ButtonCalculate
    ''' only while the viewer is visible.
    ''' </summary>
    Public Sub SettingChanged()
        ResetLandPattern()
        If PictureBoxViewer.Visible Then
            ButtonCalculate.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs the same checks and calculation as Recalculate, but without the CalculateEnabled and
    ''' PlotEnabled gates, and it leaves InputFromLocalSearch unchanged.
    ''' </summary>
    Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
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

    Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        ' Checking a layer's Top button also turns on that layer's On checkbox, so the layer put
        ' on top is also shown.
        If RadioButtonCompTop.Checked Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked Then
            CheckBoxGoalsOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked Then
            CheckBoxAsyOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked Then
            CheckBoxSilkOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked Then
            CheckBoxCYOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked Then
            CheckBoxLandOn.Checked = True
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub
    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        ' Turning on pin numbers puts the land layer on top.
        If CheckBoxPinNoOn.Checked Then
            RadioButtonLandTop.Checked = True
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        ' Turning a layer off clears its Top button, and SelectTop then chooses another layer for
        ' the top.
        If Not CheckBoxCompOn.Checked Then
            RadioButtonCompTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If Not CheckBoxGoalsOn.Checked Then
            RadioButtonGoalsTop.Checked = False
            SelectTop()
        Else
            ' Turning goals on also turns on the land layer.
            CheckBoxLandOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If Not CheckBoxAsyOn.Checked Then
            RadioButtonAsyTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If Not CheckBoxSilkOn.Checked Then
            RadioButtonSilkTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxCY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If Not CheckBoxCYOn.Checked Then
            RadioButtonCYTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxLand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If Not CheckBoxLandOn.Checked Then
            RadioButtonLandTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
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
    ''' Redraw repaints from the existing plot without recalculating, and skips drawing while
    ''' PlotEnabled is False. Focus returns to the viewer in both cases.
    ''' </summary>
    Public Sub Redraw()
        If PlotEnabled Then
            DrawObject()
        End If
        PictureBoxViewer.Select()
    End Sub
    Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        ' Switches the message panel between 304 wide with image 0 and 120 wide with image 1.
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            PanelMsgbox.Width = 304
        Else
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
        End If
    End Sub
    ''' <summary>
    ''' Runs only when the component layer is not on top. It picks the first visible layer in the
    ''' order goals, assembly, silk, CY, land, and falls back to the component. For example, with
    ''' goals off and assembly on, assembly goes on top. Each assignment raises that control's
    ''' CheckedChanged handler.
    ''' </summary>
    Public Sub SelectTop()
        If Not RadioButtonCompTop.Checked Then
            If CheckBoxGoalsOn.Checked Then
                RadioButtonGoalsTop.Checked = True
                ' Putting goals on top also forces the land layer on, which matches
                ' CheckBoxGoals_CheckedChanged.
                CheckBoxLandOn.Checked = True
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
    Private Sub PictureBoxViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' ParseProcess runs first, and a FatalError from it stops the reset. When MainForm1 supplied a
    ''' component, Reset stops right after Demo and keeps those values. Otherwise it clears the
    ''' inputs, disables the settings controls, and sets EnableFirstDraw so that the next OK runs
    ''' FirstDraw.
    ''' </summary>
    Public Sub Reset()
        'set everything back to a standard starting state
        ParseProcess() 'so process during fatal error for no process resets cleanly

        If FatalError Then Exit Sub
        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False   'multiple part selection in listview

        PictureBoxWarn.Visible = False
        Demo()
        TabControl1.SelectedIndex = 0
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub
        'if no library component data was passed, clear other ELMEDEX entries that might not be required.


        If Not MainForm1.InputFromSearch Then
            PictureBoxWarn.Visible = False
            PanelMsgbox.Visible = False
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
            TextBoxMessage.Text = ""
        End If
        ButtonReset.Enabled = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        PanelComponent.Enabled = True

        CheckBoxTab.Enabled = True
        ClearInputs()
        ResetProcess()
        ResetEnvironment()
        ResetLandPattern()
        Me.Text = TitleCalc & TitleType & "Untitled"
        ButtonOK.Enabled = False
        EnableFirstDraw = True

        TextBoxPitch.Select()
        Exit Sub


    End Sub
    ''' <summary>
    ''' Demo loads a component passed in through MainForm1 when there is one, or fills in sample
    ''' values, and then runs FirstDraw. CalculateEnabled stays False until the end, so controls
    ''' changed along the way do not recalculate.
    ''' </summary>
    Public Sub Demo()
        If GroupBoxSearch.Visible Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If
        CalculateEnabled = False

        ClearInputs()
        'reparse ZENVEREXComponent and ZENVEREXProcess if this is a demo request for ELMEDEX through extended properties.
        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            ExtractZENVEREXPart()
            ' A parse failure clears MainForm1.ZENVEREXComponent, so the sample values below are
            ' used instead of the failed component.
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
            Else
                ExtractZENVEREXProcess()
                If FatalError Then MainForm1.ZENVEREXComponent = ""
            End If
        End If

        'if no library component data was passed, clear other ELMEDEX entries that might not be required.

        PanelMsgbox.Visible = False
        If MainForm1.ZENVEREXComponent = "" Then
            ' The state of CheckBoxPullback chooses between two sample sets. The pullback set has
            ' the wider A span, 3.90 to 4.10 against 2.90 to 3.10.
            If CheckBoxPullback.Checked = False Then
                TextBoxPitch.Text = (0.5).ToString("0.00")
                TextBoxPins.Text = (10).ToString("0")
                TextBoxAmin.Text = (2.9).ToString("0.00")
                TextBoxAmax.Text = (3.1).ToString("0.00")
                txtSmin.Text = ""
                txtSmax.Text = ""
                TextBoxT1min.Text = (0.28).ToString("0.00")
                TextBoxT1max.Text = (0.48).ToString("0.00")
                TextBoxW1min.Text = (0.2).ToString("0.00")
                TextBoxW1max.Text = (0.3).ToString("0.00")
                CheckBoxTab.Checked = True
                TextBoxT2min.Text = (2.28).ToString("0.00")
                TextBoxT2max.Text = (2.48).ToString("0.00")
                TextBoxW2min.Text = (1.55).ToString("0.00")
                TextBoxW2max.Text = (1.75).ToString("0.00")
                TextBoxBmax.Text = (3.1).ToString("0.00")
                TextBoxHmax.Text = (0.8).ToString("0.00")
            Else

                TextBoxPitch.Text = (0.5).ToString("0.00")
                TextBoxPins.Text = (10).ToString("0")
                ' Unlike the other boxes, this value is not passed through a format string, so its
                ' text is whatever CStr gives.
                TextBoxPullback.Text = CStr(0.1)
                TextBoxAmin.Text = (3.9).ToString("0.00")
                TextBoxAmax.Text = (4.1).ToString("0.00")
                txtSmin.Text = ""   'defaults to Amin
                txtSmax.Text = ""
                TextBoxT1min.Text = (0.4).ToString("0.00")
                TextBoxT1max.Text = (0.6).ToString("0.00")
                TextBoxW1min.Text = (0.15).ToString("0.00")
                TextBoxW1max.Text = (0.25).ToString("0.00")
                CheckBoxTab.Checked = True
                TextBoxT2min.Text = (1.9).ToString("0.00")
                TextBoxT2max.Text = (2.1).ToString("0.00")
                TextBoxW2min.Text = (1.1).ToString("0.00")
                TextBoxW2max.Text = (1.3).ToString("0.00")
                TextBoxBmax.Text = (3.1).ToString("0.00")
                TextBoxHmax.Text = (0.8).ToString("0.00")
            End If
        End If

        ' FirstDraw reads the sample values back through CheckInputs.
        FirstDraw()
        PlotEnabled = True
        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False

        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()

    End Sub
    ''' <summary>
    ''' FirstDraw validates the inputs, and for hand entry also picks the process. It then
    ''' calculates, plots, fits the view and draws. Each check that leaves EntryOK False ends it
    ''' early, and EnableFirstDraw then stays True.
    ''' </summary>
    Public Sub FirstDraw()
        'reposition knobs in the GUI and calculate numeric and graphic results
        'display the sketch

        CalculateEnabled = False
        PlotEnabled = True

        CheckInputs()
        If Not EntryOK Then Exit Sub

        'if launched through control panel with existing parametres, get the process type and custom settings if it is MIL, IPC
        If MainForm1.ZENVEREXComponent = "" And InputFromLocalSearch = False Then
            If CheckBoxPullback.Checked Then
                Process = 2
            Else
                Process = 1
            End If
            ' Checking CheckBoxSettings from this table entry may run AssignProcess through its
            ' handler, before the explicit call below.
            If SONProc(Process, 1) = 1 Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If
            AssignProcess()
            SetEnvironment()
        End If


        CheckSettings()
        If Not EntryOK Then Exit Sub

        ComboBoxEnvironment.Enabled = True
        CheckEnvironment()
        If Not EntryOK Then Exit Sub
        CalculateEnabled = True
        Calculate()
        ' PlotEnabled is held False while these two controls are set, because their handlers call
        ' Redraw, and DrawObject must not run before Plot has processed the new results.
        PlotEnabled = False
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        PlotEnabled = True
        Plot()
        InitView()
        ResetOrigin()
        DrawObject()
        PlotEnabled = True
        EnableFirstDraw = False
    End Sub

End Class
