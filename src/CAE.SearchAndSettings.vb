' Loads parts picked in the search list into the calculator, checks the entered dimensions and
' settings, and draws the result. Selecting one row in ListView1 copies that row's component,
' process, land and link columns into form fields. The component and then the process are parsed
' through ModuleTwoPinCalc.TwoPinCalc, the parsed values fill the text boxes, and FirstDraw draws
' the part. OK, Reset, Demo and FirstDraw share the flags EntryOK, FatalError, CalculateEnabled,
' EnableFirstDraw, PlotEnabled and InputFromLocalSearch, setting or testing them so a failed check
' stops the remaining steps and setup skips recalculation. Setting boxes go through SettingChanged
' and layer toggles go through Redraw, which draws only once PlotEnabled is True.
Option Strict Off
Option Explicit On 

Partial Public Class CAE
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Pressing Enter in the list runs the same OK sequence as the OK button.
    ''' </summary>
    Public Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then 'Enter to OK
            OK()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' The web button is turned off on every selection change, even when loading is suppressed.
        ' GetOnePart turns it back on only when the row has a non-empty link.
        ToolBarButtonWeb.Enabled = False
        Dim ListCount As Integer

        ' ButtonlibList_Click sets Enableload to False while it steps through ComboBoxLibrary and
        ' runs GoSearch, so selection changes raised during that work do not load a part.
        If Not Enableload Then Exit Sub

        ' After the loop, LItem holds the last selected item. With exactly one selection that is
        ' the chosen row, and GetOnePart reads it directly.
        LItems = ListView1.SelectedItems
        ListCount = 0
        For Each LItem In LItems
            ListCount = ListCount + 1
        Next LItem

        MainForm1.BuildBatch = False
        ' With zero items selected, neither branch runs: BuildBatch stays False and nothing is
        ' previewed.
        If ListCount = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf ListCount > 1 Then
            ' A multiple selection cannot be calculated as one part, so OK is disabled and the
            ' batch wizard is offered instead.
            ButtonOK.Enabled = False
            'Build and Run batch 
            ToolBarButtonWizard.Enabled = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()
            MainForm1.BuildBatch = True
        End If
    End Sub

    ''' <summary>
    ''' Matches column headers case-insensitively and takes each value from LItem at that column
    ''' index. A column that is not present leaves its field unchanged. LandStr stays Nothing when
    ''' there is no .LAND column, and that Nothing is what gets copied into MainForm1.ZENVEREXLand.
    ''' </summary>
    Public Sub GetOnePart()
        Dim colID As Integer
        Dim LandStr, colName As String

        For colID = 0 To ListView1.Columns.Count - 1
            colName = ListView1.Columns(colID).Text
            If colName.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems(colID).Text
            ElseIf colName.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems(colID).Text
            ElseIf colName.ToUpper = ".LAND" Then
                LandStr = LItem.SubItems(colID).Text
            ElseIf colName.ToUpper = "LAND PATTERN" Then
                SearchLandName = LItem.SubItems(colID).Text
                ' The index of the land pattern column is kept alongside the searched name.
                LandNameColumn = colID
            ElseIf colName.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems(colID).Text
                If MainForm1.dataLink <> "" Then ToolBarButtonWeb.Enabled = True
            End If
        Next colID

        ' The part must be parsed before the process. Only ExtractZENVEREXPart sets FatalError
        ' back to False, so running the process step alone could act on an old FatalError.
        ExtractZENVEREXPart()
        ' A component that fails to parse stops here, so the process is never parsed against a bad
        ' part.
        If FatalError = True Then Exit Sub

        ExtractZENVEREXProcess()
        If FatalError = True Then Exit Sub

        ' Setting this flag makes FirstDraw keep the parsed process instead of picking a default.
        ' It also makes OK reset the view and origin after calculating.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = LandStr
        FirstDraw()
        Refresh()
    End Sub

    ''' <summary>
    ''' Hands the component string to TwoPinCalc, then copies the parsed dimensions into the input
    ''' boxes. On a parse error it sets FatalError, reports the error and returns before any box is
    ''' touched.
    ''' </summary>
    Public Sub ExtractZENVEREXPart()
        ModuleTwoPinCalc.TwoPinCalc.txtComponent = ZENVEREXComponent
        ModuleTwoPinCalc.TwoPinCalc.ExtractCAEComponent()

        If ModuleTwoPinCalc.TwoPinCalc.ExtractError = True Then
            FatalError = True
            ModuleMessages.Messages.MessageErrCompParse(ListviewSelectedPart, ModuleTwoPinCalc.TwoPinCalc.txtComponent)
            On Error Resume Next

            Exit Sub
        End If

        ' EnableFirstDraw = True stops ComboBoxEnvironment_SelectedIndexChanged from applying the
        ' environment while ExtractZENVEREXProcess sets the combo. CalculateEnabled = False stops
        ' it from recalculating at that point.
        FatalError = False
        CalculateEnabled = False
        EnableFirstDraw = True
        ClearInputs()

        ' A zero min or max blanks both boxes of the pair. For example, L1min 6.9 with L1max 0
        ' leaves Lmin and Lmax empty. The W, AB and H boxes below are always written, so a zero
        ' there shows as 0.00.
        If ModuleTwoPinCalc.TwoPinCalc.L1min = 0 Or ModuleTwoPinCalc.TwoPinCalc.L1max = 0 Then
            TextBoxLmin.Text = ""
            TextBoxLmax.Text = ""
        Else
            TextBoxLmin.Text = ModuleTwoPinCalc.TwoPinCalc.L1min.ToString("0.00")
            TextBoxLmax.Text = ModuleTwoPinCalc.TwoPinCalc.L1max.ToString("0.00")
        End If
        If ModuleTwoPinCalc.TwoPinCalc.S1min = 0 Or ModuleTwoPinCalc.TwoPinCalc.S1max = 0 Then
            TextBoxSmin.Text = ""
            TextBoxSmax.Text = ""
        Else
            TextBoxSmin.Text = ModuleTwoPinCalc.TwoPinCalc.S1min.ToString("0.00")
            TextBoxSmax.Text = ModuleTwoPinCalc.TwoPinCalc.S1max.ToString("0.00")
        End If
        If ModuleTwoPinCalc.TwoPinCalc.T1min = 0 Or ModuleTwoPinCalc.TwoPinCalc.T1max = 0 Then
            TextBoxTmin.Text = ""
            TextBoxTmax.Text = ""
        Else
            TextBoxTmin.Text = ModuleTwoPinCalc.TwoPinCalc.T1min.ToString("0.00")
            TextBoxTmax.Text = ModuleTwoPinCalc.TwoPinCalc.T1max.ToString("0.00")
        End If
        TextBoxWmin.Text = ModuleTwoPinCalc.TwoPinCalc.W1min.ToString("0.00")
        TextBoxWmax.Text = ModuleTwoPinCalc.TwoPinCalc.W1max.ToString("0.00")
        TextBoxABmax.Text = ModuleTwoPinCalc.TwoPinCalc.Amax.ToString("0.00")
        TextBoxHmax.Text = ModuleTwoPinCalc.TwoPinCalc.Hmax.ToString("0.00")
    End Sub

    ''' <summary>
    ''' Parses the process string and copies its settings into the checkbox, environment combo and
    ''' tolerance boxes. A parse error sets FatalError and returns before any control changes.
    ''' </summary>
    Public Sub ExtractZENVEREXProcess()
        ModuleTwoPinCalc.TwoPinCalc.txtProcess = ZENVEREXProcess
        ModuleTwoPinCalc.TwoPinCalc.ExtractProcess()

        If ModuleTwoPinCalc.TwoPinCalc.ExtractError = True Then
            FatalError = True
            ModuleMessages.Messages.MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
            On Error Resume Next

            Exit Sub
        End If

        ' Only the exact value "T" ticks the box. If the checked state changes,
        ' CheckBoxSettings_CheckedChanged runs AssignProcess.
        If ModuleTwoPinCalc.TwoPinCalc.UseMySettings = "T" Then
            CheckBoxSettings.Checked = True
        Else
            CheckBoxSettings.Checked = False
        End If

        ' The codes M, N and L select combo entries 0, 1 and 2 and lock the environment panel. Any
        ' other code selects entry 3 and unlocks the panel for editing. A changed index raises
        ' ComboBoxEnvironment_SelectedIndexChanged.
        If ModuleTwoPinCalc.TwoPinCalc.Environment = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
        ElseIf ModuleTwoPinCalc.TwoPinCalc.Environment = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
        ElseIf ModuleTwoPinCalc.TwoPinCalc.Environment = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
        Else
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If

        TextBoxFabTol.Text = ModuleTwoPinCalc.TwoPinCalc.FabTol.ToString("0.00")
        TextBoxAsyTol.Text = ModuleTwoPinCalc.TwoPinCalc.AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = ModuleTwoPinCalc.TwoPinCalc.ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = ModuleTwoPinCalc.TwoPinCalc.Xrnd.ToString("0.00")
        TextBoxMinG.Text = ModuleTwoPinCalc.TwoPinCalc.MinG.ToString("0.00")
        TextBoxCYExcess.Text = ModuleTwoPinCalc.TwoPinCalc.CYExcess.ToString("0.00")
        TextBoxToeGoal.Text = ModuleTwoPinCalc.TwoPinCalc.OutsideGoal.ToString("0.00")
        TextBoxHeelGoal.Text = ModuleTwoPinCalc.TwoPinCalc.InsideGoal.ToString("0.00")
        TextBoxSideGoal.Text = ModuleTwoPinCalc.TwoPinCalc.SideGoal.ToString("0.00")

    End Sub

    ''' <summary>
    ''' Lets the user pick a part list file and searches it. A file already in the combo is reused
    ''' rather than added twice.
    ''' </summary>
    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        Dim pos As Integer

        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Enableload = False
            ' check if LibFile have a dupicate, replace LibfileIndex with Selected Index.
            For pos = 0 To ComboBoxLibrary.Items.Count - 1
                ' Setting SelectedIndex on every pass moves the combo selection through the list.
                ' On a match the combo is left on the matched entry before GoSearch runs. The
                ' comparison is an exact, case-sensitive string match on the full path.
                ComboBoxLibrary.SelectedIndex = pos
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    'Search
                    Call GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next pos

            'If have no dupicate then Add new LibFile into LibList
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' File names are appended with a leading ";" separator, so an initially empty list
            ' begins with ";".
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1

            'Search
            Call GoSearch()
            Enableload = True
        End If
    End Sub

    ''' <summary>
    ''' Sorts the list ascending by the clicked column. Only the loop pass equal to e.Column does
    ''' any work.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim ListColumn As Integer

        For ListColumn = 0 To ListView1.Columns.Count - 1
            If e.Column = ListColumn Then
                ' The column index is set in the shared field before the ListSorter is created and
                ' attached.
                ModuleUtility.Utilities.ListViewColumn = ListColumn
                ListView1.ListViewItemSorter = New ModuleUtility.Utilities.ListSorter
                ListView1.Sorting = Windows.Forms.SortOrder.Ascending
            End If
        Next ListColumn

        ' The sorter is attached only for the sort that runs when Sorting is set, and is removed
        ' afterwards.
        ListView1.ListViewItemSorter = Nothing
    End Sub

    Private Sub ButtonOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    ''' <summary>
    ''' Validates input and then calculates, plots and draws. The path depends on two things:
    ''' whether the form is in viewer mode (EnablePreview) and whether this is the first draw. Each
    ''' check clears EntryOK on failure and ends the sequence.
    ''' </summary>
    Public Sub OK()
        ' These are reset first so that an early exit leaves OK disabled and calculation off.
        ButtonOK.Enabled = False
        EntryOK = False
        CalculateEnabled = False
        If EnablePreview = False Then
            ' On a first draw, FirstDraw runs its own checks and drawing, so the rest of OK is
            ' skipped.
            If EnableFirstDraw Then
                'MultiView, 1st Draw from Standard Mode
                FirstDraw()
                Exit Sub
            Else
                ButtonReset.Enabled = True
                CheckInputs()
                If EntryOK = False Then Exit Sub
                ' AssignProcess runs before CheckSettings so that the settings are checked against
                ' the selected process.
                AssignProcess()
                CheckSettings()
                If EntryOK = False Then Exit Sub
                SetEnvironment()
            End If

        Else
            'Viewer, Check for change tab
            SetUpForView()
            If EnableFirstDraw Then
                'View, 1st Draw from Viewer Mode
                FirstDraw()
                Exit Sub
            End If

            CheckInputs()
            If EntryOK = False Then Exit Sub

            ' A part loaded from the local search already has its process and environment from
            ' parsing, so AssignProcess and SetEnvironment are skipped to keep those values.
            If InputFromLocalSearch = False Then
                AssignProcess()
                CheckSettings()
                If EntryOK = False Then Exit Sub
                SetEnvironment()
            Else
                CheckSettings()
                If EntryOK = False Then Exit Sub
            End If
        End If

        ' Both modes meet here, and the environment is checked last before calculating.
        CheckEnvironment()
        If EntryOK = False Then Exit Sub

        CalculateEnabled = True
        Calculate()
        ' PlotEnabled stays False until DrawObject has run, so a Redraw triggered in between does
        ' not draw.
        PlotEnabled = False
        Plot()
        ' Only a part loaded from the search list resets the view and origin. A manual
        ' recalculation keeps the current view.
        If InputFromLocalSearch = True Then
            InitView()
            ResetOrigin()
        End If
        DrawObject()
        EnableFirstDraw = False
        ButtonOK.Enabled = False
        PlotEnabled = True
        PictureBoxViewer.Select()
    End Sub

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
    ''' Unlike the other setting controls, this checkbox reassigns the process instead of calling
    ''' SettingChanged.
    ''' </summary>
    Private Sub CheckBoxSettings_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub

    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged

        ' While EnableFirstDraw is True the combo is being set during loading, so the environment
        ' is neither applied nor checked.
        If EnableFirstDraw = False Then
            SetEnvironment()
            CheckEnvironment()
        End If

        ' Recalculation happens only after a successful check and when calculation is enabled.
        ' ExtractZENVEREXPart, OK and FirstDraw clear CalculateEnabled while they work, which
        ' stops this handler from recalculating mid-setup.
        If EntryOK = True And CalculateEnabled = True Then
            CheckInputs()
            If EntryOK = False Then Exit Sub

            CheckSettings()
            If EntryOK = False Then Exit Sub

            ' After a manual environment change, OK goes back to assigning the process and
            ' environment itself and no longer resets the view.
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
    ''' Any edited setting resets the land pattern. Calculate is offered again only while the viewer
    ''' is showing.
    ''' </summary>
    Public Sub SettingChanged()
        ResetLandPattern()
        If PictureBoxViewer.Visible = True Then ButtonCalculate.Enabled = True
    End Sub

    ''' <summary>
    ''' Unlike OK, this does not run CheckInputs or AssignProcess. It checks the settings and
    ''' environment as they stand, then recalculates and draws.
    ''' </summary>
    Private Sub ButtonCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonCalculate.Click
        CheckSettings()
        If EntryOK = False Then Exit Sub

        CheckEnvironment()
        If EntryOK = False Then Exit Sub

        CalculateEnabled = True
        Calculate()
        Plot()
        DrawObject()
        PlotEnabled = True
        PictureBoxViewer.Select()
    End Sub


    ''' <summary>
    ''' Putting a layer on top also switches that layer on. The same pattern repeats for each layer
    ''' below.
    ''' </summary>
    Private Sub RadioButtonCompTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked = True Then
            CheckBoxGoalsOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked = True Then
            CheckBoxAsyOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked = True Then
            CheckBoxSilkOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonCYTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked = True Then
            CheckBoxCYOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonLandTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked = True Then
            CheckBoxLandOn.Checked = True
        End If
        Redraw()
    End Sub

    ''' <summary>
    ''' Switching a layer off removes it from the top, and SelectTop chooses a replacement. The same
    ''' pattern repeats for each layer below.
    ''' </summary>
    Private Sub CheckBoxComponent_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        If CheckBoxCompOn.Checked = False Then
            RadioButtonCompTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxGoals_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If CheckBoxGoalsOn.Checked = False Then
            RadioButtonGoalsTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxAsy_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If CheckBoxAsyOn.Checked = False Then
            RadioButtonAsyTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxSilk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If CheckBoxSilkOn.Checked = False Then
            RadioButtonSilkTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxCY_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If CheckBoxCYOn.Checked = False Then
            RadioButtonCYTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxLand_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If CheckBoxLandOn.Checked = False Then
            RadioButtonLandTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    ''' <summary>
    ''' Draws only after a plot exists. Focus always returns to the viewer so its keyboard handling
    ''' keeps working.
    ''' </summary>
    Public Sub Redraw()
        If PlotEnabled = True Then DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub

    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        ' Showing pin numbers brings the land layer to the top.
        If CheckBoxPinNoOn.Checked Then RadioButtonLandTop.Checked = True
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

    Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        ' ImageIndex 1 marks the narrow state (width 120), and clicking swaps to the wide state
        ' (width 304) and back.
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            PanelMsgbox.Width = 304
        Else
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
        End If
    End Sub

    Private Sub PictureBoxViewer_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles PictureBoxViewer.Click
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' Returns the form to a blank entry state after showing the demo. A process parse failure
    ''' stops everything before any control is changed.
    ''' </summary>
    Public Sub Reset()
        ParseProcess()
        If FatalError = True Then Exit Sub

        EnableFirstDraw = True
        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False

        Demo()
        TabControl1.SelectedIndex = 0
        ' If a passed-in component survived parsing in Demo, its values stay on screen and the
        ' clearing below is skipped.
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub

        ' Messages are kept when input came from a search, so the search results still show their
        ' warnings.
        If MainForm1.InputFromSearch = False Then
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
        ClearInputs()
        ResetProcess()
        ResetEnvironment()
        ResetLandPattern()

        Me.Text = TitleCalc & TitleType & "Untitled"
        ButtonOK.Enabled = False
        EnableFirstDraw = True
        TextBoxLmin.Select()
    End Sub

    ''' <summary>
    ''' Fills the inputs either from the component and process passed through MainForm1 or from
    ''' fixed demo dimensions, then draws them with FirstDraw.
    ''' </summary>
    Public Sub Demo()
        ' With the search box visible the preview shows a placeholder and the old search string is
        ' cleared. Otherwise the viewer layout is set up.
        If GroupBoxSearch.Visible = True Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If

        CalculateEnabled = False
        ClearInputs()
        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            ExtractZENVEREXPart()
            ' If the passed component or process fails to parse, MainForm1.ZENVEREXComponent is
            ' cleared so the demo dimensions below are used.
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
            Else
                ExtractZENVEREXProcess()
                If FatalError Then MainForm1.ZENVEREXComponent = ""
            End If
        End If

        ' Demo values: L 6.90 to 7.50, S 1.70 to 2.30, T blank, W 0.50 to 0.80, AB 6.60 and H
        ' 5.50. Because H is below 10, FirstDraw picks Process 1 for these values.
        If MainForm1.ZENVEREXComponent = "" Then
            TextBoxLmin.Text = (6.9).ToString("0.00")
            TextBoxLmax.Text = (7.5).ToString("0.00")
            TextBoxSmin.Text = (1.7).ToString("0.00")
            TextBoxSmax.Text = (2.3).ToString("0.00")
            TextBoxTmin.Text = ""
            TextBoxTmax.Text = ""
            TextBoxWmin.Text = (0.5).ToString("0.00")
            TextBoxWmax.Text = (0.8).ToString("0.00")
            TextBoxABmax.Text = (6.6).ToString("0.00")
            TextBoxHmax.Text = (5.5).ToString("0.00")
        End If

        FirstDraw()

        Buttondemo.Enabled = False

        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' Validates, picks a default process when none was supplied, calculates, and draws with a
    ''' fresh view. It then marks the first draw as done.
    ''' </summary>
    Public Sub FirstDraw()
        CalculateEnabled = False
        CheckInputs()
        If EntryOK = False Then Exit Sub

        ' The default process is 2, or 1 when Hmax is below 10. For example, Hmax 5.50 gives 1 and
        ' 12.00 gives 2. CDbl here relies on CheckInputs having already confirmed that Hmax is
        ' numeric.
        If MainForm1.ZENVEREXComponent = "" And InputFromLocalSearch = False Then
            Process = 2
            If CDbl(TextBoxHmax.Text) < 10 Then Process = 1

            If CAEProc(Process, 1) = 1 Then
                ' CheckedChanged, and with it AssignProcess, fires only when the value actually
                ' changes, so AssignProcess is also called directly below.
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If
            AssignProcess()
            SetEnvironment()
        End If

        CheckSettings()
        If EntryOK = False Then Exit Sub

        ComboBoxEnvironment.Enabled = True
        CheckEnvironment()
        If EntryOK = False Then Exit Sub

        CalculateEnabled = True
        Calculate()

        ' These settings fire their own handlers, which call Redraw. Redraw draws only if
        ' PlotEnabled is already True.
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        Plot()

        InitView()
        ResetOrigin()
        DrawObject()
        ' From here on, OK and the environment combo take their normal, non-first-draw paths.
        PlotEnabled = True
        EnableFirstDraw = False
    End Sub

    ''' <summary>
    ''' When the component layer is not on top, the first visible layer in this order takes the top:
    ''' goals, assembly, silk, CY, land. If none is visible, the component goes back on top.
    ''' </summary>
    Public Sub SelectTop()
        If RadioButtonCompTop.Checked = False Then
            If CheckBoxGoalsOn.Checked = True Then
                RadioButtonGoalsTop.Checked = True
            ElseIf CheckBoxAsyOn.Checked = True Then
                RadioButtonAsyTop.Checked = True
            ElseIf CheckBoxSilkOn.Checked = True Then
                RadioButtonSilkTop.Checked = True
            ElseIf CheckBoxCYOn.Checked = True Then
                RadioButtonCYTop.Checked = True
            ElseIf CheckBoxLandOn.Checked = True Then
                RadioButtonLandTop.Checked = True
            Else
                RadioButtonCompTop.Checked = True
            End If
        End If
    End Sub

    Public Sub CheckInputs()
        ' Controls are disabled and EntryOK is cleared up front, so every early exit leaves them
        ' off.
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        EntryOK = False
        ' When exactly one of L, S and T is missing, its input boxes are swapped for the txt
        ' labels. For example, valid L and S with no T hides TextBoxTmin and TextBoxTmax and shows
        ' txtTmin and txtTmax. With all three valid, no branch runs.
        If InputL = True And InputS = True And InputT = False Then
            txtTmin.Visible = True
            txtTmax.Visible = True
            TextBoxTmin.Visible = False
            TextBoxTmax.Visible = False
        ElseIf InputL = True And InputS = False And InputT = True Then
            txtSmin.Visible = True
            txtSmax.Visible = True
            TextBoxSmin.Visible = False
            TextBoxSmax.Visible = False
        ElseIf InputL = False And InputS = True And InputT = True Then
            txtLmin.Visible = True
            txtLmax.Visible = True
            TextBoxLmin.Visible = False
            TextBoxLmax.Visible = False
        ElseIf InputL = False Or InputS = False Or InputT = False Then
            MsgBox("Enter a valid number for at least two of L, S or T", MsgBoxStyle.OkOnly)
            If InputL = False Then
                TextBoxLmin.Select()
            ElseIf InputS = False Then
                TextBoxSmin.Select()
            Else
                TextBoxTmin.Select()
            End If
            Exit Sub
        End If

        ' W, AB and H must each be numeric and greater than zero. The first failure reports the
        ' field name, selects its box and exits with EntryOK still False.
        txtMsg = "Wmin"
        If IsNumeric(TextBoxWmin.Text) Then
            If CDbl(TextBoxWmin.Text) <= 0 Then ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmin.SelectAll() : TextBoxWmin.Select() : Exit Sub
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmin.SelectAll() : TextBoxWmin.Select() : Exit Sub
        End If

        txtMsg = "Wmax"
        If IsNumeric(TextBoxWmax.Text) Then
            If CDbl(TextBoxWmax.Text) <= 0 Then ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmax.SelectAll() : TextBoxWmax.Select() : Exit Sub
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxWmax.SelectAll() : TextBoxWmax.Select() : Exit Sub
        End If

        txtMsg = "ABmax"
        If IsNumeric(TextBoxABmax.Text) Then
            If CDbl(TextBoxABmax.Text) <= 0 Then ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxABmax.SelectAll() : TextBoxABmax.Select() : Exit Sub
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxABmax.SelectAll() : TextBoxABmax.Select() : Exit Sub
        End If

        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If CDbl(TextBoxHmax.Text) <= 0 Then ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxHmax.SelectAll() : TextBoxHmax.Select() : Exit Sub
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg) : TextBoxHmax.SelectAll() : TextBoxHmax.Select() : Exit Sub
        End If

        ' The settings controls are editable only in calculator mode without search input.
        ' Otherwise they stay locked after a successful check.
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
        EntryOK = True
    End Sub

    ''' <summary>
    ''' Empties every dimension box and clears the L, S and T valid flags. It also undoes the
    ''' box-to-label swap made by CheckInputs.
    ''' </summary>
    Public Sub ClearInputs()
        TextBoxLmin.Text = ""
        TextBoxLmax.Text = ""
        TextBoxSmin.Text = ""
        TextBoxSmax.Text = ""
        TextBoxTmin.Text = ""
        TextBoxTmax.Text = ""
        TextBoxWmin.Text = ""
        TextBoxWmax.Text = ""
        TextBoxABmax.Text = ""
        TextBoxHmax.Text = ""
        InputL = False
        InputS = False
        InputT = False

        TextBoxLmin.Visible = True
        TextBoxLmax.Visible = True
        TextBoxSmin.Visible = True
        TextBoxSmax.Visible = True
        TextBoxTmin.Visible = True
        TextBoxTmax.Visible = True
        txtLmin.Visible = False
        txtLmax.Visible = False
        txtSmin.Visible = False
        txtSmax.Visible = False
        txtTmin.Visible = False
        txtTmax.Visible = False
    End Sub
End Class
