' Runs the OSC form's library search, loads a chosen library part into the input boxes, and reacts
' to edits and display toggles by recalculating or redrawing. A search builds a tab-separated key
' from the library path and the nominal fields (GetSearchStr) and runs GoSearch only when that
' key, the library or the file has changed. A single list selection goes to GetOnePart, which
' finds the component and process strings by column title and hands them to OSCCalc through
' ExtractZENVEREXPart and ExtractZENVEREXProcess, which fill the text boxes. OK then validates,
' calculates, plots and draws. Shared flags guard event handlers that fire while code fills
' controls: FatalError, Enableload, EnableFirstDraw, CalculateEnabled, PlotEnabled, EntryOK and
' InputFromLocalSearch.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleOSCCalc
Partial Public Class OSC
    Inherits System.Windows.Forms.Form
#Region " Onmax event procedures "
    Private Sub TextBoxJLBmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLBmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxJLHmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLHmax.TextChanged
        ComponentChanged()
    End Sub
    ''' <summary>
    ''' Marks the component data as edited. It clears InputFromLocalSearch so that the next OK
    ''' reassigns process and environment values. It locks the settings and environment groups and
    ''' the Calculate button until OK recalculates. OK is enabled whenever PanelComponent1 is
    ''' disabled, but only in calculator mode when the panel is enabled.
    ''' </summary>
    Public Sub ComponentChanged()
        ResetLandPattern()
        ButtonReset.Enabled = True
        InputFromLocalSearch = False
        If PanelComponent1.Enabled Then
            If MainForm1.OptionCalculator Then
                ButtonOK.Enabled = True
            End If
        Else
            ButtonOK.Enabled = True
        End If
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub
#End Region
#Region " OSC Local Search"
    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        SetUpForView()
        Demo()
    End Sub
    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' With Enableload False, the selection-changed handlers of the library combo and the list
        ' do nothing while this handler drives the selection. The flag is restored on both exits.
        Enableload = False
        SetUpForSearch()
        ResetProcess()
        ' Outside calculator mode the component panels are locked, so the part data comes from the
        ' library list.
        If Not MainForm1.OptionCalculator Then
            PanelComponent1.Enabled = False
            PanelCompSide2.Enabled = False
            PanelCompCorner2.Enabled = False
            PanelCompJL2.Enabled = False
        End If
        ' Index 0 means no library, as in ComboBoxLibrary_SelectedIndexChanged, which clears the
        ' list for it.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' The previous key is saved before GetSearchStr overwrites NewSearchStr, so the two
            ' can be compared below.
            OldSearchStr = NewSearchStr
            'Retrieve NewSearchStr
            GetSearchStr()
            If FatalError Then
                Enableload = True
                Exit Sub
            End If
            ' The search reruns if the key changed, the library changed, no library has been
            ' searched yet (LastLibIndex -1), or CheckFileStatus reports 1 for the file. Because
            ' Or does not short-circuit, CheckFileStatus is called every time.
            If (OldSearchStr <> NewSearchStr) Or (LastLibIndex <> ComboBoxLibrary.SelectedIndex) Or (LastLibIndex = -1) Or (CheckFileStatus(PFileLastWriteTime, PFileName) = 1) Then
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else
                ' The key is unchanged, so the existing list is reused. The row whose land pattern
                ' column matches SearchLandName, which GetOnePart recorded, is reselected and
                ' loaded again.
                Dim i As Integer
                For i = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(i).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items(i).Selected = True
                        LItem = ListView1.Items(i)
                        GetOnePart()
                        Exit For
                    End If
                Next i
            End If
            ListView1.Select()
        End If
        ' With nothing selected, PreviewGraphic shows the "Nothing Selected" text. Otherwise the
        ' preview text is cleared and the part is drawn.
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
    ''' GetSearchStr returns at once while FatalError is set, so clicking the combo is what allows a
    ''' new attempt after a missing-file error.
    ''' </summary>
    Private Sub ComboBoxLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
        FatalError = False
    End Sub
    ''' <summary>
    ''' Skipped while Enableload is False. Unlike ButtonSearch_Click, this always searches again and
    ''' never compares keys.
    ''' </summary>
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If Not Enableload Then Exit Sub
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
        Else
            GetSearchStr()
            If FatalError Then Exit Sub
            OldSearchStr = NewSearchStr
            GoSearch()
        End If
    End Sub
    ''' <summary>
    ''' Builds NewSearchStr as the lead style index, the library path, then the nominal and max text
    ''' of that style's fields, all tab-joined. For example, style 1 gives "1", the path, then
    ''' pitch, L1, L2, T, W and Hmax. Tolerance boxes are left out, so editing a tolerance never
    ''' forces a new search.
    ''' </summary>
    Sub GetSearchStr()
        If FatalError Then Exit Sub
        FatalError = False
        Dim DataFileName As String
        DataFileName = ComboBoxLibrary.SelectedItem.ToString
        If System.IO.File.Exists(DataFileName) = False Then
            MessageFileNotFound(DataFileName)
            FatalError = True
            ' Restoring the old index raises SelectedIndexChanged again. Because FatalError is
            ' already True, the nested GetSearchStr returns at once and that handler exits without
            ' searching.
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If
        NewSearchStr = CStr(ComboBoxLeadStyle.SelectedIndex) & vbTab & DataFileName
        ' Index 0 (CV) uses the C fields and 1 (2V) the S fields. Every other index, 2 (SOJ) or 3
        ' (SOL) in ExtractZENVEREXPart, uses the JL fields.
        If ComboBoxLeadStyle.SelectedIndex = 0 Then
            NewSearchStr = NewSearchStr & vbTab & TextBoxCL1nom.Text & vbTab & TextBoxCL2nom.Text & vbTab & TextBoxCS1nom.Text & vbTab & TextBoxCS2nom.Text & vbTab & TextBoxCHmax.Text
        ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
            NewSearchStr = NewSearchStr & vbTab & TextBoxSPitch.Text & vbTab & TextBoxSL1nom.Text & vbTab & TextBoxSL2nom.Text _
            & vbTab & TextBoxSTnom.Text & vbTab & TextBoxSWnom.Text & vbTab & TextBoxSHmax.Text
        Else
            NewSearchStr = NewSearchStr & vbTab & TextBoxJLPitch.Text & vbTab & TextBoxJLLnom.Text & vbTab & TextBoxJLTCnom.Text _
            & vbTab & TextBoxJLWnom.Text & vbTab & TextBoxJLAmax.Text & vbTab & TextBoxJLBmax.Text & vbTab & TextBoxJLHmax.Text
        End If
    End Sub
    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub
    Private Sub ListView1_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub
    Sub ListView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            OK()
        End If
    End Sub
    ''' <summary>
    ''' The web button is disabled first; GetOnePart re-enables it only for a single part that has a
    ''' link.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ToolBarButtonWeb.Enabled = False
        If Not Enableload Then Exit Sub
        'First get all selected items
        LItems = ListView1.SelectedItems
        Dim NofSelections As Integer = 0
        ' The form field LItem is the loop variable, so after counting it holds the last selected
        ' item. With one selection that is the item GetOnePart reads.
        For Each LItem In LItems
            NofSelections = NofSelections + 1
        Next
        'Get Selected part data
        MainForm1.BuildBatch = False
        If NofSelections = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf NofSelections > 1 Then
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If
    End Sub
    ''' <summary>
    ''' Columns are found by title, compared upper-cased, so their order in the library does not
    ''' matter. LandNameColumn is recorded for the reselect in ButtonSearch_Click. LandText stays
    ''' Nothing when there is no .LAND column. The component is parsed before the process, and each
    ''' step stops on FatalError.
    ''' </summary>
    Sub GetOnePart()
        Dim ColTitle As String
        Dim CColumn As Integer
        Dim LandText As String = Nothing
        For CColumn = 0 To ListView1.Columns.Count - 1
            ColTitle = ListView1.Columns.Item(CColumn).Text
            If ColTitle.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems.Item(CColumn).Text
            ElseIf ColTitle.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems.Item(CColumn).Text
            ElseIf ColTitle.ToUpper = ".LAND" Then
                LandText = LItem.SubItems.Item(CColumn).Text
            ElseIf ColTitle.ToUpper = "LAND PATTERN" Then
                SearchLandName = LItem.SubItems.Item(CColumn).Text
                LandNameColumn = CColumn
            ElseIf ColTitle.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems.Item(CColumn).Text
                If MainForm1.dataLink <> "" Then ToolBarButtonWeb.Enabled = True
            End If
        Next
        ExtractZENVEREXPart()
        If FatalError Then
            Exit Sub
        End If
        ExtractZENVEREXProcess()
        If FatalError Then Exit Sub
        ' This must come after both extracts: filling TextBoxJLBmax and TextBoxJLHmax raises
        ' ComponentChanged, which clears this flag. OK reads it to keep the loaded process values.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = LandText
        FirstDraw()
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Parses the component string in OSCCalc and copies its values into the boxes of the matching
    ''' lead style. CalculateEnabled False stops the change events raised by this filling from
    ''' recalculating. EnableFirstDraw True makes the next OK call FirstDraw.
    ''' </summary>
    Sub ExtractZENVEREXPart()
        OSCCalc.txtComponent = ZENVEREXComponent
        OSCCalc.ExtractOSCComponent()
        If OSCCalc.ExtractError = True Then
            GoTo SubErrorExit
        End If
        FatalError = False
        ' Set CalculateEnabled to prevent events to do all that work.
        CalculateEnabled = False
        EnableFirstDraw = True
        ' Four pins select index 0; any other pin count selects index 1.
        If OSCCalc.Pins = 4 Then
            ComboBoxPins.SelectedIndex = 0
        Else : ComboBoxPins.SelectedIndex = 1
        End If
        ' Layout codes map to lead styles: CV to 0, 2V to 1, SOJ to 2, SOL to 3. An unknown code
        ' leaves the style and boxes untouched. Pitch is shown with three decimals, everything
        ' else with two.
        If OSCCalc.PinLayoutType = "CV" Then
            ComboBoxLeadStyle.SelectedIndex = 0
            TextBoxCL1nom.Text = OSCCalc.L1nom.ToString("0.00")
            TextBoxCL1Tol.Text = OSCCalc.L1Tolerance.ToString("0.00")
            TextBoxCL2nom.Text = OSCCalc.L2nom.ToString("0.00")
            TextBoxCL2Tol.Text = OSCCalc.L2Tolerance.ToString("0.00")
            TextBoxCS1nom.Text = OSCCalc.S1nom.ToString("0.00")
            TextBoxCS1Tol.Text = OSCCalc.S1Tolerance.ToString("0.00")
            TextBoxCS2nom.Text = OSCCalc.S2nom.ToString("0.00")
            TextBoxCS2Tol.Text = OSCCalc.S2Tolerance.ToString("0.00")
            TextBoxCHmax.Text = OSCCalc.Hmax.ToString("0.00")
        ElseIf OSCCalc.PinLayoutType = "2V" Then
            ComboBoxLeadStyle.SelectedIndex = 1
            TextBoxSPitch.Text = OSCCalc.Pitch.ToString("0.000")
            TextBoxSL1nom.Text = OSCCalc.L1nom.ToString("0.00")
            TextBoxSL1Tol.Text = OSCCalc.L1Tolerance.ToString("0.00")
            TextBoxSL2nom.Text = OSCCalc.L2nom.ToString("0.00")
            TextBoxSL2Tol.Text = OSCCalc.L2Tolerance.ToString("0.00")
            TextBoxSTnom.Text = OSCCalc.Tnom.ToString("0.00")
            TextBoxSTTol.Text = OSCCalc.TTolerance.ToString("0.00")
            TextBoxSWnom.Text = OSCCalc.Wnom.ToString("0.00")
            TextBoxSWTol.Text = OSCCalc.WTolerance.ToString("0.00")
            TextBoxSHmax.Text = OSCCalc.Hmax.ToString("0.00")
        ElseIf OSCCalc.PinLayoutType = "SOJ" Or OSCCalc.PinLayoutType = "SOL" Then
            If OSCCalc.PinLayoutType = "SOJ" Then
                ComboBoxLeadStyle.SelectedIndex = 2
            ElseIf OSCCalc.PinLayoutType = "SOL" Then
                ComboBoxLeadStyle.SelectedIndex = 3
            End If
            TextBoxJLPitch.Text = OSCCalc.Pitch.ToString("0.000")
            TextBoxJLLnom.Text = OSCCalc.L1nom.ToString("0.00")
            TextBoxJLLTol.Text = OSCCalc.L1Tolerance.ToString("0.00")
            TextBoxJLTCnom.Text = OSCCalc.TCnom.ToString("0.00")
            TextBoxJLWnom.Text = OSCCalc.Wnom.ToString("0.00")
            TextBoxJLWTol.Text = OSCCalc.WTolerance.ToString("0.00")
            TextBoxJLAmax.Text = OSCCalc.Amax.ToString("0.00")
            TextBoxJLBmax.Text = OSCCalc.Bmax.ToString("0.00")
            TextBoxJLHmax.Text = OSCCalc.Hmax.ToString("0.00")
        End If
        Exit Sub
SubErrorExit:
        ' The parse failure is reported with the selected part and the raw component text.
        ' FatalError makes GetOnePart stop before the process is parsed.
        FatalError = True
        MessageErrCompParse(ListviewSelectedPart, OSCCalc.txtComponent)
        On Error Resume Next
    End Sub
    ''' <summary>
    ''' UseMySettings must be "T" or "F"; any other value is treated as a parse error. Setting
    ''' CheckBoxSettings raises CheckedChanged and so AssignProcess. The environment index change is
    ''' raised while EnableFirstDraw and CalculateEnabled still hold the values set by
    ''' ExtractZENVEREXPart, so that handler neither applies the environment nor recalculates.
    ''' </summary>
    Sub ExtractZENVEREXProcess()
        OSCCalc.txtProcess = ZENVEREXProcess
        OSCCalc.ExtractProcess()
        If OSCCalc.ExtractError = True Then GoTo SubErrorExit
        If OSCCalc.UseMySettings = "T" Then
            CheckBoxSettings.Checked = True
        ElseIf OSCCalc.UseMySettings = "F" Then
            CheckBoxSettings.Checked = False
        Else
            GoTo SubErrorExit
        End If

        ' Environment codes M, N and L select indices 0 to 2 with the panel locked. Any other code
        ' selects index 3 and unlocks PanelEnvironment for manual values.
        If OSCCalc.Environment = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
        ElseIf OSCCalc.Environment = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
        ElseIf OSCCalc.Environment = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
        Else
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If
        ' Each assignment raises a TextChanged handler that calls SettingChanged.
        TextBoxFabTol.Text = OSCCalc.FabTol.ToString("0.00")
        TextBoxAsyTol.Text = OSCCalc.AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = OSCCalc.ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = OSCCalc.Xrnd.ToString("0.00")
        TextBoxMinG.Text = OSCCalc.MinG.ToString("0.00")
        TextBoxMinGx.Text = OSCCalc.MinGx.ToString("0.00")
        TextBoxCYExcess.Text = OSCCalc.CYExcess.ToString("0.00")
        TextBoxOutsideGoal.Text = OSCCalc.OutsideGoal.ToString("0.00")
        TextBoxInsideGoal.Text = OSCCalc.InsideGoal.ToString("0.00")
        TextBoxSideGoal.Text = OSCCalc.SideGoal.ToString("0.00")
        Exit Sub
SubErrorExit:
        FatalError = True
        MessageErrProcParse(ListviewSelectedPart, OSCCalc.txtProcess)
        On Error Resume Next
    End Sub
#End Region
#Region " OSC ImporLibrary "
    ''' <summary>
    ''' An already listed file is simply selected and searched. A new file is appended to the combo
    ''' and to the semicolon-joined SessionLibFiles, then selected and searched. Enableload False
    ''' keeps each index change in the scan loop from starting its own search.
    ''' </summary>
    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Enableload = False
            Dim i As Integer
            For i = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = i
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
            Enableload = True
        End If
    End Sub
#End Region
#Region " Listbox Column Sort "
    ''' <summary>
    ''' Only the clicked column matches in the loop. It stores the shared ListViewColumn and assigns
    ''' a new ListSorter; in WinForms, assigning a comparer sorts the list at once. Clearing the
    ''' sorter afterwards stops the custom comparer from running on later changes.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim i As Integer
        'Manually reset all other columns
        For i = 0 To ListView1.Columns.Count - 1
            Select Case e.Column
                Case i
                    ListViewColumn = i
                    ListView1.ListViewItemSorter = New ListSorter
                    ListView1.Sorting = SortOrder.Ascending
            End Select
        Next
        ListView1.ListViewItemSorter = Nothing
    End Sub
#End Region
#Region " OSC Calculate using Search data ?"
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub
    ''' <summary>
    ''' Disables OK and clears EntryOK and CalculateEnabled first, so that handlers fired during
    ''' validation do not recalculate. While EnableFirstDraw is set, OK only calls FirstDraw.
    ''' Otherwise the checks run in order: CheckInputs, AssignProcess, CheckSettings,
    ''' SetEnvironment, then CheckEnvironment, leaving as soon as EntryOK is False.
    ''' </summary>
    Public Sub OK()
        ButtonOK.Enabled = False
        EntryOK = False
        CalculateEnabled = False
        If Not EnablePreview Then
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            Else
                ButtonReset.Enabled = True
            End If
            CheckInputs()
            If Not EntryOK Then Exit Sub
            AssignProcess() 'In case the settings flag is toggled.
            CheckSettings()
            If Not EntryOK Then Exit Sub
            SetEnvironment()
        Else
            SetUpForView()
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            Else
                CheckInputs()
            End If
            If Not EntryOK Then Exit Sub
            ' A part loaded from the search keeps its parsed process and environment values, so
            ' only CheckSettings runs; manually entered data is reassigned first.
            If Not InputFromLocalSearch Then
                AssignProcess() 'In case the settings flag is toggled.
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
        ' Redraw skips DrawObject while PlotEnabled is False. It is set True again only after the
        ' final DrawObject below.
        PlotEnabled = False
        Plot()
        ' Parts loaded from the library reset the view and origin before drawing.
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
#End Region
#Region " TextChanged event - Recalculate Land and Views "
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
    Private Sub TextBoxMinGy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SettingChanged()
    End Sub
    Private Sub TextBoxMinGx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinGx.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub
    ''' <summary>
    ''' Toggling the settings flag reassigns the process values.
    ''' </summary>
    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub
#End Region
#Region " Environment ComboBox SelectedIndexChanged event procedure"
    ''' <summary>
    ''' When no first draw is pending, the new environment is applied and checked. It recalculates
    ''' only when the checks passed and CalculateEnabled was set by OK or the Calculate button. It
    ''' clears InputFromLocalSearch so the next OK reassigns the process.
    ''' </summary>
    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
        If Not EnableFirstDraw Then
            SetEnvironment()
            CheckEnvironment()
        End If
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
            PictureBoxViewer.Select()
        End If
    End Sub
    Private Sub TextBoxCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCYExcess.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxOutsideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxOutsideGoal.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxInsideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxInsideGoal.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSideGoal.TextChanged
        SettingChanged()
    End Sub
    ''' <summary>
    ''' Unlike ComponentChanged, this keeps the settings groups enabled and offers Calculate only
    ''' when the viewer is visible.
    ''' </summary>
    Public Sub SettingChanged()
        ResetLandPattern()
        If PictureBoxViewer.Visible Then ButtonCalculate.Enabled = True
    End Sub
    ''' <summary>
    ''' ComponentChanged disables this button, which is why only the settings and environment are
    ''' rechecked here, not the component inputs.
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
#End Region
#Region " Top CheckBox on views  "
    ''' <summary>
    ''' Putting a layer on top also switches that layer on; every change redraws.
    ''' </summary>
    Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        If RadioButtonCompTop.Checked Then
            CheckBoxCompOn.Checked = True
        End If
        Redraw()
    End Sub
    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked Then CheckBoxGoalsOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked Then CheckBoxAsyOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked Then CheckBoxSilkOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked Then CheckBoxCYOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked Then CheckBoxLandOn.Checked = True
        Redraw()
    End Sub
#End Region
#Region " View On checkboxes and Top radio buttons "
    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub
    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        ' Showing pin numbers forces the land layer to the top.
        If CheckBoxPinNoOn.Checked Then RadioButtonLandTop.Checked = True
        Redraw()
    End Sub
    ''' <summary>
    ''' Hiding a layer drops its top flag, and SelectTop picks another layer for the top.
    ''' </summary>
    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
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
            ' Goals cannot be shown without the land layer.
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
#End Region
#Region " Grid On CheckBox"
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
    ''' Draws only once plotting is enabled, and always returns focus to the viewer.
    ''' </summary>
    Public Sub Redraw()
        If PlotEnabled Then DrawObject()
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' Leaves the component on top if it already is. Otherwise it picks the first visible layer in
    ''' the order Goals, Asy, Silk, CY, Land, falling back to the component. For example, with Goals
    ''' and Asy off and Silk on, Silk goes on top. Each radio change raises its own handler, which
    ''' redraws.
    ''' </summary>
    Public Sub SelectTop()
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
                RadioButtonCompTop.Checked = True
            End If
        End If
    End Sub
#End Region
#Region " Message box expand/contract"
    Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        ' Image 1 marks the collapsed panel (width 120); clicking switches between 120 and 304.
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            PanelMsgbox.Width = 304
        Else
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
        End If
    End Sub
    Private Sub PictureBoxViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
        PictureBoxViewer.Select()
    End Sub
#End Region
    ''' <summary>
    ''' ParseProcess runs first, and a FatalError stops the reset. The message panel is collapsed
    ''' only when the main form did not supply the input from a search. After clearing, the title
    ''' shows Untitled and EnableFirstDraw is set so the next OK starts with FirstDraw.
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
        ' While the main form holds a part string, the reset stops here and the inputs are not
        ' cleared.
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
        ClearInputs()
        ResetProcess()
        ResetEnvironment()
        ResetLandPattern()
        Me.Text = TitleCalc & TitleType & "Untitled"
        ButtonOK.Enabled = False
        EnableFirstDraw = True
        ComboBoxLeadStyle.Select()
    End Sub
End Class
