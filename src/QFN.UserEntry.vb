Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleQuadCalc

Partial Public Class QFN
    Inherits System.Windows.Forms.Form

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click

        ' While Enableload is False, the library combo and list view SelectedIndexChanged handlers
        ' return at once, so selection changes made below do not start their own searches or
        ' loads.
        Enableload = False

        'progress display
        SetUpForSearch()

        ResetProcess()

        'If PCBLutility is from ZENVEREX then GroupBoxComponent is always enabled
        If Not MainForm1.OptionCalculator Then
            PanelComponent1.Enabled = False
            PanelComponent2.Enabled = False
        End If

        'if library combobox is indexed then
        If ComboBoxLibrary.SelectedIndex > 0 Then

            ' Keep the previous string before GetSearchStr overwrites NewSearchStr, so the
            ' comparison below can detect edits.
            OldSearchStr = NewSearchStr
            GetSearchStr()
            'check error
            If FatalError Then
                Enableload = True
                Exit Sub
            End If

            'Check pattern name after each cycle.
            'if search string was changed or library is changed or library file was modified
            'then search library, otherwise search listview
            If StrComp(OldSearchStr, NewSearchStr) <> 0 Or LastLibIndex <> ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 Or CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                'Yes: do fresh search
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()

            Else
                'no: find previously selected part size in listview
                Dim i As Integer
                For i = 0 To ListView1.Items.Count - 1
                    If StrComp(ListView1.Items(i).SubItems(LandNameColumn).Text, SearchLandName) = 0 Then
                        ' Selecting the item raises SelectedIndexChanged, but that handler stops
                        ' early while Enableload is False, so the part is loaded by the direct
                        ' GetOnePart call.
                        ListView1.Items(i).Selected = True
                        LItem = ListView1.Items(i)
                        GetOnePart()
                        Exit For
                    End If
                Next i

            End If

            'set focus to listview
            ListView1.Select()

        End If

        'Preview
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If

        Enableload = True
    End Sub

    Private Sub ComboBoxLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
        'reset FatalError in case it was triggered by SelectedIndexChange
        FatalError = False
    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If Not Enableload Then Exit Sub

        ' Index 0 means no library is selected. Every search path requires an index above 0.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""

        Else
            'otherwise get search string 
            GetSearchStr()
            'check error
            If FatalError Then
                Exit Sub
            End If
            OldSearchStr = NewSearchStr
            GoSearch()
        End If
    End Sub

    'Get search string
    Public Sub GetSearchStr()
        If FatalError Then Exit Sub

        FatalError = False

        txtMsg = ComboBoxLibrary.SelectedItem.ToString
        If Not System.IO.File.Exists(txtMsg) Then
            MessageFileNotFound(txtMsg)
            FatalError = True
            ' Setting SelectedIndex raises SelectedIndexChanged again. FatalError is still True,
            ' so GetSearchStr returns at once and that handler stops at its FatalError check
            ' without searching or showing a second message.
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If

        'Get all quad limits from text box except Pullback, L1 and L2 to put into search string
        'putting text box content into a string so that can detect change in text box content
        'control name Pulback used for searching
        NewSearchStr = CheckBoxPullback.CheckState & vbTab & TextBoxPitch.Text & vbTab & TextBoxPinsA.Text & vbTab & TextBoxPinsB.Text & vbTab & TextBoxPinsTotal.Text & vbTab & TextBoxAmin.Text & vbTab & _
                       TextBoxAmax.Text & vbTab & TextBoxBmin.Text & vbTab & TextBoxBmax.Text & vbTab & _
                       TextBoxT1min.Text & vbTab & TextBoxT1max.Text & vbTab & TextBoxW1min.Text & vbTab & _
                       TextBoxW1max.Text & vbTab & CheckBoxTab.CheckState & vbTab & _
                       TextBoxT2min.Text & vbTab & TextBoxT2max.Text & vbTab & TextBoxW2min.Text & vbTab & _
                       TextBoxW2max.Text & vbTab & TextBoxHmax.Text
    End Sub

    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub


    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub

    Public Sub ListView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            OK()
        End If
    End Sub


    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ToolBarButtonWeb.Enabled = False

        ' The web button is disabled before this check, so it stays off while loading is
        ' suppressed. With no selection, nothing is loaded and BuildBatch stays False.
        If Not Enableload Then Exit Sub

        'load selected items in listview into textboxes
        LItems = ListView1.SelectedItems
        Dim i As Integer = 0

        ' For Each assigns the shared LItem field, so after this loop LItem holds the last
        ' selected item. With exactly one selection, that is the item GetOnePart reads, so this
        ' loop must not use a local variable.
        For Each LItem In LItems
            i += 1
        Next
        MainForm1.BuildBatch = False

        If i = 1 Then
            txtPreview = ""
            GetOnePart()

        ElseIf i > 1 Then
            ' With several parts selected, only the wizard can act on them, so single-part OK is
            ' disabled.
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()

        End If
    End Sub

    Public Sub GetOnePart()
        Dim i As Integer
        Dim tCol As String, tLand As String
        For i = 0 To ListView1.Columns.Count - 1
            tCol = ListView1.Columns(i).Text
            ' Columns are matched by header text with ToUpper, so column order and header case in
            ' the library file do not matter.
            If StrComp((tCol.ToUpper), ".COMPONENT") = 0 Then
                ZENVEREXComponent = LItem.SubItems(i).Text
            ElseIf StrComp((tCol.ToUpper), ".PROCESS") = 0 Then
                ZENVEREXProcess = LItem.SubItems(i).Text
            ElseIf StrComp((tCol.ToUpper), ".LAND") = 0 Then
                ' If the list has no ".LAND" column, tLand stays Nothing and ZENVEREXLand is
                ' cleared.
                tLand = LItem.SubItems(i).Text
            ElseIf StrComp((tCol.ToUpper), "LAND PATTERN") = 0 Then
                SearchLandName = LItem.SubItems(i).Text
                ' The column index is stored so ButtonSearch_Click can find the same land pattern
                ' again without a fresh library search.
                LandNameColumn = i
            ElseIf StrComp((tCol.ToUpper), "ON-LINE-LINK") = 0 Then
                MainForm1.dataLink = LItem.SubItems(i).Text
                ' The web button is enabled only for a non-empty link. The selection handler
                ' disabled it beforehand.
                If StrComp(MainForm1.dataLink, "") <> 0 Then ToolBarButtonWeb.Enabled = True
            End If
        Next i

        ' The part is extracted before the process because ExtractZENVEREXPart disables
        ' calculation and first-draw handling, which the process fields rely on while they are
        ' set. A part error stops here, before any process values are loaded.
        ExtractZENVEREXPart()

        If FatalError Then Exit Sub


        ExtractZENVEREXProcess()

        If FatalError Then Exit Sub

        ' This is set only after both part and process parsed. OK then skips AssignProcess, so the
        ' library's process values are kept, and it resets the view to fit the new part.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = tLand

        FirstDraw()

        Refresh()
    End Sub

    Public Sub ExtractZENVEREXPart()

        QuadCalc.txtComponent = ZENVEREXComponent
        QuadCalc.ExtractQFNPart()

        'check error
        If QuadCalc.ExtractError Then
            FatalError = True
            MessageErrCompParse(ListviewSelectedPart, QuadCalc.txtComponent)
            On Error Resume Next
            Exit Sub
        End If

        'reset for drawing new
        FatalError = False
        ' With CalculateEnabled False, Recalculate exits at once, and with EnableFirstDraw True
        ' the environment combo handler skips SetEnvironment. The control changes made here and in
        ' ExtractZENVEREXProcess therefore do not trigger a calculation.
        CalculateEnabled = False
        EnableFirstDraw = True
        PlotEnabled = False

        'Insert parameters from ZENVEREX text file into text boxes
        TextBoxPinsA.Text = QuadCalc.PinsA.ToString("0")
        TextBoxPinsB.Text = QuadCalc.PinsB.ToString("0")
        TextBoxPinsTotal.Text = QuadCalc.PinsTotal.ToString("0")
        ' "0.00#" keeps at least two decimals and shows a third when needed. For example, 0.5
        ' becomes "0.50" and 0.635 becomes "0.635".
        TextBoxPitch.Text = QuadCalc.Pitch.ToString("0.00#")

        ' StrComp is a binary, case-sensitive comparison. Only the exact value "T" selects
        ' pullback; any other value is treated as no pullback.
        If StrComp(QuadCalc.PullbackLeads, "T") = 0 Then
            'if pullback is true, then set pullback checkbox to checked
            CheckBoxPullback.Checked = True
            'insert pullback
            TextBoxPullback.Text = QuadCalc.Pullback.ToString("0.00")
            'ZENVEREX report max and min of L1 and L2, but in QFN set A is center lead to lead
            'so the maximum of A would also have to include pullback
            TextBoxAmin.Text = (QuadCalc.L1min + QuadCalc.Pullback).ToString("0.00")
            ' A is measured lead to lead, so the pullback is added to the library L1/L2 values.
            ' For example, L1min 3.90 with pullback 0.10 gives Amin 4.00.
            TextBoxAmax.Text = (QuadCalc.L1max + QuadCalc.Pullback).ToString("0.00")
            TextBoxBmin.Text = (QuadCalc.L2min + QuadCalc.Pullback).ToString("0.00")
            TextBoxBmax.Text = (QuadCalc.L2max + QuadCalc.Pullback).ToString("0.00")
        Else
            'otherwise uncheck pullback checkbox
            CheckBoxPullback.Checked = False

            TextBoxAmin.Text = QuadCalc.L1min.ToString("0.00")
            TextBoxAmax.Text = QuadCalc.L1max.ToString("0.00")
            TextBoxBmin.Text = QuadCalc.L2min.ToString("0.00") 'The minimum of B
            TextBoxBmax.Text = QuadCalc.L2max.ToString("0.00") 'The maximum of B
        End If

        txtS1min.Text = "" 'S1 set to blank for QFN
        txtS1max.Text = ""
        txtS2min.Text = ""
        txtS2max.Text = ""
        TextBoxT1min.Text = QuadCalc.T1min.ToString("0.00")
        TextBoxT1max.Text = QuadCalc.T1max.ToString("0.00")
        TextBoxW1min.Text = QuadCalc.W1min.ToString("0.00")
        TextBoxW1max.Text = QuadCalc.W1max.ToString("0.00")

        'if (tab width is zero) or (tab length is zero) or (tab thickness is zero) then
        If (QuadCalc.T2min = 0) Or (QuadCalc.T2max = 0) Or (QuadCalc.W2min = 0) Or (QuadCalc.W2max = 0) Then
            'uncheck Tab
            CheckBoxTab.Checked = False

            'reset tabl texts to nothing
            TextBoxT2min.Text = ""
            TextBoxT2max.Text = ""
            TextBoxW2min.Text = ""
            TextBoxW2max.Text = ""

        Else
            'otherwise check Tab
            CheckBoxTab.Checked = True

            'Insert parameters from ZENVEREX text file into text boxes
            TextBoxT2min.Text = QuadCalc.T2min.ToString("0.00")
            TextBoxT2max.Text = QuadCalc.T2max.ToString("0.00")
            TextBoxW2min.Text = QuadCalc.W2min.ToString("0.00")
            TextBoxW2max.Text = QuadCalc.W2max.ToString("0.00")
        End If

        TextBoxHmax.Text = QuadCalc.Hmax.ToString("0.00")

        PlotEnabled = True
    End Sub

    Public Sub ExtractZENVEREXProcess()
        'get cap process from library list if exist

        'Set textbox to library list string
        QuadCalc.txtProcess = ZENVEREXProcess

        QuadCalc.ExtractProcess()

        If QuadCalc.ExtractError Then
            FatalError = True
            MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
            On Error Resume Next
            Exit Sub
        End If

        'use my settings
        If StrComp(QuadCalc.UseMySettings, "T") = 0 Then
            ' Changing CheckBoxSettings raises CheckedChanged, which runs AssignProcess.
            CheckBoxSettings.Checked = True
        ElseIf StrComp(QuadCalc.UseMySettings, "F") = 0 Then
            CheckBoxSettings.Checked = False
        Else
            ' UseMySettings must be exactly "T" or "F". Any other value is treated as a process
            ' parse error.
            GoTo ProcError
        End If

        'environment
        If StrComp(QuadCalc.Environment, "M") = 0 Then
            ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
        ElseIf StrComp(QuadCalc.Environment, "N") = 0 Then
            ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
        ElseIf StrComp(QuadCalc.Environment, "L") = 0 Then
            ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
        Else
            ' Only the codes M, N and L map to fixed environments with the panel locked. Any other
            ' code selects index 3 and leaves the environment fields editable.
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If

        'pad shape
        If StrComp(QuadCalc.txtPadShape, "O") = 0 Then
            RadioButtonOval.Checked = True
        Else
            RadioButtonRect.Checked = True
        End If

        ' Each assignment raises TextChanged, which calls SettingChanged and so resets the land
        ' pattern.
        TextBoxFabTol.Text = QuadCalc.FabTol.ToString("0.00")
        TextBoxAsyTol.Text = QuadCalc.AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = QuadCalc.ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = QuadCalc.Xrnd.ToString("0.00")
        TextBoxMinG.Text = QuadCalc.MinG.ToString("0.00")
        TextBoxMinGx.Text = QuadCalc.MinGx.ToString("0.00")
        TextBoxMinGy.Text = QuadCalc.MinGy.ToString("0.00")
        TextBoxCYExcess.Text = QuadCalc.CYExcess.ToString("0.00")
        ' The toe goal is filled from OutsideGoal and the heel goal from InsideGoal.
        TextBoxToeGoal.Text = QuadCalc.OutsideGoal.ToString("0.00")
        TextBoxHeelGoal.Text = QuadCalc.InsideGoal.ToString("0.00")
        TextBoxSideGoal.Text = QuadCalc.SideGoal.ToString("0.00")

        Exit Sub

' This is reached only through the GoTo. The Exit Sub above keeps the success path out of it.
ProcError:
        FatalError = True
        MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
        On Error Resume Next
        Exit Sub
    End Sub

    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            ' Scanning the list changes SelectedIndex for each entry. Enableload False keeps each
            ' change from starting a search.
            Enableload = False
            'search library list to see if file is already added
            Dim i As Integer
            For i = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = i
                ' The path comparison is exact and case-sensitive. When a match is found, the loop
                ' leaves that entry selected before searching.
                If StrComp(ComboBoxLibrary.SelectedItem.ToString, OpenFileDialog1.FileName) = 0 Then
                    'if yes do the search
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next i

            'otherwise add file to the list and do the search
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' Entries are joined with ";" and a separator is added even when the list is empty.
            ' For example, "" becomes ";a.plb".
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
            Enableload = True
        End If
    End Sub
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim i As Integer, colNum As Integer
        'Determine whether the column is the same as the last column clicked.
        For i = 0 To ListView1.Columns.Count - 1
            colNum = e.Column
            If colNum = i Then
                'A Column is clicked
                ListViewColumn = i
                ' Attaching a sorter sorts the items right away. Detaching it afterwards keeps
                ' that order without re-sorting items added later.
                ListView1.ListViewItemSorter = New ListSorter
                ListView1.Sorting = Windows.Forms.SortOrder.Ascending
            End If
        Next

        ListView1.ListViewItemSorter = Nothing
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    Public Sub OK()
        ButtonOK.Enabled = False
        ' Each check sets EntryOK to True only on success, so it is cleared first.
        ' CalculateEnabled False keeps handlers fired during the checks from recalculating.
        EntryOK = False
        CalculateEnabled = False

        'EnablePreview from MainForm
        If Not EnablePreview Then
            ' The first OK only runs FirstDraw. Calculation and plotting happen on a later OK,
            ' once EnableFirstDraw is False.
            If EnableFirstDraw Then
                'Call FirstDraw and exit Sub
                FirstDraw()
                Exit Sub

            Else
                'Enable reset button
                ButtonReset.Enabled = True

                'check user inputs
                'if Input is not OK then exit sub
                CheckInputs()
                If Not EntryOK Then
                    Exit Sub
                End If

                'if change CheckBoxSetting then AssignProcess()
                'if AssignProcess is not OK then exit sub
                AssignProcess()
                CheckSettings()
                If Not EntryOK Then
                    Exit Sub
                End If

                'if change Environment then set Environment & calculate
                'if Environment is not OK then exit sub
                SetEnvironment()
            End If

        Else
            'EnablePreview=True
            SetUpForView()

            If EnableFirstDraw Then
                'Call FirstDraw and exit Sub
                FirstDraw()
                Exit Sub

            Else
                'check user inputs
                'if Input is not OK then exit sub
                CheckInputs()
                If Not EntryOK Then
                    Exit Sub
                End If

                ' Parts loaded from a library keep their library process values, so AssignProcess
                ' and SetEnvironment are skipped for them.
                If Not InputFromLocalSearch Then

                    'if change CheckBoxSetting then AssignProcess()
                    'if AssignProcess is not OK then exit sub
                    AssignProcess()
                    CheckSettings()
                    If Not EntryOK Then
                        Exit Sub
                    End If

                    'if change Environment then set Environment & calculate
                    'if Environment is not OK then exit sub
                    SetEnvironment()

                Else

                    CheckSettings()
                    If Not EntryOK Then
                        Exit Sub
                    End If

                End If

            End If
        End If


        'CheckEnvironment
        CheckEnvironment()
        If Not EntryOK Then
            Exit Sub
        End If

        CalculateEnabled = True

        '----------- Calculation Area --------------
        Calculate()

        '----------- Draw Area ---------------

        Plot()

        ' The view is rescaled and recentred only for a part just loaded from a library. Otherwise
        ' the user's zoom and position are kept.
        If InputFromLocalSearch Then
            'init scale to 80% of the smallest axis
            InitView()

            ResetOrigin()
        End If

        'DrawObject updates graph and table from data calculated except for the initial OK
        DrawObject()

        'Disable FirstDraw
        EnableFirstDraw = False

        ButtonOK.Enabled = False

        PlotEnabled = True

        'set focus to picturebox viewer
        PictureBoxViewer.Select()

    End Sub

    Private Sub TextBoxFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFabTol.TextChanged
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

    Private Sub TextBoxMinGy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinGy.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinGx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinGx.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub

    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub


    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
        If Not EnableFirstDraw Then
            SetEnvironment()
            Recalculate()
        End If
    End Sub

    Private Sub RadioButtonOval_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOval.CheckedChanged
        Recalculate()
    End Sub

    Public Sub Recalculate()
        If Not CalculateEnabled Then Exit Sub

        'if settings are NOT OK then exit sub
        CheckSettings()
        If Not EntryOK Then
            Exit Sub
        End If

        'CheckEnvironment
        CheckEnvironment()
        If Not EntryOK Then
            Exit Sub
        End If

        'Workaround for MinG change problem since if results in change in Process
        InputFromLocalSearch = False

        CalculateEnabled = True

        '----------- Calculation Area --------------
        Calculate()

        '----------- Draw Area ---------------
        If PlotEnabled Then
            Plot()

            DrawObject()
        End If

        'set focus to picturebox viewer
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

    Public Sub SettingChanged()
        ResetLandPattern()

        ' The calculate button is enabled only while the preview is shown.
        If PictureBoxViewer.Visible Then
            ButtonCalculate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike OK, this neither reassigns process or environment nor resets the view.
    ''' </summary>
    Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
        'if settings are NOT OK then exit sub
        CheckSettings()
        If Not EntryOK Then
            Exit Sub
        End If

        'CheckEnvironment
        CheckEnvironment()
        If Not EntryOK Then
            Exit Sub
        End If


        CalculateEnabled = True

        '----------- Calculation Area --------------
        Calculate()

        '----------- Draw Area ---------------

        Plot()

        'DrawObject updates graph and table from data calculated except for the initial OK
        DrawObject()

        'set focus to picturebox viewer
        PictureBoxViewer.Select()
    End Sub

    Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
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
        ' Showing pin numbers makes the land layer top, which also turns it on.
        If CheckBoxPinNoOn.Checked Then
            RadioButtonLandTop.Checked = True
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        If Not CheckBoxCompOn.Checked Then
            ' A hidden layer cannot stay top, so another visible layer is chosen.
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
            ' The goals layer is drawn against the lands, so showing goals also turns the land
            ' layer on.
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


    Public Sub Redraw()
        If PlotEnabled Then
            DrawObject()
        End If

        'set focus to picturebox viewer
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' This is a fixed priority, not a cycle from the layer just turned off: goals, assembly, silk,
    ''' courtyard, land, then component. It acts only when the component layer is not top. Making
    ''' component top also turns the component layer on through its handler.
    ''' </summary>
    Public Sub SelectTop()
        'select the next layer if available to become top
        'it basiclly is a cyclic loop
        'comp->goals->Asy->Silk->cy->land->comp
        If Not RadioButtonCompTop.Checked Then
            'select goals if available
            If Me.CheckBoxGoalsOn.Checked Then
                Me.RadioButtonGoalsTop.Checked = True
                CheckBoxLandOn.Checked = True
            ElseIf Me.CheckBoxAsyOn.Checked Then
                Me.RadioButtonAsyTop.Checked = True
            ElseIf Me.CheckBoxSilkOn.Checked Then
                Me.RadioButtonSilkTop.Checked = True
            ElseIf Me.CheckBoxCYOn.Checked Then
                Me.RadioButtonCYTop.Checked = True
            ElseIf Me.CheckBoxLandOn.Checked Then
                Me.RadioButtonLandTop.Checked = True
            Else
                RadioButtonCompTop.Checked = True
            End If

        End If
    End Sub

    Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        ' ImageIndex 1 marks the collapsed width of 120. Reset also restores this state.
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            PanelMsgbox.Width = 304

        Else
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120

        End If
    End Sub
    Private Sub PictureBoxViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
        'Set focus to PictureBox when click on it
        PictureBoxViewer.Select()
    End Sub

    Public Sub Reset()

        'initialize process in case foot print file are changed
        ParseProcess()
        If FatalError Then
            Exit Sub
        End If

        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False

        PictureBoxWarn.Visible = False
        TextBoxMessage.Text = ""

        Demo()

        'To the component page
        TabControl1.SelectedIndex = 0

        ' A part handed on from the master Search keeps its fields, so clearing stops here.
        If StrComp(MainForm1.ZENVEREXComponent, "") <> 0 Then
            Exit Sub
        End If

        If Not MainForm1.InputFromSearch Then
            'do not turn off warning if from library search because msgbox was set up in SetUpForSearch
            PictureBoxWarn.Visible = False
            PanelMsgbox.Visible = False
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
            TextBoxMessage.Text = ""
        End If

        'Disable reset button
        ButtonReset.Enabled = False

        'Disable GroupBoxSettings, GroupBoxEnvironment, ComboBoxEnvironment, ButtonCalculate
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False

        ButtonCalculate.Enabled = False

        PanelComponent1.Enabled = True
        PanelComponent2.Enabled = True
        PlotEnabled = False


        CheckBoxTab.Enabled = True
        PlotEnabled = True

        'Clear Component textbox
        ClearInputs()

        'Clear Process textbox
        ResetProcess()

        'Clear Env textbox
        ResetEnvironment()

        'Clear LandPattern
        ResetLandPattern()

        Me.Text = TitleCalc & TitleType & "Untitled"

        'disable OK button
        ButtonOK.Enabled = False
        'Enable FirstDraw
        EnableFirstDraw = True

        'set focus to component value textbox
        TextBoxPitch.Select()

    End Sub


End Class
