' Drives the CHPA form's library search pane and its process and environment settings. Picking a
' library builds a tab-separated key from the inputs and searches, and selecting a row has
' CHPACalc parse that row's component and process text into the form's fields. OK then validates
' inputs, settings and environment in order before running Calculate, Plot and DrawObject. Shared
' flags tie the handlers together: Enableload mutes selection handlers during programmatic
' changes, FatalError stops a chain after a parse or file error, EnableFirstDraw marks a freshly
' loaded part, and CalculateEnabled and PlotEnabled gate recalculation and redraw.
Option Strict Off
Option Explicit On

Imports ELMEDEX.ModuleGeneral
Imports ELMEDEX.ModulePlot
Imports ELMEDEX.ModuleMain
Imports ELMEDEX.ModuleAssign
Imports ELMEDEX.ModuleAutocad
Imports ELMEDEX.ModuleCHPACalc
Imports ELMEDEX.ModuleCHPALand
Imports ELMEDEX.ModuleConsts
Imports ELMEDEX.ModuleFileOps
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleSettings
Imports ELMEDEX.ModuleUtility.Utilities
Partial Public Class CHPA
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Either runs a new library search or, when nothing relevant changed, reselects and reloads
	''' the part that was shown last, then refreshes the preview.
	''' </summary>
	Private Sub ButtonSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSearch.Click
		
        ' With Enableload False, the library and list selection handlers ignore the changes this
        ' method makes; every exit path sets it back to True.
        Enableload = False
		
		SetUpForSearch()
		ResetProcess()
		
        ' When MainForm1.OptionCalculator is False, the component dimension panels are locked
        ' while searching.
        If Not MainForm1.OptionCalculator Then
            PanelComponent1.Enabled = False
            PanelComponent2.Enabled = False
        End If
		
        ' Index 0 means no library is chosen, so no search is run and only the preview below is
        ' updated.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' Keeps the previous key before GetSearchStr overwrites NewSearchStr, so the two can
            ' be compared.
            OldSearchStr = NewSearchStr
            GetSearchStr()
            ' GetSearchStr sets FatalError when the library file is missing; Enableload is
            ' restored before leaving.
            If FatalError Then Enableload = True : Exit Sub
            ' A new search runs when the key text differs, a different library is selected, no
            ' library has been used yet (LastLibIndex is -1), or CheckFileStatus returns 1 for the
            ' library file. Example: same inputs and same library with a status other than 1 takes
            ' the Else branch and reuses the list.
            If OldSearchStr <> NewSearchStr Or LastLibIndex <> ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 Or CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else
                ' Looks for the row whose land pattern column (recorded by GetOnePart) matches the
                ' last loaded land name; only the first match is used, and if none matches the
                ' list is left as it is.
                Dim I As Integer
                For I = 0 To ListView1.Items.Count - 1
                    If ListView1.Items.Item(I).SubItems.Item(LandNameColumn).Text = SearchLandName Then
                        ListView1.SelectedItems.Clear()
                        ListView1.Items.Item(I).Selected = True
                        ' LItem has to be set before GetOnePart, which reads its sub-items.
                        LItem = ListView1.Items.Item(I)
                        GetOnePart()
                        Exit For
                    End If
                Next
            End If
            ListView1.Select()
        End If
		
        ' With no selected row the preview shows a text placeholder instead of drawing a part.
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If
		
        Enableload = True
		
    End Sub
	
    ''' <summary>
    ''' Clears FatalError so GetSearchStr, which returns at once while the flag is set, can run
    ''' again after an earlier missing-file error.
    ''' </summary>
    Private Sub ComboBoxLibrary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxLibrary.Click
        FatalError = False
    End Sub
	
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Ignored while Enableload is False, so programmatic selection in ButtonSearch_Click and
        ' ButtonlibList_Click does not start a search.
        If Enableload = False Then
            Exit Sub
        End If
		
        ' Choosing index 0 empties the list and forgets the library file name.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
            Exit Sub
        End If
		
        GetSearchStr()
		
        If FatalError Then Exit Sub
		
        ' Records the key used for this search so ButtonSearch_Click can tell later whether the
        ' inputs changed.
        OldSearchStr = NewSearchStr
        ' Repaints the form so the new selection is shown before GoSearch runs.
        Me.Refresh()
		
        GoSearch()
		
    End Sub
	
    ''' <summary>
    ''' Builds NewSearchStr, the key that ButtonSearch_Click compares to decide whether to search
    ''' again.
    ''' </summary>
    Sub GetSearchStr()
		
        If FatalError Then Exit Sub
        FatalError = False
		
        ' On a missing file the message is shown and the combo is put back to LastLibIndex.
        ' FatalError is set before that, so the SelectedIndexChanged raised by the revert finds
        ' the flag set and stops at once.
        If Not System.IO.File.Exists(ComboBoxLibrary.SelectedItem.ToString) Then
            MessageFileNotFound(ComboBoxLibrary.SelectedItem.ToString)
            FatalError = True
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If
		
        ' The key joins lead-style index, family index, then pitch, pin counts and the min/max
        ' texts of L1, L2, T1, W1 and Hmax with tabs, e.g. "0", "1", "0.500", ... Texts are
        ' compared as typed, so "0.5" against "0.500" counts as a change.
        Me.NewSearchStr = CStr(ComboBoxLeadStyle.SelectedIndex) & vbTab & CStr(ComboBoxFamily.SelectedIndex) & vbTab & TextBoxPitch.Text & vbTab & txtPinsL1.Text & vbTab & TextBoxPinsL2.Text & vbTab & TextBoxPinsTotal.Text & vbTab & TextBoxL1min.Text & vbTab & TextBoxL1max.Text & vbTab & TextBoxL2min.Text & vbTab & TextBoxL2max.Text & vbTab & TextBoxT1min.Text & vbTab & TextBoxT1max.Text & vbTab & TextBoxW1min.Text & vbTab & TextBoxW1max.Text & vbTab & TextBoxHmax.Text
		
        ' Only lead styles 2 and 3 add their second-dimension fields, matching the fields
        ' ExtractZENVEREXPart fills for layouts 2X and 4V.
        If ComboBoxLeadStyle.SelectedIndex = 2 Then
            Me.NewSearchStr = Me.NewSearchStr & vbTab & TextBoxW2min.Text & vbTab & TextBoxW2max.Text
        ElseIf ComboBoxLeadStyle.SelectedIndex = 3 Then
            Me.NewSearchStr = Me.NewSearchStr & vbTab & TextBoxT2min.Text & vbTab & TextBoxT2max.Text & vbTab & TextBoxW2min.Text & vbTab & TextBoxW2max.Text
        End If
		
    End Sub
	
    Private Sub ButtonCloseSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub
	
    Private Sub ListView1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub
	
    ''' <summary>
    ''' Enter in the list accepts the selection just like a double-click.
    ''' </summary>
    Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then OK()
    End Sub
	
    Private Sub ListView1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.SelectedIndexChanged
		
        ' Disabled first; GetOnePart enables it again only when the selected row has a non-empty
        ' on-line link, so it stays off for multiple or empty selections and while Enableload is
        ' False.
        ToolBarButtonWeb.Enabled = False
		
        If Not Enableload Then Exit Sub
		
        LItems = ListView1.SelectedItems
		
        ' Counts the selected rows. The loop reuses the existing LItem variable, so with a single
        ' selection LItem is left on that row for GetOnePart.
        Dim I As Integer = 0
        For Each LItem In LItems
            I = I + 1
        Next LItem
		
        ' BuildBatch is True only while more than one row is selected; an empty selection changes
        ' nothing else.
        MainForm1.BuildBatch = False
		
        If I = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf I > 1 Then
            ' Several rows can't be shown as one part, so OK is disabled and the wizard button
            ' offered instead.
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If
		
    End Sub
	
    ''' <summary>
    ''' Loads the row in LItem into the form. Columns are found by header text, compared in upper
    ''' case, so their order in the list does not matter; a header that is absent leaves its field
    ''' unchanged, and LandText stays empty.
    ''' </summary>
    Sub GetOnePart()
		
        Dim LandText As String = ""
        Dim S As String
        For I As Integer = 0 To ListView1.Columns.Count - 1
            S = ListView1.Columns.Item(I).Text
            If S.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems(I).Text
            ElseIf S.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems(I).Text
            ElseIf S.ToUpper = ".LAND" Then
                LandText = LItem.SubItems(I).Text
            ElseIf S.ToUpper = "LAND PATTERN" Then
                Me.SearchLandName = LItem.SubItems(I).Text
                ' Remembered so ButtonSearch_Click can find this row again by land name.
                LandNameColumn = I
            ElseIf S.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems(I).Text
                If MainForm1.dataLink <> "" Then ToolBarButtonWeb.Enabled = True
            End If
        Next I
		
        ' Part then process are parsed; a failure in either sets FatalError and stops before
        ' FirstDraw, though fields filled by an earlier successful step keep their new values.
        ExtractZENVEREXPart()
        If FatalError Then Exit Sub
		
        ExtractZENVEREXProcess()
        If FatalError Then Exit Sub
		
        ' Tells OK to keep the process values just loaded instead of calling AssignProcess and
        ' SetEnvironment, and to reset the view after plotting.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = LandText
		
        FirstDraw()
        Me.Refresh()
		
    End Sub
	
    ''' <summary>
    ''' Hands the component text to CHPACalc.ExtractCHPAPart and copies the parsed values into the
    ''' dimension controls.
    ''' </summary>
    Sub ExtractZENVEREXPart()
		
        CHPACalc.txtComponent = ZENVEREXComponent
        CHPACalc.ExtractCHPAPart()
        If CHPACalc.ExtractError Then GoTo ComponentError
		
        FatalError = False
        ' EnableFirstDraw True makes the next OK call FirstDraw instead of calculating.
        CalculateEnabled = False
        EnableFirstDraw = True
		
        ' Maps the layout code to a lead-style index; 2X also fills W2 and 4V fills T2 and W2. Any
        ' other code leaves the combo as it was.
        If CHPACalc.PinLayoutType = "2F" Then
            ComboBoxLeadStyle.SelectedIndex = 0
        ElseIf CHPACalc.PinLayoutType = "2V" Then
            ComboBoxLeadStyle.SelectedIndex = 1
        ElseIf CHPACalc.PinLayoutType = "2X" Then
            ComboBoxLeadStyle.SelectedIndex = 2
            Me.TextBoxW2min.Text = CHPACalc.W2min.ToString("0.00")
            Me.TextBoxW2max.Text = CHPACalc.W2max.ToString("0.00")
        ElseIf CHPACalc.PinLayoutType = "4V" Then
            ComboBoxLeadStyle.SelectedIndex = 3
            Me.TextBoxT2min.Text = CHPACalc.T2min.ToString("0.00")
            Me.TextBoxT2max.Text = CHPACalc.T2max.ToString("0.00")
            Me.TextBoxW2min.Text = CHPACalc.W2min.ToString("0.00")
            Me.TextBoxW2max.Text = CHPACalc.W2max.ToString("0.00")
        End If
		
        ' Family is chosen by the prefix of LandPrefix; any other prefix falls back to index 0.
        If CHPACalc.LandPrefix.StartsWith("CAPCA") Then
            ComboBoxFamily.SelectedIndex = 1
        ElseIf CHPACalc.LandPrefix.StartsWith("INDCA") Then
            ComboBoxFamily.SelectedIndex = 2
        ElseIf CHPACalc.LandPrefix.StartsWith("RESCA") Then
            ComboBoxFamily.SelectedIndex = 3
        Else
            ComboBoxFamily.SelectedIndex = 0
        End If
		
        ' Pitch is shown with three decimals, pin counts as integers and dimensions with two, e.g.
        ' a pitch of 0.5 becomes "0.500" and L1min 1.2 becomes "1.20".
        TextBoxPitch.Text = CHPACalc.Pitch.ToString("0.000")
        txtPinsL1.Text = CHPACalc.PinsA.ToString("0")
        TextBoxPinsL2.Text = CHPACalc.PinsB.ToString("0")
        TextBoxPinsTotal.Text = CHPACalc.PinsTotal.ToString("0")
        TextBoxL1min.Text = CHPACalc.L1min.ToString("0.00")
        TextBoxL1max.Text = CHPACalc.L1max.ToString("0.00")
        TextBoxL2min.Text = CHPACalc.L2min.ToString("0.00")
        TextBoxL2max.Text = CHPACalc.L2max.ToString("0.00")
        TextBoxT1min.Text = CHPACalc.T1min.ToString("0.00")
        TextBoxT1max.Text = CHPACalc.T1max.ToString("0.00")
        TextBoxW1min.Text = CHPACalc.W1min.ToString("0.00")
        TextBoxW1max.Text = CHPACalc.W1max.ToString("0.00")
        TextBoxHmax.Text = CHPACalc.Hmax.ToString("0.00")
        ' Leaves before the error block, which only runs through the GoTo above.
        Exit Sub

ComponentError:
        FatalError = True
        MessageErrCompParse(ListviewSelectedPart, CHPACalc.txtComponent)
        On Error Resume Next
		
    End Sub
	
    ''' <summary>
    ''' Hands the process text to CHPACalc.ExtractProcess and copies the parsed settings and
    ''' environment into the settings controls.
    ''' </summary>
    Sub ExtractZENVEREXProcess()
		
        CHPACalc.txtProcess = ZENVEREXProcess
        CHPACalc.ExtractProcess()
		
        If CHPACalc.ExtractError Then GoTo ProcessError
		
        ' UseMySettings must be exactly "T" or "F"; anything else is treated as a parse error. A
        ' change to Checked here runs AssignProcess through CheckBoxSettings_CheckedChanged before
        ' the text boxes below are filled.
        If CHPACalc.UseMySettings = "T" Then
            CheckBoxSettings.Checked = True
        ElseIf CHPACalc.UseMySettings = "F" Then
            CheckBoxSettings.Checked = False
        Else
            GoTo ProcessError
        End If
		
        ' Codes M, N and L select environments 0 to 2 and lock the environment panel; any other
        ' code selects index 3 and unlocks it for editing.
        If CHPACalc.Environment = "M" Then
            Me.ComboBoxEnvironment.SelectedIndex = 0
            Me.PanelEnvironment.Enabled = False
        ElseIf CHPACalc.Environment = "N" Then
            Me.ComboBoxEnvironment.SelectedIndex = 1
            Me.PanelEnvironment.Enabled = False
        ElseIf CHPACalc.Environment = "L" Then
            Me.ComboBoxEnvironment.SelectedIndex = 2
            Me.PanelEnvironment.Enabled = False
        Else
            Me.ComboBoxEnvironment.SelectedIndex = 3
            Me.PanelEnvironment.Enabled = True
        End If
		
        ' Each of these assignments that changes the text raises that box's TextChanged handler,
        ' which calls SettingChanged.
        TextBoxFabTol.Text = CHPACalc.FabTol.ToString("0.00")
        TextBoxAsyTol.Text = CHPACalc.AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = CHPACalc.ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = CHPACalc.Xrnd.ToString("0.00")
        TextBoxMinG.Text = CHPACalc.MinG.ToString("0.00")
        TextBoxMinGx.Text = CHPACalc.MinGx.ToString("0.00")
        TextBoxMinGy.Text = CHPACalc.MinGy.ToString("0.00")
        TextBoxCYExcess.Text = CHPACalc.CYExcess.ToString("0.00")
        TextBoxToeGoal.Text = CHPACalc.ToeGoal.ToString("0.00")
        TextBoxHeelGoal.Text = CHPACalc.HeelGoal.ToString("0.00")
        TextBoxSideGoal.Text = CHPACalc.SideGoal.ToString("0.00")
        Exit Sub
		
ProcessError:
        FatalError = True
        MessageErrProcParse(ListviewSelectedPart, CHPACalc.txtProcess)
        On Error Resume Next
		
    End Sub

    ''' <summary>
    ''' Lets the user pick a library file; an entry already in the combo is reused, otherwise the
    ''' file is added to the combo and to the session list before searching.
    ''' </summary>
    Private Sub ButtonlibList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonlibList.Click

        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
		
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			
            Enableload = False
			
            ' Finds an existing entry by selecting each one in turn; Enableload False keeps the
            ' selection handler from searching at every step.
            For I As Integer = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = I
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next
			
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' Appends with a ";" separator, so an empty list becomes ";" followed by the path.
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
			
            Enableload = True

        End If
		
    End Sub
	
    Private Sub ListView1_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim I, J As Integer
        For I = 0 To ListView1.Columns.Count - 1
            J = eventArgs.Column
            If J = I Then
                ListViewColumn = I
                ' ListViewColumn is set before the sorter is attached; assigning a comparer to
                ' ListViewItemSorter makes the ListView sort its items with it.
                ListView1.ListViewItemSorter = New ListSorter()
                ListView1.Sorting = SortOrder.Ascending
            End If
        Next I
        ListView1.ListViewItemSorter = Nothing
    End Sub
	
    Private Sub ButtonOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    ''' <summary>
    ''' Accepts the current input and draws the result. A freshly loaded part (EnableFirstDraw) is
    ''' only drawn with FirstDraw, so a second OK is needed to calculate. EntryOK starts False and
    ''' is tested after each check, so the chain stops at the first failed check.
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
		
        CheckEnvironment()
        If Not EntryOK Then Exit Sub
        CalculateEnabled = True
        Calculate()
        ' PlotEnabled stays False while Plot and DrawObject run, so Redraw and the environment
        ' handler do not draw during this pass; it is set True at the end.
        PlotEnabled = False
        Plot()
        ' Only parts loaded from the search list get their view and origin reset after plotting.
        If InputFromLocalSearch Then
            InitView()
            ResetOrigin()
        End If
        DrawObject()
        EnableFirstDraw = False
        ButtonOK.Enabled = False
        PlotEnabled = True
        PictureBoxViewer.Select()
    End Sub
	
    ''' <summary>
    ''' Every settings text box funnels its change into SettingChanged.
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
	
    Private Sub TextBoxMinGy_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxMinGy.TextChanged
        SettingChanged()
    End Sub
	
    Private Sub TextBoxMinGx_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxMinGx.TextChanged
        SettingChanged()
    End Sub
	
    Private Sub TextBoxMinG_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub
	
    ''' <summary>
    ''' Runs AssignProcess on every toggle, including toggles made by ExtractZENVEREXProcess.
    ''' </summary>
    Private Sub CheckBoxSettings_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub
	
    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
		
        ' ExtractZENVEREXProcess sets this combo while EnableFirstDraw is True, so the loaded
        ' environment values are not overwritten. CalculateEnabled is False then as well, so
        ' nothing is recalculated.
        If Not EnableFirstDraw Then
            SetEnvironment()
            CheckEnvironment()
            RaiseEvent CHPAChangeNameOption()
        End If
		
        ' Recalculates only when the last validation passed and calculation is enabled.
        ' InputFromLocalSearch is cleared, so the next OK runs AssignProcess and SetEnvironment
        ' and does not reset the view.
        If EntryOK And CalculateEnabled Then
            CheckInputs()
            If Not EntryOK Then Exit Sub
            CheckSettings()
            If Not EntryOK Then Exit Sub
            InputFromLocalSearch = False
            Calculate()
            If PlotEnabled Then
                Plot()
                DrawObject()
            End If
            Me.PictureBoxViewer.Select()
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
    ''' Any settings change resets the land pattern; Calculate is offered only while the viewer is
    ''' visible.
    ''' </summary>
    Sub SettingChanged()
        ResetLandPattern()
        If PictureBoxViewer.Visible Then ButtonCalculate.Enabled = True
    End Sub
	
    ''' <summary>
    ''' Recalculates with the current settings; only settings and environment are checked here, not
    ''' the component inputs.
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
    ''' Putting a layer on top also turns that layer on, which raises the check box handler as well;
    ''' both handlers redraw.
    ''' </summary>
    Private Sub RadioButtonCompTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        If RadioButtonCompTop.Checked Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub
	
    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked Then
            CheckBoxGoalsOn.Checked = True
        End If
        Redraw()
    End Sub
	
    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked Then
            CheckBoxAsyOn.Checked = True
        End If
        Redraw()
    End Sub
	
    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked Then
            CheckBoxSilkOn.Checked = True
        End If
        Redraw()
    End Sub
	
    Private Sub RadioButtonCYTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked Then
            CheckBoxCYOn.Checked = True
        End If
        Redraw()
    End Sub
	
    Private Sub RadioButtonLandTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked Then
            CheckBoxLandOn.Checked = True
        End If
        Redraw()
    End Sub
	
    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub
	
    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        ' Showing pin numbers puts the land layer on top.
        If CheckBoxPinNoOn.Checked Then
            RadioButtonLandTop.Checked = True
        End If
        Redraw()
    End Sub
	
    ''' <summary>
    ''' Turning a layer off also drops it from the top position, and SelectTop picks another top
    ''' layer.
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
        Else
            ' Goals are shown with lands, so turning goals on turns lands on too.
            CheckBoxLandOn.Checked = True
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
	
    Private Sub CheckBoxGridOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
        ' The grid size field and its label are visible only while the grid is on.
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
    ''' Draws only once plotting is enabled; focus always returns to the viewer.
    ''' </summary>
    Sub Redraw()
        If PlotEnabled Then DrawObject()
        PictureBoxViewer.Select()
    End Sub
	
    ''' <summary>
    ''' When the component layer is not on top, the first layer that is on, in the order goals,
    ''' assembly, silk, CY, land, is put on top.
    ''' </summary>
    Sub SelectTop()
        If Not RadioButtonCompTop.Checked Then
            If CheckBoxGoalsOn.Checked Then
                RadioButtonGoalsTop.Checked = True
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
                ' With no layer on, the component layer is put on top, and its handler turns the
                ' component layer on again. Example: unchecking the component while every other
                ' layer is off ends with the component checked and on top.
                RadioButtonCompTop.Checked = True
            End If
        End If
    End Sub
	
    Private Sub ButtonMsgboxSize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonMsgboxSize.Click
        ' Toggles the message panel between a wide 304 (image 0) and a narrow 120 (image 1).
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
    ''' ParseProcess runs first and a FatalError stops the reset. When MainForm1 already holds
    ''' component text, the reset stops after selecting the first tab and the inputs are kept;
    ''' otherwise inputs, process, environment and land pattern are cleared.
    ''' </summary>
    Sub Reset()
        ParseProcess()
        If FatalError Then Exit Sub
        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False
        PictureBoxWarn.Visible = False
        TextBoxMessage.Text = ""
        Demo()
        TabControl1.SelectedIndex = 0
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub
        If Not MainForm1.InputFromSearch Then
            PictureBoxWarn.Visible = False
            PanelMsgbox.Visible = False
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
            TextBoxMessage.Text = ""
        End If
        PictureBoxWarn.Visible = False
        TextBoxMessage.Text = ""
        ButtonReset.Enabled = False
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
        PanelComponent1.Enabled = True
        PanelComponent2.Enabled = True
        ClearInputs()
        ResetProcess()
        ResetEnvironment()
        ResetLandPattern()
        Me.Text = TitleCalc & TitleType & "Untitled"
        ButtonOK.Enabled = False
        ' The next OK on the cleared form goes through FirstDraw.
        EnableFirstDraw = True
        ComboBoxLeadStyle.Select()
    End Sub
End Class
