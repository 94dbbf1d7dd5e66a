' Handles user entry on the QFP form: component dimension fields, library search and part
' selection, settings and environment fields, and the preview-layer toggles. Component edits go
' through ComponentChanged and setting edits go through SettingChanged; both reset the land
' pattern and gate the OK and Calculate buttons. A search builds a tab-joined key from the inputs
' and re-runs GoSearch only when the key, the library or the library file changed. GetOnePart
' parses a single selected row into the component and process fields, and OK then validates,
' calculates, plots and draws in a fixed order. Shared flags (Enableload, FatalError,
' CalculateEnabled, PlotEnabled, EnableFirstDraw, InputFromLocalSearch) suppress event handlers
' while controls are filled in code.
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleQuadCalc.QuadCalc
Imports ELMEDEX.ModuleMessages.Messages

Partial Public Class QFP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every component-field edit runs ComponentChanged, including edits made in code while
    ''' ExtractZENVEREXPart fills the boxes from a library part.
    ''' </summary>
    Private Sub TextBoxT2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT2max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2max.TextChanged
        ComponentChanged()
    End Sub

    ''' <summary>
    ''' Shows or hides the second tab dimensions together with the related gap fields. It redraws
    ''' only when PlotEnabled is True, so toggling the box during extraction (PlotEnabled is False
    ''' there) does not draw a half-filled part.
    ''' </summary>
    Private Sub CheckBoxTab_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxTab.CheckedChanged
        If CheckBoxTab.Checked = True Then
            LabelT2.Visible = True
            TextBoxT2min.Visible = True
            TextBoxT2max.Visible = True
            LabelW2.Visible = True
            TextBoxW2min.Visible = True
            TextBoxW2max.Visible = True
            LabelX2.Visible = True
            txtX2.Visible = True
            LabelY2.Visible = True
            txtY2.Visible = True
            LabelMinG.Visible = True
            TextBoxMinG.Visible = True
            LabelGmin.Visible = True
            txtGmin.Visible = True
        Else
            LabelT2.Visible = False
            TextBoxT2min.Visible = False
            TextBoxT2max.Visible = False
            LabelW2.Visible = False
            TextBoxW2min.Visible = False
            TextBoxW2max.Visible = False
            LabelX2.Visible = False
            txtX2.Visible = False
            LabelY2.Visible = False
            txtY2.Visible = False
            LabelMinG.Visible = False
            TextBoxMinG.Visible = False
            LabelGmin.Visible = False
            txtGmin.Visible = False
        End If
        ComponentChanged()
        If PlotEnabled = True Then
            DrawObject()
        End If
    End Sub

    Private Sub TextBoxAmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxBmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxHmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHmax.TextChanged
        ComponentChanged()
    End Sub

    'this event is raised if any textbox data on the Component tab changes
    Public Sub ComponentChanged()
        ' A component edit invalidates the current land pattern, so the part has to go through OK
        ' again before it can be calculated or drawn.
        ResetLandPattern()
        ButtonReset.Enabled = True
        'if the end-user changes the values on this tab,
        'inputs are no longer from the local search library lookup
        InputFromLocalSearch = False
        'disable calculation 
        CalculateEnabled = False
        'only make the OK button enabled if the panels are enabled
        If PanelComponent1.Enabled = True Then
            'if the calculator is enabled, it will carry
            If MainForm1.OptionCalculator = True Or MainForm1.UseCalculator = "QFP" Then
                ButtonOK.Enabled = True
            End If
        Else
            'Also, OK button will be enabled if the end-user uses
            '"Create Library from Pattern" option, which is decoupled from anything else.
            ButtonOK.Enabled = True
        End If
        ' Settings and environment controls are locked after a component edit, so they cannot
        ' trigger a recalculation on inputs that have not been checked.
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub

    Private Sub ButtonDemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        ' Switches to the view layout before Demo fills the form.
        SetUpForView()
        Demo()
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' Enableload stays False while the list is rebuilt, so the ListView and library combo
        ' SelectedIndexChanged handlers do not load parts mid-search. It is restored on both exit
        ' paths.
        Enableload = False
        SetUpForSearch()
        ResetProcess()
        ' Without the calculator option the component panels stay locked, so search results can
        ' only be viewed, not edited.
        If MainForm1.OptionCalculator = False And Not MainForm1.UseCalculator = "QFP" Then
            PanelComponent1.Enabled = False 'default
            PanelComponent2.Enabled = False 'default
        End If
        'only search if a library is selected
        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' The previous key is saved before GetSearchStr overwrites NewSearchStr, so the two
            ' can be compared below.
            OldSearchStr = NewSearchStr
            GetSearchStr()
            ' GetSearchStr sets FatalError when the library file is missing; the search is
            ' abandoned and event handling is re-enabled.
            If FatalError = True Then
                Enableload = True
                Exit Sub
            End If
            'check the last write time also to see if this file has been changed since the
            'last time it was read
            If Not OldSearchStr = NewSearchStr Or Not LastLibIndex = ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 Or CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else
                'if the search string is the same as the previous search,
                'try to re-select the last part selected
                Dim i As Integer
                ' Reuses the current results and reselects the row whose land-pattern column
                ' (remembered by GetOnePart in LandNameColumn) matches the last loaded part. That
                ' row is reloaded through GetOnePart.
                For i = 0 To ListView1.Items.Count - 1
                    If ListView1.Items.Item(i).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items.Item(i).Selected = True
                        LItem = ListView1.Items.Item(i)
                        GetOnePart()
                        Exit For
                    End If
                Next
            End If
            'set focus to the listview box
            ListView1.Select()
        End If
        'if nothing is currently selected - display default image on the preview screen
        If ListView1.SelectedItems.Count = 0 Then
            ' With no row selected, the preview shows a placeholder text instead of a part
            ' drawing.
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If
        Enableload = True
    End Sub

    Private Sub ComboBoxLibrary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
        ' Clearing FatalError here lets GetSearchStr run again once the user reopens the combo
        ' after a missing-file error.
        FatalError = False
    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Ignored while a search or library load sets the selection in code.
        If Enableload = False Then Exit Sub
        ' Index 0 is treated as "no library": the list is emptied and no file is remembered.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
            Exit Sub
        End If
        ' Choosing a library searches immediately, and records the key so a following Search click
        ' with unchanged inputs reuses the results.
        GetSearchStr()
        If FatalError = True Then Exit Sub
        OldSearchStr = NewSearchStr
        GoSearch()
    End Sub

    Public Sub GetSearchStr()
        ' Once FatalError is set this returns at once; only ComboBoxLibrary_Click clears it again.
        If FatalError = True Then Exit Sub
        FatalError = False
        txtMsg = ComboBoxLibrary.SelectedItem.ToString
        'make sure Project Manager path still exists
        If Not System.IO.File.Exists(txtMsg) Then
            MessageFileNotFound(txtMsg)
            FatalError = True
            ' Reverting the selection raises SelectedIndexChanged again; that call re-enters here
            ' and stops at the FatalError check above, so it does not loop.
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If
        ' The key joins the calculator name and every component field with tabs, with the tab
        ' checkbox as its CheckState number (0 unchecked, 1 checked). Changing any one field, for
        ' example the pitch from 0.50 to 0.65, gives a different key and forces a new search.
        NewSearchStr = MainForm1.UseCalculator & vbTab & TextBoxPitch.Text & vbTab & TextBoxPinsA.Text & vbTab & TextBoxPinsB.Text & vbTab & TextBoxPinsTotal.Text & vbTab & TextBoxL1min.Text & vbTab & TextBoxL1max.Text & vbTab & TextBoxL2min.Text & vbTab & TextBoxL2max.Text & vbTab & TextBoxT1min.Text & vbTab & TextBoxT1max.Text & vbTab & TextBoxW1min.Text & vbTab & TextBoxW1max.Text & vbTab & CInt(CheckBoxTab.CheckState) & vbTab & TextBoxT2min.Text & vbTab & TextBoxT2max.Text & vbTab & TextBoxW2min.Text & vbTab & TextBoxW2max.Text & vbTab & TextBoxAmax.Text & vbTab & TextBoxBmax.Text & vbTab & TextBoxHmax.Text
    End Sub

    Private Sub ButtonCloseSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub

    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub

    Public Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        'if user hits Enter key, OK button is pressed
        If e.KeyCode = Keys.Enter Then
            OK()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' The web button is enabled again only if GetOnePart finds a non-empty on-line link.
        ToolBarButtonWeb.Enabled = False
        If Enableload = False Then Exit Sub
        ' The For Each below uses the shared LItem variable, so after the loop LItem holds the
        ' last selected item. GetOnePart reads that item when exactly one row is selected.
        LItems = ListView1.SelectedItems
        Dim ItemCount As Integer = 0
        For Each LItem In LItems
            ItemCount += 1
        Next
        MainForm1.BuildBatch = False
        ' One row loads the part; several rows switch to batch building with the OK button off;
        ' zero rows only clears BuildBatch.
        If ItemCount = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf ItemCount > 1 Then
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            'if multiple items were selected, they must have different land patterns
            'not enough information to show preview, so preview is disabled.
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If
    End Sub

    Public Sub GetOnePart()
        Dim i As Integer
        Dim txt As String
        Dim txtLand As String
        ' Columns are matched by header text, without regard to case, so the column order of the
        ' library file does not matter.
        For i = 0 To ListView1.Columns.Count - 1
            txt = ListView1.Columns.Item(i).Text
            If txt.ToUpper = ".COMPONENT" Then
                'set ZENVEREX global variables
                ZENVEREXComponent = LItem.SubItems.Item(i).Text
            ElseIf txt.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems.Item(i).Text
            ElseIf txt.ToUpper = ".LAND" Then
                'can be blank
                txtLand = LItem.SubItems.Item(i).Text
            ElseIf txt.ToUpper = "LAND PATTERN" Then
                'set the search comparison variables to determine when
                're-searching is necessary
                SearchLandName = LItem.SubItems.Item(i).Text
                ' ButtonSearch uses this column index to reselect the same part after an unchanged
                ' search.
                LandNameColumn = i
            ElseIf txt.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems.Item(i).Text
                If Not MainForm1.dataLink = "" Then
                    ToolBarButtonWeb.Enabled = True
                End If
            End If
        Next
        ' Extraction writes into text boxes whose TextChanged handlers run ComponentChanged and
        ' clear InputFromLocalSearch. The flag is therefore set to True only after both
        ' extractions succeed, and each FatalError check stops before the part is drawn.
        ExtractZENVEREXPart()
        If FatalError = True Then Exit Sub
        ExtractZENVEREXProcess()
        If FatalError = True Then Exit Sub
        'differentiate the data source to tell if it came from Wizard or from Local Search
        'for use by functions that need this information.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = txtLand
        FirstDraw()
        Me.Refresh()
    End Sub

    Public Sub ExtractZENVEREXPart()
        ' EnableFirstDraw set here makes the next OK only run FirstDraw. It also makes the
        ' environment combo handler ignore the index set during process extraction.
        txtComponent = ZENVEREXComponent
        FatalError = False
        CalculateEnabled = False
        EnableFirstDraw = True
        ' PLC parts use their own parser; either parser sets ExtractError on failure, which goes
        ' to the shared error exit.
        If DrawPLC Then
            ExtractPLCPart()
        Else
            ExtractQFPPart()
        End If
        If ExtractError = True Then
            GoTo L0
        End If
        ' PlotEnabled stays False while the fields are filled, so the checkbox and layer handlers
        ' do not redraw. If extraction fails after this point it stays False.
        PlotEnabled = False
        ' Only "T" and "F" are accepted; any other fiducial or pin-1 flag counts as a parse error.
        If HasFiducials = "T" Then
            CheckBoxfid.Checked = True
        ElseIf HasFiducials = "F" Then
            CheckBoxfid.Checked = False
        Else
            GoTo L0
        End If
        If DrawPLC Then
            RadioButtonPin1Top.Checked = True
        Else
            If Pin1Location = "T" Then
                RadioButtonPin1Top.Checked = True
            ElseIf Pin1Location = "S" Then
                RadioButtonPin1Side.Checked = True
            Else
                GoTo L0
            End If
        End If
        ' The pitch keeps up to three decimals: 0.5 shows as 0.50 and 0.635 as 0.635. The other
        ' dimensions are rounded to two places.
        TextBoxPitch.Text = Pitch.ToString("0.00#")
        TextBoxPinsA.Text = PinsA.ToString("0")
        TextBoxPinsB.Text = PinsB.ToString("0")
        TextBoxPinsTotal.Text = PinsTotal.ToString("0")
        TextBoxL1min.Text = L1min.ToString("0.00")
        TextBoxL1max.Text = L1max.ToString("0.00")
        TextBoxL2min.Text = L2min.ToString("0.00")
        TextBoxL2max.Text = L2max.ToString("0.00")
        txtS1min.Text = ""
        txtS1max.Text = ""
        txtS2min.Text = ""
        txtS2max.Text = ""
        TextBoxT1min.Text = T1min.ToString("0.00")
        TextBoxT1max.Text = T1max.ToString("0.00")
        TextBoxW1min.Text = W1min.ToString("0.00")
        TextBoxW1max.Text = W1max.ToString("0.00")
        ' The second tab set is used only when all four limits are non-zero. For example, T2min
        ' 0.30, T2max 0.50, W2min 0 unchecks the box and blanks all four fields.
        If T2min = 0 Or T2max = 0 Or W2min = 0 Or W2max = 0 Then
            CheckBoxTab.Checked = False
            TextBoxT2min.Text = ""
            TextBoxT2max.Text = ""
            TextBoxW2min.Text = ""
            TextBoxW2max.Text = ""
        Else
            CheckBoxTab.Checked = True
            TextBoxT2min.Text = T2min.ToString("0.00")
            TextBoxT2max.Text = T2max.ToString("0.00")
            TextBoxW2min.Text = W2min.ToString("0.00")
            TextBoxW2max.Text = W2max.ToString("0.00")
        End If
        TextBoxAmax.Text = Amax.ToString("0.00")
        TextBoxBmax.Text = Bmax.ToString("0.00")
        TextBoxHmax.Text = Hmax.ToString("0.00")
        ' Drawing is allowed again only after every field has been filled.
        PlotEnabled = True
        Exit Sub
' The shared error exit marks the part as failed and reports which selected part and component
' text could not be parsed.
L0:     FatalError = True
        MessageErrCompParse(ListviewSelectedPart, txtComponent)
        ' comment out line below to turn off Error Trap
        On Error Resume Next
    End Sub

    Public Sub ExtractZENVEREXProcess()
        txtProcess = ZENVEREXProcess
        ' ExtractProcess parses txtProcess into the shared process values; ExtractError sends a
        ' failed parse to the error exit.
        ExtractProcess()
        If ExtractError Then
            GoTo L0
        End If
        FatalError = False
        ' CalculateEnabled is False, so the oval/rect radio change below reaches Recalculate but
        ' returns without calculating.
        CalculateEnabled = False
        If UseMySettings = "T" Then
            CheckBoxSettings.Checked = True
        ElseIf UseMySettings = "F" Then
            CheckBoxSettings.Checked = False
        Else
            GoTo L0
        End If
        ' The environment codes M, N and L select combo items 0 to 2 and lock the environment
        ' panel. Any other code selects item 3 and leaves the panel editable.
        If ModuleQuadCalc.QuadCalc.Environment = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
        ElseIf ModuleQuadCalc.QuadCalc.Environment = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
        ElseIf ModuleQuadCalc.QuadCalc.Environment = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
        Else
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If
        ' Any pad shape other than "O" is shown as rectangular.
        If txtPadShape = "O" Then
            RadioButtonOval.Checked = True
        Else
            RadioButtonRect.Checked = True
        End If
        TextBoxFabTol.Text = FabTol.ToString("0.00")
        TextBoxAsyTol.Text = AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = Xrnd.ToString("0.00")
        TextBoxMinG.Text = MinG.ToString("0.00")
        TextBoxMinGx.Text = MinGx.ToString("0.00")
        TextBoxMinGy.Text = MinGy.ToString("0.00")
        TextBoxCYExcess.Text = CYExcess.ToString("0.00")
        TextBoxOutsideGoal.Text = OutsideGoal.ToString("0.00")
        TextBoxInsideGoal.Text = InsideGoal.ToString("0.00")
        TextBoxSideGoal.Text = SideGoal.ToString("0.00")
        Exit Sub
L0:     FatalError = True
        MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
        On Error Resume Next
    End Sub

    Private Sub ButtonlibList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Each SelectedIndex set in the loop raises SelectedIndexChanged; with Enableload
            ' False that handler returns at once instead of searching every library.
            Enableload = False
            Dim i As Integer
            ' If the chosen file is already listed, it is selected and searched without adding a
            ' duplicate.
            For i = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = i
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    GoSearch()
                    Enableload = True
                    Return
                End If
            Next
            ' A new file is appended to the combo and to the session list, which uses ";" as its
            ' separator, and then searched.
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            'NOTE the following statement works because ";" is unavailable as a filename character
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
            Enableload = True
        End If
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim i As Integer
        Dim j As Integer
        For i = 0 To ListView1.Columns.Count - 1
            j = e.Column
            If j = i Then
                ListViewColumn = i
                ' Assigning a sorter makes the ListView sort at once by ListViewColumn, ascending.
                ListView1.ListViewItemSorter = New ListSorter
                ListView1.Sorting = Windows.Forms.SortOrder.Ascending
            End If
        Next
        ' Clearing the sorter keeps the sorted order but stops automatic re-sorting when items are
        ' later added.
        ListView1.ListViewItemSorter = Nothing
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    Public Sub OK()
        'this line helps to 'guard' against the end-user multiple-clicking 
        'on the OK button.  This must be set back to True in the event that
        'there is an error, though.
        ButtonOK.Enabled = False
        'set this false so drawing does not occur in CheckInputs
        EntryOK = False
        'this prevents re-entry into a part that has already been defined
        CalculateEnabled = False
        ' The first branch handles calculation without a preview. The second first returns the
        ' form to the view layout.
        If EnablePreview = False Then
            ' Right after a part is loaded, OK only runs FirstDraw and returns; calculation
            ' happens on a later OK.
            If EnableFirstDraw = True Then
                FirstDraw()
                Exit Sub
            End If
            ButtonReset.Enabled = True
            ' Each check reports through EntryOK; a failed check returns with the OK button still
            ' disabled.
            CheckInputs()
            If EntryOK = False Then Exit Sub
            'the following two routines are not done in ManyOK
            AssignProcess()
            ' CheckSettings and SetEnvironment follow AssignProcess here, so the settings checked
            ' are the ones just assigned.
            CheckSettings()
            If EntryOK = False Then Exit Sub
            SetEnvironment()
        Else
            'if PlotEnabled is True, that means that only the Component tab
            'data has changed - rollback to the first tab and re-configure 
            'settings and environment parameters before calculating
            SetUpForView()
            If EnableFirstDraw = True Then
                FirstDraw()
                Exit Sub
            End If
            CheckInputs()
            If EntryOK = False Then Exit Sub
            'make sure the settings data is not changed if the current data
            'was extracted from the pcb library
            If InputFromLocalSearch = False Then
                ' For a part typed in by hand, the process is assigned from the current settings.
                ' A part from the local library keeps its extracted process and settings, which
                ' are only checked.
                AssignProcess()
                CheckSettings()
                If EntryOK = False Then Exit Sub
                SetEnvironment()
            Else
                'the following routine needs to run if InputFromLocalSearch = True
                CheckSettings()
                If EntryOK = False Then Exit Sub
            End If
        End If
        ' The environment is validated on both paths before Calculate runs.
        CheckEnvironment()
        If EntryOK = False Then Exit Sub
        'triggers recalcuate events to re-load the datagrids
        CalculateEnabled = True
        'new part number entered, hasn't been calculated yet
        Calculate()
        ' PlotEnabled is held False while Plot rebuilds the outline, so no redraw uses partial
        ' geometry.
        PlotEnabled = False
        'plots the part outline to memory
        Plot()
        'if this is from local search library, approach to drawing is different
        If InputFromLocalSearch = True Then
            ' A part from the local library resets the view and origin before its first full draw.
            InitView()
            ResetOrigin()
        End If
        DrawObject()
        ' Ends the first-draw state and re-enables drawing for the layer and settings handlers.
        EnableFirstDraw = False
        ButtonOK.Enabled = False
        PlotEnabled = True
        PictureBoxViewer.Select()
    End Sub

    Private Sub LabelLeadStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelLeadStyle.Click
        ' Both the label and the picture raise OpenQFPLeadStyle; the form itself does not handle
        ' it.
        RaiseEvent OpenQFPLeadStyle()
    End Sub

    Private Sub PictureBoxleadStyle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxleadStyle.Click
        RaiseEvent OpenQFPLeadStyle()
    End Sub

#Region " Settings Tab "

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub

    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        ' Toggling the settings checkbox reassigns the process directly instead of going through
        ' SettingChanged.
        AssignProcess()
    End Sub

    Private Sub TextBoxFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFabTol.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAsyTol.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinGy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMinGy.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinGx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMinGx.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxZGRnd.TextChanged
        SettingChanged()
    End Sub

#End Region

#Region " Environment Tab "

    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
        'only honor this event during re-calculation
        If EnableFirstDraw = True Then Exit Sub
        ' Reached only after the first draw; an environment change reapplies the environment and
        ' recalculates.
        SetEnvironment()
        Recalculate()
    End Sub

#End Region

#Region " Pads Tab "

    Private Sub RadioButtonOval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonOval.CheckedChanged
        ' Changing the pad shape recalculates at once, but only when CalculateEnabled is True.
        Recalculate()
    End Sub

    Public Sub Recalculate()
        ' CalculateEnabled is True only after OK or ButtonCalculate has run Calculate.
        ' ComponentChanged, extraction and the start of OK clear it, so edits to an unconfirmed
        ' part do nothing here.
        If CalculateEnabled = False Then Exit Sub
        CheckSettings()
        If EntryOK = False Then Exit Sub
        CheckEnvironment()
        If EntryOK = False Then Exit Sub
        ' A recalculated part no longer matches the library data, so later OK calls go through
        ' AssignProcess again.
        InputFromLocalSearch = False
        CalculateEnabled = True
        Calculate()
        If PlotEnabled = True Then
            Plot()
            DrawObject()
        End If
        PictureBoxViewer.Select()
    End Sub

    Private Sub TextBoxCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCYExcess.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxXRnd.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxOutsideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxOutsideGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxInsideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInsideGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSideGoal.TextChanged
        SettingChanged()
    End Sub

    'This routine is called when the end-user changes some Settings parameter
    'to reset proximity with pcblm
    Public Sub SettingChanged()
        ResetLandPattern()
        ' Calculate becomes available only while the viewer is shown; the part is not recalculated
        ' until it is clicked.
        If PictureBoxViewer.Visible = True Then
            ButtonCalculate.Enabled = True
        End If
    End Sub

    Private Sub ButtonCalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
        ' Unlike Recalculate, this path is not gated by CalculateEnabled and always plots and
        ' draws. It does not clear InputFromLocalSearch.
        CheckSettings()
        If EntryOK = False Then Exit Sub
        CheckEnvironment()
        If EntryOK = False Then Exit Sub
        CalculateEnabled = True
        Calculate()
        Plot()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

#End Region

#Region " PreviewGraphics - Drawing Commands - Top Level "

    Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        ' Making a layer the top layer also switches that layer on. Setting the checkbox raises
        ' its own handler, which redraws as well.
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked = True Then
            CheckBoxGoalsOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked = True Then
            CheckBoxAsyOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked = True Then
            CheckBoxSilkOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked = True Then
            CheckBoxCYOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked = True Then
            CheckBoxLandOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        ' Redraws only when PlotEnabled is True; focus goes back to the viewer either way.
        Redraw()
    End Sub

    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        ' Showing pin numbers also brings the land layer to the top.
        If CheckBoxPinNoOn.Checked = True Then
            RadioButtonLandTop.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        ' Hiding a layer removes it from the top, and SelectTop picks another visible layer.
        If CheckBoxCompOn.Checked = False Then
            RadioButtonCompTop.Checked = False
            SelectTop()
        End If
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If CheckBoxGoalsOn.Checked = False Then
            RadioButtonGoalsTop.Checked = False
            SelectTop()
        Else
            ' Showing goals also switches on the land layer.
            CheckBoxLandOn.Checked = True
        End If
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If CheckBoxAsyOn.Checked = False Then
            RadioButtonAsyTop.Checked = False
            SelectTop()
        End If
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If CheckBoxSilkOn.Checked = False Then
            RadioButtonSilkTop.Checked = False
            SelectTop()
        End If
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxCY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If CheckBoxCYOn.Checked = False Then
            RadioButtonCYTop.Checked = False
            SelectTop()
        End If
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxLand_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If CheckBoxLandOn.Checked = False Then
            RadioButtonLandTop.Checked = False
            SelectTop()
        End If
        If RadioButtonCompTop.Checked = True Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
        ' The grid text and label are shown only with the grid.
        If CheckBoxGridOn.Checked = True Then
            txtGrid.Visible = True
            LabelGrid.Visible = True
        Else
            txtGrid.Visible = False
            LabelGrid.Visible = False
        End If
        Redraw()
    End Sub

    Public Sub Redraw()
        ' Redraw is skipped while PlotEnabled is False, which covers extraction and plotting.
        If PlotEnabled = True Then
            DrawObject()
        End If
        PictureBoxViewer.Select()
    End Sub

    Public Sub SelectTop()
        ' When the component layer is already on top, nothing changes.
        If RadioButtonCompTop.Checked = True Then Exit Sub
        ' The first visible layer in this order goes on top: goals, assembly, silk, CY, land, then
        ' component. For example, with goals and assembly off and silk and land on, silk goes on
        ' top. Choosing goals also switches land on.
        If CheckBoxGoalsOn.Checked = True Then
            RadioButtonGoalsTop.Checked = True
            CheckBoxLandOn.Checked = True
        ElseIf CheckBoxAsyOn.Checked = True Then
            RadioButtonAsyTop.Checked = True
        ElseIf CheckBoxSilkOn.Checked = True Then
            RadioButtonSilkTop.Checked = True
        ElseIf CheckBoxCYOn.Checked = True Then
            RadioButtonCYTop.Checked = True
        ElseIf CheckBoxLandOn.Checked = True Then
            RadioButtonLandTop.Checked = True
        Else : RadioButtonCompTop.Checked = True
        End If
    End Sub

#End Region

#Region " Message Box - Bottom Right "

    Private Sub ButtonMsgboxSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        ' The button image index doubles as the panel state: 1 means narrow (120), 0 means wide
        ' (304), and each click switches between them.
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            PanelMsgbox.Width = 304
        Else
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
        End If
    End Sub

    Private Sub PictureBoxViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
        PictureBoxViewer.Select()
    End Sub

#End Region

End Class
