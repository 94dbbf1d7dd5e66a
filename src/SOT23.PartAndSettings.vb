' Loads one part's component and process text into the form's entry boxes, checks the settings and
' environment entries, and then runs Calculate, Plot and DrawObject. GetOnePart reads a list-view
' row, and ExtractZENVEREXPart and ExtractZENVEREXProcess turn it into field and text-box values.
' OK, FirstDraw, Recalculate and ButtonCalculate_Click then check the entries in a fixed order
' (inputs, settings, environment) before calculating. Shared flags decide what runs: FatalError
' and EntryOK stop a chain, and CalculateEnabled and PlotEnabled keep change handlers from
' recalculating or drawing too early. EnableFirstDraw sends the next OK to FirstDraw, and
' InputFromLocalSearch keeps settings that came from a library row. Reset must start with
' ParseProcess, which restores SOTProc from MainForm1.refSOTProc.
Imports ELMEDEX.ModuleDualCalc.DualCalc
Imports ELMEDEX.ModuleMessages
Imports ELMEDEX.ModuleUtility.Utilities
Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

    ' This code is unique to SOT23

    Public Sub GetOnePart()
        Dim i As Integer
        Dim landData As String

        ' Column headers are matched case-insensitively. If the row has no ".LAND" column,
        ' landData stays Nothing and that is what gets passed to MainForm1.ZENVEREXLand.
        For i = 0 To ListView1.Columns.Count - 1
            ' Each column's header text decides which field gets LItem's subitem at the same
            ' index, so the column order does not matter. If a header appears twice, the later
            ' column's value wins.
            Select Case ListView1.Columns.Item(i).Text.ToUpper
                Case ".COMPONENT"
                    ZENVEREXComponent = LItem.SubItems.Item(i).Text
                Case ".PROCESS"
                    ZENVEREXProcess = LItem.SubItems.Item(i).Text
                Case ".LAND"
                    landData = LItem.SubItems.Item(i).Text
                Case "LAND PATTERN"
                    SearchLandName = LItem.SubItems.Item(i).Text
                    LandNameColumn = i
                Case "ON-LINE-LINK"
                    MainForm1.dataLink = LItem.SubItems.Item(i).Text
                    ' This line can only enable the web button; an empty link leaves the button as
                    ' it was. Reset is what disables it.
                    If Not MainForm1.dataLink = "" Then ToolBarButtonWeb.Enabled = True
            End Select
        Next
        ' The component is parsed before the process. If either fails, the method returns before
        ' InputFromLocalSearch or MainForm1.ZENVEREXLand change, so a bad row leaves both as they
        ' were.
        ExtractZENVEREXPart()
        If FatalError Then Exit Sub
        ExtractZENVEREXProcess()
        If FatalError Then Exit Sub

        ' With InputFromLocalSearch True, OK skips AssignProcess and SetEnvironment, keeping the
        ' process values read from the row. It also makes OK call InitView and ResetOrigin, and
        ' makes FirstDraw skip the sample process. Recalculate clears the flag.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = landData
        FirstDraw()
        Me.Refresh()
    End Sub

#Region " Get Component and Process"

    Public Sub ExtractZENVEREXPart()

        ' txtComponent is set first because ExtractSOT23Component takes no argument, and the error
        ' message below reports this same string.
        txtComponent = ZENVEREXComponent
        ExtractSOT23Component()
        ' On failure, FatalError is set and no text box is written; callers check FatalError
        ' before going on.
        If ExtractError Then
            FatalError = True
            Messages.MessageErrCompParse(ListviewSelectedPart, txtComponent)
            On Error Resume Next
            Exit Sub
        End If
        ' Clearing CalculateEnabled keeps Recalculate idle while the boxes below change.
        ' EnableFirstDraw True makes the next OK go to FirstDraw and makes
        ' ComboBoxEnvironment_SelectedIndexChanged return early.
        FatalError = False
        CalculateEnabled = False
        EnableFirstDraw = True

        ' Display component data
        TextBoxPitch.Text = Pitch.ToString("0.00#")

        ' Pins maps to combo index as 3→1, 5→2, 6→3, 8→4. Any other count leaves the previous
        ' selection, and index 0 is never chosen here.
        Select Case Pins
            Case 3
                ComboBoxPins.SelectedIndex = 1
            Case 5
                ComboBoxPins.SelectedIndex = 2
            Case 6
                ComboBoxPins.SelectedIndex = 3
            Case 8
                ComboBoxPins.SelectedIndex = 4
        End Select

        ' Dimensions use a fixed two decimals, so 1.8 shows as "1.80". The pitch format above
        ' allows a third digit, so 0.635 shows in full while 0.65 shows as "0.65".
        TextBoxLmin.Text = Lmin.ToString("0.00")
        TextBoxLmax.Text = Lmax.ToString("0.00")
        ' The S boxes are blanked here and in Demo; they are never filled from a parsed component.
        txtSmin.Text = ""
        txtSmax.Text = ""
        TextBoxTmin.Text = T1min.ToString("0.00")
        TextBoxTmax.Text = T1max.ToString("0.00")
        TextBoxWmin.Text = W1min.ToString("0.00")
        TextBoxWmax.Text = W1max.ToString("0.00")
        TextBoxAmax.Text = Amax.ToString("0.00")
        TextBoxBmax.Text = Bmax.ToString("0.00")
        TextBoxHmax.Text = Hmax.ToString("0.00")

    End Sub

    Public Sub ExtractZENVEREXProcess()
        txtProcess = ZENVEREXProcess
        ExtractProcess()
        ' Success does not touch FatalError here; the value left by ExtractZENVEREXPart stands.
        If ExtractError Then
            FatalError = True
            Messages.MessageErrProcParse(ListviewSelectedPart, txtProcess)
            On Error Resume Next
            Exit Sub
        End If

        CalculateEnabled = False
        ' Only the exact string "T" checks the box; any other value, including empty, unchecks it.
        ' A change of state fires CheckBoxSettings_CheckedChanged, which calls AssignProcess.
        If UseMySettings = "T" Then CheckBoxSettings.Checked = True Else CheckBoxSettings.Checked = False

        ' Setting SelectedIndex fires ComboBoxEnvironment_SelectedIndexChanged, which returns
        ' early because ExtractZENVEREXPart left EnableFirstDraw True. That keeps the goals loaded
        ' below from being replaced by SetEnvironment. An unknown code leaves the combo and panel
        ' as they were.
        If Environment = "M" Then
            ' Codes M, N and L map to indexes 0 to 2 with the goal panel locked. Only USR (index
            ' 3) unlocks PanelEnvironment for editing.
            ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
        ElseIf Environment = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
        ElseIf Environment = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
        ElseIf Environment = "USR" Then
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If

        ' Any pad shape other than "O" selects rectangular. The resulting RadioButtonOval change
        ' calls Recalculate, which returns at once because CalculateEnabled was cleared above.
        If txtPadShape = "O" Then RadioButtonOval.Checked = True Else RadioButtonRect.Checked = True
        ' Each of these boxes has a TextChanged handler that calls SettingChanged. Whenever a
        ' value differs from the box's current text, loading it resets the land pattern and, with
        ' the viewer visible, enables ButtonCalculate.
        TextBoxFabTol.Text = FabTol.ToString("0.00")
        TextBoxAsyTol.Text = AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = Xrnd.ToString("0.00")
        TextBoxMinG.Text = MinG.ToString("0.00")
        TextBoxMinGx.Text = MinGx.ToString("0.00")
        TextBoxCYExcess.Text = CYExcess.ToString("0.00")
        TextBoxToeGoal.Text = OutsideGoal.ToString("0.00")
        TextBoxHeelGoal.Text = InsideGoal.ToString("0.00")
        TextBoxSideGoal.Text = SideGoal.ToString("0.00")

    End Sub

#End Region

    '-------------------------
    '     List of Parts
    '-------------------------

    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click

        ' The dialog opens in MainForm1.WizCADDir. The chosen path is compared as exact text with
        ' each combo entry, so a path that differs only in letter case is added as a new entry.
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Dim j As Integer
            ' Enableload stays False while the loop moves the combo's selection through the
            ' entries. It is set True again only after GoSearch, on both the found and the added
            ' path.
            Enableload = False
            For j = 0 To ComboBoxLibrary.Items.Count - 1
                ' Each entry is selected in turn so it can be read. With no match, the combo is
                ' left on the last entry until the new file is appended and selected.
                ComboBoxLibrary.SelectedIndex = j
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    ' This library is in the list, search it
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next j

            ' Add this library to the list and search it
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' The path is appended after a semicolon, e.g. "lib1.plb" becomes "lib1.plb;lib2.plb".
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles + ";" + OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1

            ' Search it
            GoSearch()
            Enableload = True
        End If

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' Check what column is clicked and sort it

        Dim i, j As Integer

        ' Only the pass where i equals e.Column does anything, so the loop amounts to one
        ' ascending sort on the clicked column. ListViewColumn is assigned before the new
        ' ListSorter is attached, and the sorter is cleared once the loop ends.
        For i = 0 To ListView1.Columns.Count - 1
            j = e.Column
            If j = i Then
                ' Sort by current column
                ListViewColumn = i
                ListView1.ListViewItemSorter = New ListSorter
                ' Kick off sort.
                ListView1.Sorting = SortOrder.Ascending
            End If
        Next

        ListView1.ListViewItemSorter = Nothing

    End Sub

    '-------------
    '   Commands
    '-------------
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    ''' <summary>
    ''' Checks run in the order inputs, process, settings, environment. Any failed check leaves
    ''' EntryOK False and returns with ButtonOK disabled and CalculateEnabled False, so change
    ''' handlers do not recalculate from bad values.
    ''' </summary>
    Public Sub OK()
        'Enable when an error occured 
        ButtonOK.Enabled = False
        EntryOK = False
        CalculateEnabled = False

        ' Both branches hand off to FirstDraw while EnableFirstDraw is set, since FirstDraw does
        ' its own checks and scale-to-fit. The rest of each branch therefore runs only on later
        ' presses.
        If EnablePreview = False Then
            ' Program is generating parts, display warning only for errors in settings
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            End If

            ' Check the entry 
            ButtonReset.Enabled = True
            CheckInputs()
            If EntryOK = False Then Exit Sub

            ' Get the Process - done from the dialog and cannot be wrong
            AssignProcess()

            ' Check the settings - settings can be wrong
            CheckSettings()
            If EntryOK = False Then Exit Sub

            ' Get the CY and trim data - defaults can be wrong
            SetEnvironment()
        Else
            ' Put form in proper state for previewing parts
            SetUpForView()

            ' Draw a part only if specified for the first time
            If EnableFirstDraw Then FirstDraw() : Exit Sub

            CheckInputs()
            If Not EntryOK Then Exit Sub

            ' A part picked from the library list carries its own settings and goals.
            ' AssignProcess and SetEnvironment are skipped for it because SetEnvironment would
            ' replace the goal boxes with SOTProc values.
            If InputFromLocalSearch Then
                ' Users part library part contains settings
                CheckSettings()
                If EntryOK = False Then Exit Sub
            Else
                ' Get the Process - done from pull down menu and cannot be wrong
                AssignProcess()

                ' Check the settings - settings can be wrong
                CheckSettings()
                If EntryOK = False Then Exit Sub

                ' Get the CY and trim data - defaults can be wrong
                SetEnvironment()
            End If
        End If

        ' Check the environment entry - environments can be wrong
        CheckEnvironment()
        ' CheckEnvironment runs on both branches after the settings. It reads the goal boxes that
        ' SetEnvironment may have just filled.
        If Not EntryOK Then Exit Sub

        ' Inputs are OK, calculate construction and plot part.  DO NOT RE-SCALE
        CalculateEnabled = True
        Calculate()
        ' PlotEnabled stays False during Plot and becomes True only after drawing. Any Redraw
        ' fired in between therefore skips DrawObject.
        PlotEnabled = False
        Plot()

        ' Show the part on the viewer
        If InputFromLocalSearch Then
            ' Only a part from the library list gets a fresh view and origin; otherwise the
            ' existing view set-up is kept, per the no-rescale rule above.
            InitView()
            ResetOrigin()
        End If
        DrawObject()

        ' No longer the first time through here
        EnableFirstDraw = False

        ' Set the states
        ButtonOK.Enabled = False
        PlotEnabled = True
        PictureBoxViewer.Select()

    End Sub

    ''' <summary>
    ''' The label and the picture both raise OpenSOT23LeadStyle, so clicking either one has the same
    ''' effect.
    ''' </summary>
    Private Sub LabelLeadStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelLeadStyle.Click
        RaiseEvent OpenSOT23LeadStyle()
    End Sub

    Private Sub PictureBoxleadStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxleadStyle.Click
        RaiseEvent OpenSOT23LeadStyle()
    End Sub

    '----------------------
    '   Setting Tolerances
    '----------------------
    Private Sub TextBoxFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFabTol.TextChanged
        ' Every edit to a tolerance, gap or rounding box calls SettingChanged. This includes edits
        ' made by code, such as SetEnvironment and ExtractZENVEREXProcess.
        SettingChanged()
    End Sub

    Private Sub TextBoxAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAsyTol.TextChanged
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

    '------------------
    '   Process Tab
    '------------------
    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        ' This calls AssignProcess directly, not SettingChanged, so toggling the box neither
        ' resets the land pattern nor enables ButtonCalculate.
        AssignProcess()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub

    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
        If EnableFirstDraw Then Exit Sub
        ' After the first draw, choosing an environment reloads the goal boxes from SOTProc and
        ' then tries a recalculation.
        SetEnvironment()
        Recalculate()
    End Sub

    Private Sub RadioButtonOval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonOval.CheckedChanged
        ' Oval and rectangular are a radio pair, so choosing either one changes
        ' RadioButtonOval.Checked. This single handler covers both choices.
        Recalculate()
    End Sub

    ''' <summary>
    ''' Runs only while CalculateEnabled is set, so code that clears the flag can change controls
    ''' without starting a calculation. It skips CheckInputs and checks only settings and
    ''' environment. It then clears InputFromLocalSearch, so the next OK takes the AssignProcess and
    ''' SetEnvironment path.
    ''' </summary>
    Public Sub Recalculate()
        If Not CalculateEnabled Then Exit Sub
        ' Pad shape has changed, recalculate
        CheckSettings()
        If EntryOK = False Then Exit Sub
        CheckEnvironment()
        If EntryOK = False Then Exit Sub
        InputFromLocalSearch = False
        CalculateEnabled = True
        Calculate()
        ' Without PlotEnabled, only the construction is recalculated and nothing is drawn.
        If PlotEnabled Then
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

    Private Sub TextBoxOutsideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxToeGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxInsideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHeelGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSideGoal.TextChanged
        SettingChanged()
    End Sub

    ''' <summary>
    ''' Editing a setting does not recalculate at once. It resets the land pattern and, once the
    ''' viewer is showing, leaves the recalculation to ButtonCalculate.
    ''' </summary>
    Public Sub SettingChanged()
        ' Change a setup value
        ResetLandPattern()

        If PictureBoxViewer.Visible Then ButtonCalculate.Enabled = True
    End Sub

    ''' <summary>
    ''' Unlike Recalculate, this ignores CalculateEnabled and PlotEnabled and skips CheckInputs. It
    ''' always plots and draws once the settings and environment pass.
    ''' </summary>
    Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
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

    '----------------------
    ' Display Selectors
    '-----------------------

    Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        ' Making a layer the top one also turns that layer on. Turning a layer off, in the
        ' handlers below, clears its top flag and lets SelectTop choose again.
        If RadioButtonCompTop.Checked Then CheckBoxCompOn.Checked = True
        Redraw()
    End Sub

    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked Then CheckBoxGoalsOn.Checked = True
        Redraw()
    End Sub

    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked Then CheckBoxAsyOn.Checked = True
        Redraw()
    End Sub

    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked Then CheckBoxSilkOn.Checked = True
        Redraw()
    End Sub

    Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked Then CheckBoxCYOn.Checked = True
        Redraw()
    End Sub

    Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked Then CheckBoxLandOn.Checked = True
        Redraw()
    End Sub

    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        ' In a single-line If, the colon keeps both statements under the condition, so SelectTop
        ' runs only when the layer is turned off.
        If CheckBoxCompOn.Checked = False Then RadioButtonCompTop.Checked = False : SelectTop()
        Redraw()
    End Sub

    Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If CheckBoxGoalsOn.Checked = False Then RadioButtonGoalsTop.Checked = False : SelectTop()
        Redraw()
    End Sub

    Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If CheckBoxAsyOn.Checked = False Then RadioButtonAsyTop.Checked = False : SelectTop()
        Redraw()
    End Sub

    Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If CheckBoxSilkOn.Checked = False Then RadioButtonSilkTop.Checked = False : SelectTop()
        Redraw()
    End Sub

    Private Sub CheckBoxCY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If CheckBoxCYOn.Checked = False Then RadioButtonCYTop.Checked = False : SelectTop()
        Redraw()
    End Sub

    Private Sub CheckBoxLand_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If CheckBoxLandOn.Checked = False Then RadioButtonLandTop.Checked = False : SelectTop()
        Redraw()
    End Sub

    ''' <summary>
    ''' Focus returns to the viewer even when nothing is drawn, so every display toggle hands input
    ''' back to PictureBoxViewer.
    ''' </summary>
    Public Sub Redraw()
        If PlotEnabled Then DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub

    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        ' Turning pin numbers on makes land the top layer. Its handler then also turns
        ' CheckBoxLandOn on.
        If CheckBoxPinNoOn.Checked Then
            ' Make the land top active
            RadioButtonLandTop.Checked = True
        End If
        Redraw()

    End Sub

    Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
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
        ' Display/hide the message text
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            PanelMsgbox.Width = 304
        Else
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
        End If

    End Sub

    ''' <summary>
    ''' Does nothing while the component layer is top. Otherwise the first layer still on, in the
    ''' order Goals, Asy, Silk, CY, Land, becomes top; if none is on, the component layer does. For
    ''' example, with only Silk and Land on, Silk becomes top.
    ''' </summary>
    Public Sub SelectTop()
        ' An item was unchecked, select another visible item
        If RadioButtonCompTop.Checked = False Then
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

    Private Sub PictureBoxViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
        PictureBoxViewer.Select()
    End Sub


#Region " Get Initial Values "

    ''' <summary>
    ''' ParseProcess runs first and restores SOTProc from MainForm1.refSOTProc. If usrNameSuffix
    ''' cannot be parsed, nothing else is reset.
    ''' </summary>
    Public Sub Reset()
        ParseProcess()
        If FatalError Then Exit Sub

        ' Make a new part and part properties
        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False

        PictureBoxWarn.Visible = False
        Demo()
        TabControl1.SelectedIndex = 0

        ' If Demo loaded a part passed in by MainForm1, Reset stops here so that part and its
        ' settings survive. Demo empties ZENVEREXComponent when parsing fails, so a bad part falls
        ' through and the form is cleared.
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub

        ' The message panel is collapsed to 120 wide and emptied only when the form was not opened
        ' from a search.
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
        ClearInputs()
        ResetProcess()
        ResetEnvironment()
        ResetLandPattern()
        Me.Text = TitleCalc + TitleType + "Untitled"


        ButtonOK.Enabled = False
        ' The form is left ready for entry: only PanelComponent is enabled, and the next OK runs
        ' FirstDraw.
        EnableFirstDraw = True
        TextBoxPitch.Select()
    End Sub

    ''' <summary>
    ''' Builds a part that can be drawn at once: the part passed in by MainForm1 if it parses,
    ''' otherwise fixed sample dimensions.
    ''' </summary>
    Public Sub Demo()
        ' Set up the inputs for a demo of the first draw
        Dim i As Integer

        If GroupBoxSearch.Visible Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If

        ' Make a bogus component
        CalculateEnabled = False
        ClearInputs()

        If MainForm1.ZENVEREXComponent <> "" Then
            ' This component was sent from the main form
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess

            ExtractZENVEREXPart()
            ' A parse failure empties MainForm1.ZENVEREXComponent. That switches this method to
            ' the sample part and lets Reset go on to clear the form.
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
            Else
                ExtractZENVEREXProcess()
                If FatalError Then MainForm1.ZENVEREXComponent = ""
            End If
        End If

        PanelMsgbox.Visible = False
        ' clear all entries to try and reduce the appearance of loosing user entries
        ' Create a part to do a first draw on.

        If MainForm1.ZENVEREXComponent = "" Then
            ' Make a bogus component
            TextBoxPitch.Text = 0.65.ToString("0.00")
            ' Index 2 is the 5-pin entry, the same mapping ExtractZENVEREXPart uses.
            ComboBoxPins.SelectedIndex = 2
            TextBoxLmin.Text = 1.8.ToString("0.00")
            TextBoxLmax.Text = 2.4.ToString("0.00")

            txtSmin.Text = ""
            txtSmax.Text = ""

            TextBoxTmin.Text = 0.26.ToString("0.00")
            TextBoxTmax.Text = 0.46.ToString("0.00")
            TextBoxWmin.Text = 0.15.ToString("0.00")
            TextBoxWmax.Text = 0.3.ToString("0.00")

            TextBoxAmax.Text = 1.4.ToString("0.00")
            TextBoxBmax.Text = 2.15.ToString("0.00")
            TextBoxHmax.Text = 1.1.ToString("0.00")
        End If

        FirstDraw()
        PlotEnabled = True

        ' Set up the text for the first time through of part generation
        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()

    End Sub

    Public Sub FirstDraw()
        Dim i As Integer

        ' Draws the first part.  INCLUDES SCALE TO FIT
        CalculateEnabled = False
        PlotEnabled = True

        CheckInputs()
        If EntryOK = False Then Exit Sub

        ' When the part came neither from MainForm1 nor from the library list, FirstDraw builds
        ' the process itself. Column 1 of the SOTProc row for Process decides the settings box: a
        ' value of 1 checks it.
        If MainForm1.ZENVEREXComponent = "" And InputFromLocalSearch = False Then
            ' Make a bogus process
            GetProcess()
            If SOTProc(Process, 1) = 1 Then CheckBoxSettings.Checked = True Else CheckBoxSettings.Checked = False
            AssignProcess()
            SetEnvironment()
        End If

        ' Check the settings - user input
        CheckSettings()
        If EntryOK = False Then Exit Sub

        ' The environment combo is enabled once the settings pass, even if the environment check
        ' that follows fails.
        ComboBoxEnvironment.Enabled = True

        ' Check the environment entry
        CheckEnvironment()
        If EntryOK = False Then Exit Sub

        ' Inputs are OK, calculate construction
        CalculateEnabled = True
        Calculate()

        ' Do not draw the part, this will be done later
        PlotEnabled = False

        ' PlotEnabled is still False here, so the Redraw calls fired by these two changes skip
        ' DrawObject until Plot has run.
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        PlotEnabled = True
        Plot()

        ' The view and origin are always reset here, which gives the scale-to-fit. OK does this
        ' only for library parts.
        InitView()
        ResetOrigin()

        ' Every failed check above returns before EnableFirstDraw is cleared, so the next OK tries
        ' FirstDraw again.
        DrawObject()
        ' No longer the first time through here
        EnableFirstDraw = False
    End Sub

#End Region

#Region " Set/Get Environment "

    ''' <summary>
    ''' Reads five values per environment from the SOTProc row for Process, in the order toe, heel,
    ''' side, CY excess, X round. Index 0 uses columns SOTProcessStart to +4, index 1 uses +5 to +9,
    ''' and index 2 uses +10 to +14. For example, if SOTProcessStart were 9, index 1 would read
    ''' columns 14 to 18. Any other index, including -1 with nothing selected, reads columns 4 to 8
    ''' and unlocks the panel.
    ''' </summary>
    Public Sub SetEnvironment()
        ' GetProcess runs first so that Process names the row to read.
        GetProcess()
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = SOTProc(Process, SOTProcessStart).ToString("0.00")
            TextBoxHeelGoal.Text = SOTProc(Process, SOTProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = SOTProc(Process, SOTProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = SOTProc(Process, SOTProcessStart + 3).ToString("0.00")
            TextBoxXRnd.Text = SOTProc(Process, SOTProcessStart + 4).ToString("0.00")

        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = SOTProc(Process, SOTProcessStart + 5).ToString("0.00")
            TextBoxHeelGoal.Text = SOTProc(Process, SOTProcessStart + 6).ToString("0.00")
            TextBoxSideGoal.Text = SOTProc(Process, SOTProcessStart + 7).ToString("0.00")
            TextBoxCYExcess.Text = SOTProc(Process, SOTProcessStart + 8).ToString("0.00")
            TextBoxXRnd.Text = SOTProc(Process, SOTProcessStart + 9).ToString("0.00")

        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = SOTProc(Process, SOTProcessStart + 10).ToString("0.00")
            TextBoxHeelGoal.Text = SOTProc(Process, SOTProcessStart + 11).ToString("0.00")
            TextBoxSideGoal.Text = SOTProc(Process, SOTProcessStart + 12).ToString("0.00")
            TextBoxCYExcess.Text = SOTProc(Process, SOTProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Text = SOTProc(Process, SOTProcessStart + 14).ToString("0.00")

        Else
            ' User selected, enable entries
            PanelEnvironment.Enabled = True
            TextBoxToeGoal.Text = SOTProc(Process, 4).ToString("0.00")
            TextBoxHeelGoal.Text = SOTProc(Process, 5).ToString("0.00")
            TextBoxSideGoal.Text = SOTProc(Process, 6).ToString("0.00")
            TextBoxCYExcess.Text = SOTProc(Process, 7).ToString("0.00")
            TextBoxXRnd.Text = SOTProc(Process, 8).ToString("0.00")
        End If
    End Sub

    ''' <summary>
    ''' TextBoxXRnd is not cleared here and keeps its last value. Each cleared goal box fires
    ''' SettingChanged.
    ''' </summary>
    Public Sub ResetEnvironment()
        TextBoxToeGoal.Text = ""
        TextBoxHeelGoal.Text = ""
        TextBoxSideGoal.Text = ""
        txtToeMin.Text = ""
        txtHeelMin.Text = ""
        txtSideMin.Text = ""
        txtToeMax.Text = ""
        txtHeelMax.Text = ""
        txtSideMax.Text = ""
        TextBoxCYExcess.Text = ""

    End Sub

    ''' <summary>
    ''' EntryOK is cleared first and set only at the end, so any failed check leaves it False.
    ''' Checks stop at the first bad box, which is selected, in the order CY excess, X round, toe,
    ''' heel, side.
    ''' </summary>
    Public Sub CheckEnvironment()
        Dim dataOK As Boolean

        EntryOK = False

        ' Checks for valid data and passes data to local variables
        'Make sure this is numeric
        If Not IsNumeric(TextBoxCYExcess.Text) Then
            ' The user entry is not a valid number
            Messages.MessageInvalidInput("Cortyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If

        ' XRnd
        txtMsg = "X Round"
        If IsNumeric(TextBoxXRnd.Text) Then
            ' X round must lie from 0.01 to 0.5: 0.05 passes, while 0.005 and 0.6 fail. Text that
            ' is not a number gets the same message.
            If CType(TextBoxXRnd.Text, Single) > 0.5 Or CType(TextBoxXRnd.Text, Double) < 0.01 Then
                Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.SelectAll()
                TextBoxXRnd.Select()
                Exit Sub
            End If
        Else
            Messages.MessageInvalidRoundoff(txtMsg)
            TextBoxXRnd.SelectAll()
            TextBoxXRnd.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxToeGoal.Text) Then
            ' The user entry is not a valid number
            Messages.MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxHeelGoal.Text) Then
            ' The user entry is not a valid number
            Messages.MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxSideGoal.Text) Then
            ' The user entry is not a valid number
            Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If

        ' Everything is OK, pass data
        EntryOK = True
    End Sub

    Public Sub ParseProcess()
        Dim s As String
        Dim strArray() As String
        Dim sepChar(1) As Char
        Dim RowIndex, ColumnIndex As Integer

        ' Transfer values from refSOTProc to SOTProc where all of the values have been over written with datalink values

        For RowIndex = 1 To 4
            ' Rows 1 to 4 and columns 1 to 33 are copied, so any values changed for a previous
            ' part are discarded before parsing.
            For ColumnIndex = 1 To 33
                SOTProc(RowIndex, ColumnIndex) = MainForm1.refSOTProc(RowIndex, ColumnIndex)
            Next ColumnIndex
        Next RowIndex

        ' now refresh the usrNameSuffix value with whats stored in usrNameSuffix

        s = MainForm1.usrNameSuffix

        ' done with process values reset, now parse usrNameSuffix

        sepChar(0) = ";" : sepChar(1) = "="

        Try
            ' usrNameSuffix becomes the second piece after splitting on both ';' and '=', so
            ' "key=val;x" gives "val". A string with no separator yields one piece, so strArray(1)
            ' throws and the Catch runs; a Nothing string fails the same way.
            strArray = s.Split(sepChar) : usrNameSuffix = strArray(1)
            FatalError = False
        Catch ex As Exception
            ' FatalError True makes Reset stop. The bad string is stored in
            ' MainForm1.strParseError before SOT23ParseFail is raised.
            FatalError = True
            MainForm1.strParseError = s

            RaiseEvent SOT23ParseFail()
        End Try

    End Sub

#End Region

End Class
