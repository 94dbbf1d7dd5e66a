' Loads a two-pin part into the MLD form, either from a selected list row or from strings held by
' MainForm1, and drives the check, calculate, plot and draw sequence that produces the land
' pattern view. Component and process strings go to ModuleTwoPinCalc.TwoPinCalc for parsing, and
' the values read back fill the form's text boxes and combo boxes. Form-wide flags carry state
' between methods: FatalError stops work after a failed parse and EntryOK after a failed check.
' EnableFirstDraw, CalculateEnabled, PlotEnabled and InputFromlocalSearch choose which steps OK,
' FirstDraw and the event handlers run. The part must be extracted before its process, and
' Calculate and Plot run before DrawObject.
Partial Public Class MLD
    Inherits System.Windows.Forms.Form

    Public Sub GetOnePart()

        ' Holds the .LAND value only locally; it reaches MainForm1 only after both extracts
        ' succeed. If no column has that header it stays Nothing.
        Dim Land As String
        Dim Attrib As String
        Dim I As Integer

        ' Columns are matched by header text, case-insensitively through ToUpper. Each value is
        ' read from LItem.SubItems at the same index, so column order does not matter. A header
        ' that appears nowhere leaves the matching field with whatever value it held before.
        For I = 0 To ListView1.Columns.Count - 1
            Attrib = ListView1.Columns(I).Text
            If Attrib.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems(I).Text
            ElseIf Attrib.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems(I).Text
            ElseIf Attrib.ToUpper = ".LAND" Then
                Land = LItem.SubItems(I).Text
            ElseIf Attrib.ToUpper = "LAND PATTERN" Then
                SearchLandName = LItem.SubItems(I).Text
                LandNameColumn = I
            ElseIf Attrib.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems(I).Text
                ' The web button is only ever switched on here, and an empty link leaves it as it
                ' was; Reset is where it is switched off.
                If MainForm1.dataLink <> "" Then
                    ToolBarButtonWeb.Enabled = True
                End If
            End If
        Next

        ' If either extract fails, the method stops before ZENVEREXLand is set and before anything
        ' is drawn.
        Call ExtractZENVEREXPart()
        If FatalError = True Then
            Exit Sub
        End If

        Call ExtractZENVEREXProcess()
        If FatalError = True Then
            Exit Sub
        End If

        ' Marks the input as coming from the local search. FirstDraw then skips AssignProcess and
        ' SetEnvironment, and so does OK on its preview path, so the process values just extracted
        ' are kept.
        InputFromlocalSearch = True
        MainForm1.ZENVEREXLand = Land
        Call FirstDraw()
        Refresh()

    End Sub

    ''' <summary>
    ''' Hands ZENVEREXComponent to TwoPinCalc and copies the values read back after
    ''' ExtractMLDComponent into the form. FatalError tells the caller whether parsing succeeded. On
    ''' success it is reset to False, so a failure from an earlier part does not linger.
    ''' </summary>
    Public Sub ExtractZENVEREXPart()

        ModuleTwoPinCalc.TwoPinCalc.txtComponent = ZENVEREXComponent
        Call ModuleTwoPinCalc.TwoPinCalc.ExtractMLDComponent()


        ' On a parse error the message names the listview part and the component text, and the
        ' method returns before writing to any of the form's controls.
        If ModuleTwoPinCalc.TwoPinCalc.ExtractError Then
            FatalError = True
            Call ModuleMessages.Messages.MessageErrCompParse(ListviewSelectedPart, ModuleTwoPinCalc.TwoPinCalc.txtComponent)
            On Error Resume Next
            Exit Sub
        Else
            FatalError = False
        End If

        ' A newly loaded part makes the next OK run FirstDraw rather than a recalculation.
        CalculateEnabled = False
        EnableFirstDraw = True

        ' Maps the land prefix to family index 1 to 6. A prefix matching none of the six leaves
        ' ComboBoxFamily on its current index; index 0 is never chosen here.
        If ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.CapMFamily Then
            ComboBoxFamily.SelectedIndex = 1
        ElseIf ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.CapMPFamily Then
            ComboBoxFamily.SelectedIndex = 2
        ElseIf ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.DioMFamily Then
            ComboBoxFamily.SelectedIndex = 3
        ElseIf ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.IndMFamily Then
            ComboBoxFamily.SelectedIndex = 4
        ElseIf ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.IndPFamily Then
            ComboBoxFamily.SelectedIndex = 5
        ElseIf ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.ResMFamily Then
            ComboBoxFamily.SelectedIndex = 6
        End If

        ' Each range is shown with two decimals, so a value of 1.6 appears as 1.60.
        TextBoxLmin.Text = ModuleTwoPinCalc.TwoPinCalc.L1min.ToString("0.00")
        TextBoxLmax.Text = ModuleTwoPinCalc.TwoPinCalc.L1max.ToString("0.00")
        TextBoxTmin.Text = ModuleTwoPinCalc.TwoPinCalc.T1min.ToString("0.00")
        TextBoxTmax.Text = ModuleTwoPinCalc.TwoPinCalc.T1max.ToString("0.00")
        TextBoxTWmin.Text = ModuleTwoPinCalc.TwoPinCalc.W1min.ToString("0.00")
        TextBoxTWmax.Text = ModuleTwoPinCalc.TwoPinCalc.W1max.ToString("0.00")
        TextBoxWmin.Text = ModuleTwoPinCalc.TwoPinCalc.Bmin.ToString("0.00")
        TextBoxWmax.Text = ModuleTwoPinCalc.TwoPinCalc.Bmax.ToString("0.00")
        TextBoxHmax.Text = ModuleTwoPinCalc.TwoPinCalc.Hmax.ToString("0.00")

    End Sub

    ''' <summary>
    ''' Parses ZENVEREXProcess through TwoPinCalc and loads the settings flag, environment and
    ''' tolerance values into the form. It reports failure through FatalError the same way
    ''' ExtractZENVEREXPart does.
    ''' </summary>
    Public Sub ExtractZENVEREXProcess()
        Dim UseSettings As String

        ModuleTwoPinCalc.TwoPinCalc.txtProcess = ZENVEREXProcess
        Call ModuleTwoPinCalc.TwoPinCalc.ExtractProcess()

        If ModuleTwoPinCalc.TwoPinCalc.ExtractError Then
            FatalError = True
            Call ModuleMessages.Messages.MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
            On Error Resume Next
            Exit Sub
        Else
            FatalError = False
        End If

        UseSettings = ModuleTwoPinCalc.TwoPinCalc.UseMySettings

        ' Only the exact string T checks the box. A change in Checked raises
        ' CheckBoxSettings_CheckedChanged, which calls AssignProcess.
        If UseSettings = "T" Then
            CheckBoxSettings.Checked = True
        Else
            CheckBoxSettings.Checked = False
        End If

        ' Setting SelectedIndex raises SelectedIndexChanged. ExtractZENVEREXPart has already set
        ' EnableFirstDraw, so that handler skips SetEnvironment and leaves the goals written below
        ' in place.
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
            ' Any environment letter other than M, N or L selects index 3, the only choice that
            ' leaves PanelEnvironment enabled for editing the goals.
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If

        ' Each of these assignments raises that box's TextChanged handler in this file, which
        ' calls SettingChanged and so ResetLandPattern.
        TextBoxFabTol.Text = ModuleTwoPinCalc.TwoPinCalc.FabTol.ToString("0.00")
        TextBoxAsyTol.Text = ModuleTwoPinCalc.TwoPinCalc.AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = ModuleTwoPinCalc.TwoPinCalc.ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = ModuleTwoPinCalc.TwoPinCalc.Xrnd.ToString("0.00")
        TextBoxMinG.Text = ModuleTwoPinCalc.TwoPinCalc.MinG.ToString("0.00")
        TextBoxCYExcess.Text = ModuleTwoPinCalc.TwoPinCalc.CYExcess.ToString("0.00")
        TextBoxHeelGoal.Text = ModuleTwoPinCalc.TwoPinCalc.OutsideGoal.ToString("0.00")
        TextBoxToeGoal.Text = ModuleTwoPinCalc.TwoPinCalc.InsideGoal.ToString("0.00")
        TextBoxSideGoal.Text = ModuleTwoPinCalc.TwoPinCalc.SideGoal.ToString("0.00")

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' Set the ListViewItemSorter property to a new ListSorter 
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListSorter object.
        Dim I As Integer
        Dim Col As Integer
        ' Only the index equal to e.Column does anything. That index is stored in
        ' ModuleUtility.Utilities.ListViewColumn before a new ListSorter is assigned.
        For I = 0 To ListView1.Columns.Count - 1
            Col = e.Column
            If Col = I Then
                ModuleUtility.Utilities.ListViewColumn = I
                ListView1.ListViewItemSorter = New ModuleUtility.Utilities.ListSorter() 'instantiate new sort object
                ListView1.Sorting = SortOrder.Ascending
            End If
        Next

        ' The sorter is cleared once the sort has run, so no sorter stays attached to the list.
        ListView1.ListViewItemSorter = Nothing

    End Sub
    'Use Library function
    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click

        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        'Default directory
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir

        ' Cancelling the dialog leaves both the library list and SessionLibFiles unchanged.
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then

            ' Enableload is held False while SelectedIndex is stepped through the items below. It
            ' is set back to True only after GoSearch has run on the chosen library.
            Enableload = False
            Dim I As Integer
            ' A file already in the list is selected and searched without being added again, so
            ' each path appears once.
            For I = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = I
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next

            ' A new file is appended to the combo box and to SessionLibFiles, where each entry is
            ' preceded by a semicolon. It is then selected as the last item.
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            'Add lib to redo auto-fill list
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
            Enableload = True
        End If

    End Sub
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub
    ''' <summary>
    ''' Runs the full input check, calculation and drawing for the current entries. ButtonOK is
    ''' disabled first and stays disabled on every early exit. EntryOK is read after each check
    ''' call, and a False value stops the sequence before Calculate.
    ''' </summary>
    Public Sub OK()

        ButtonOK.Enabled = False
        EntryOK = False
        CalculateEnabled = False

        ' Without preview, a pending first draw goes straight to FirstDraw. Otherwise inputs are
        ' checked, and the process and environment values are rebuilt from the form before the
        ' settings are checked.
        If EnablePreview = False Then
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            Else
                ButtonReset.Enabled = True
                Call CheckInputs()
                If EntryOK = False Then Exit Sub
                Call AssignProcess()
                Call CheckSettings()
                If EntryOK = False Then Exit Sub
                Call SetEnvironment()
            End If
        Else
            ' With preview on, the view is set up first. Input from the local search keeps the
            ' extracted process and environment, so only CheckSettings runs for it.
            Call SetUpForView()
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            End If
            Call CheckInputs()
            If EntryOK = False Then Exit Sub
            If InputFromlocalSearch = False Then
                Call AssignProcess()
                Call CheckSettings()
                If EntryOK = False Then Exit Sub
                Call SetEnvironment()
            Else
                Call CheckSettings()
                If EntryOK = False Then
                    Exit Sub
                End If
            End If
        End If
        Call CheckEnvironment()
        If EntryOK = False Then
            Exit Sub
        End If
        CalculateEnabled = True
        Call Calculate()
        ' PlotEnabled stays False while Plot and DrawObject run, so Redraw calls raised in the
        ' meantime do not draw.
        PlotEnabled = False
        Call Plot()
        ' Only input from the local search calls InitView and ResetOrigin here; otherwise the view
        ' set up earlier stays.
        If InputFromlocalSearch Then
            Call InitView()
            Call ResetOrigin()
        End If
        Call DrawObject()
        ' Clearing EnableFirstDraw makes the next environment change run SetEnvironment, and makes
        ' the next OK take the normal path.
        EnableFirstDraw = False
        ButtonOK.Enabled = False
        PlotEnabled = True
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
    Private Sub TextBoxMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub
    ''' <summary>
    ''' Unlike the other settings, toggling this box calls AssignProcess directly instead of
    ''' SettingChanged.
    ''' </summary>
    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub
    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub
    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged

        ' While a first draw is pending, the environment goals already loaded from a part are left
        ' alone.
        If EnableFirstDraw = False Then
            Call SetEnvironment()
            Call CheckEnvironment()
        End If

        ' A recalculation happens only after an earlier successful check and calculation, and
        ' inputs and settings are checked again first. InputFromlocalSearch is cleared because the
        ' environment now comes from the form, so later OK calls take the AssignProcess path.
        If EntryOK And CalculateEnabled Then
            Call CheckInputs()
            If EntryOK = False Then Exit Sub
            Call CheckSettings()
            If EntryOK = False Then Exit Sub
            InputFromlocalSearch = False
            Call Calculate()
            If PlotEnabled Then
                Call Plot()
                Call DrawObject()
            End If
            PictureBoxViewer.Select()
        End If

    End Sub
    Private Sub TextBoxCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCYExcess.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxHeelGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHeelGoal.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxToeGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxToeGoal.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSideGoal.TextChanged
        SettingChanged()
    End Sub
    ''' <summary>
    ''' Called for each edited setting: the land pattern is reset, and Calculate is offered only
    ''' while the viewer is visible.
    ''' </summary>
    Public Sub SettingChanged()
        Call ResetLandPattern()
        If PictureBoxViewer.Visible Then
            ButtonCalculate.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Recalculates from the current settings without calling CheckInputs, unlike OK.
    ''' </summary>
    Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click

        Call CheckSettings()
        If EntryOK = False Then Exit Sub
        Call CheckEnvironment()
        If EntryOK = False Then Exit Sub
        CalculateEnabled = True
        Call Calculate()
        Call Plot()
        Call DrawObject()
        PictureBoxViewer.Select()

    End Sub
    ''' <summary>
    ''' Making a layer the top one always turns that layer on. If the box was off, its own handler
    ''' runs as well and Redraw is called twice. The same pattern repeats for each layer below.
    ''' </summary>
    Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        If RadioButtonCompTop.Checked Then
            CheckBoxCompOn.Checked = True
        End If
        Call Redraw()
    End Sub
    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked Then
            CheckBoxGoalsOn.Checked = True
        End If
        Call Redraw()
    End Sub
    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked Then
            CheckBoxAsyOn.Checked = True
        End If
        Call Redraw()
    End Sub
    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked Then
            CheckBoxSilkOn.Checked = True
        End If
        Call Redraw()
    End Sub
    Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked Then
            CheckBoxCYOn.Checked = True
        End If
        Call Redraw()
    End Sub
    Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked Then
            CheckBoxLandOn.Checked = True
        End If
        Call Redraw()
    End Sub
    ''' <summary>
    ''' Turning a layer off clears its top radio button and lets SelectTop pick another top layer.
    ''' The same pattern repeats for each layer below.
    ''' </summary>
    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        If CheckBoxCompOn.Checked = False Then
            RadioButtonCompTop.Checked = False
            Call SelectTop()
        End If
        Call Redraw()
    End Sub
    Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If CheckBoxGoalsOn.Checked = False Then
            RadioButtonGoalsTop.Checked = False
            Call SelectTop()
        End If
        Call Redraw()
    End Sub
    Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If CheckBoxAsyOn.Checked = False Then
            RadioButtonAsyTop.Checked = False
            Call SelectTop()
        End If
        Call Redraw()
    End Sub
    Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If CheckBoxSilkOn.Checked = False Then
            RadioButtonSilkTop.Checked = False
            Call SelectTop()
        End If
        Call Redraw()
    End Sub
    Private Sub CheckBoxCY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If CheckBoxCYOn.Checked = False Then
            RadioButtonCYTop.Checked = False
            Call SelectTop()
        End If
        Call Redraw()
    End Sub
    Private Sub CheckBoxLand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If CheckBoxLandOn.Checked = False Then
            RadioButtonLandTop.Checked = False
            Call SelectTop()
        End If
        Call Redraw()
    End Sub
    ''' <summary>
    ''' Draws only once a plot exists, but always returns focus to the viewer.
    ''' </summary>
    Public Sub Redraw()
        If PlotEnabled Then Call DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Call Redraw()
    End Sub
    ''' <summary>
    ''' Showing pin numbers puts the land layer on top. Through RadioButtonLandTop_CheckedChanged,
    ''' that also turns the land layer on.
    ''' </summary>
    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        If CheckBoxPinNoOn.Checked = True Then
            RadioButtonLandTop.Checked = True
        End If
        Call Redraw()
    End Sub
    Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
        If CheckBoxGridOn.Checked = True Then
            txtGrid.Visible = True
            LabelGrid.Visible = True
        Else
            txtGrid.Visible = False
            LabelGrid.Visible = False
        End If
        Call Redraw()
    End Sub
    ''' <summary>
    ''' Picks a new top layer only when Component is not already top, trying Goals, Asy, Silk, CY
    ''' and Land in that order. With all of those off, Component becomes top, and its handler then
    ''' turns the Component layer back on even if it was just switched off.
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
            Else : RadioButtonCompTop.Checked = True
            End If
        End If
    End Sub
    Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        'Toggle between two window sizes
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
    ''' <summary>
    ''' Recopies the process table through ParseProcess and redraws through Demo. If MainForm1 still
    ''' holds a component string after Demo, the form keeps that part and returns before clearing
    ''' anything. Otherwise the controls are disabled and the inputs, process, environment and land
    ''' pattern are cleared.
    ''' </summary>
    Public Sub Reset()

        ' A failed parse of the name suffix stops the reset before any control changes.
        Call ParseProcess()
        If FatalError Then
            Exit Sub
        End If

        EnableFirstDraw = True
        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False

        Call Demo()

        TabControl1.SelectedIndex = 0

        If MainForm1.ZENVEREXComponent <> "" Then
            Exit Sub
        End If

        'Dont reset if previously inputted from search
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
        Text = TitleCalc & TitleType & "Untitled"
        ButtonOK.Enabled = False
        TextBoxLmin.Select()

    End Sub
    ''' <summary>
    ''' Fills the form with either the part held by MainForm1 or fixed sample dimensions, then runs
    ''' FirstDraw on it.
    ''' </summary>
    Public Sub Demo()

        If GroupBoxSearch.Visible Then
            txtPreview = "Nothing Selected"
            Call PreviewGraphic()
            OldSearchStr = ""
        Else : SetUpForView()
        End If

        CalculateEnabled = False
        ClearInputs()

        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            Call ExtractZENVEREXPart()
            ' A failed extract clears MainForm1.ZENVEREXComponent. The block below then falls back
            ' to the sample part, and Reset no longer returns early.
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
            Else
                Call ExtractZENVEREXProcess()
                If FatalError Then
                    MainForm1.ZENVEREXComponent = ""
                End If
            End If
        End If

        If MainForm1.ZENVEREXComponent = "" Then
            ' Setting index 1 before 2 makes SelectedIndexChanged fire for index 2 even when the
            ' box already showed 2, since the event is raised only on a change.
            ComboBoxFamily.SelectedIndex = 1
            ComboBoxFamily.SelectedIndex = 2
            ' Sample values are formatted to two decimals, so 1 becomes 1.00 and 6.8 becomes 6.80.
            ' The S range is left empty.
            TextBoxLmin.Text = 6.8.ToString("0.00")
            TextBoxLmax.Text = 7.6.ToString("0.00")
            txtSmin.Text = ""
            txtSmax.Text = ""
            TextBoxTmin.Text = 1.ToString("0.00")
            TextBoxTmax.Text = 1.6.ToString("0.00")
            TextBoxTWmin.Text = 2.3.ToString("0.00")
            TextBoxTWmax.Text = 2.5.ToString("0.00")
            TextBoxWmin.Text = 4.ToString("0.00")
            TextBoxWmax.Text = 4.6.ToString("0.00")
            TextBoxHmax.Text = 4.3.ToString("0.00")
        End If

        Call FirstDraw()

        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()

    End Sub
    ''' <summary>
    ''' Draws a newly loaded part from scratch. It checks the inputs and sets up process and
    ''' environment when the values did not come from a part string. It then checks settings and
    ''' environment, calculates, plots and resets the view. Any failed check leaves CalculateEnabled
    ''' False and EnableFirstDraw unchanged, so the next OK tries FirstDraw again.
    ''' </summary>
    Public Sub FirstDraw()

        CalculateEnabled = False

        Call CheckInputs()
        If EntryOK = False Then Exit Sub

        If MainForm1.ZENVEREXComponent = "" And InputFromlocalSearch = False Then
            ' MLDProc(1) equal to 1 checks the settings box. AssignProcess is then called directly
            ' because the CheckedChanged handler only runs when the value actually changes.
            If MLDProc(1) = 1 Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If
            Call AssignProcess()
            Call SetEnvironment()
        End If

        Call CheckSettings()
        If EntryOK = False Then Exit Sub
        ComboBoxEnvironment.Enabled = True
        Call CheckEnvironment()
        If EntryOK = False Then Exit Sub
        CalculateEnabled = True
        Call Calculate()
        ' These put the Component layer on top and show dimensions. If PlotEnabled is still False
        ' here, the Redraw calls they raise do not draw.
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        Call Plot()
        Call InitView()
        Call ResetOrigin()
        Call DrawObject()
        PlotEnabled = True
        EnableFirstDraw = False

    End Sub
    ''' <summary>
    ''' Writes the heel, toe, side and courtyard excess goals for the chosen environment. Indexes 0
    ''' to 2 read four consecutive MLDProc entries starting at MLDProcessStart plus four times the
    ''' index; for index 2 that is MLDProcessStart + 8 to + 11. Any other index uses MLDProc(3) to
    ''' MLDProc(6) and enables PanelEnvironment for editing.
    ''' </summary>
    Public Sub SetEnvironment()
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            TextBoxHeelGoal.Text = MLDProc(MLDProcessStart).ToString("0.00")
            TextBoxToeGoal.Text = MLDProc(MLDProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = MLDProc(MLDProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = MLDProc(MLDProcessStart + 3).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            PanelEnvironment.Enabled = False
            TextBoxHeelGoal.Text = MLDProc(MLDProcessStart + 4).ToString("0.00")
            TextBoxToeGoal.Text = MLDProc(MLDProcessStart + 5).ToString("0.00")
            TextBoxSideGoal.Text = MLDProc(MLDProcessStart + 6).ToString("0.00")
            TextBoxCYExcess.Text = MLDProc(MLDProcessStart + 7).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            PanelEnvironment.Enabled = False
            TextBoxHeelGoal.Text = MLDProc(MLDProcessStart + 8).ToString("0.00")
            TextBoxToeGoal.Text = MLDProc(MLDProcessStart + 9).ToString("0.00")
            TextBoxSideGoal.Text = MLDProc(MLDProcessStart + 10).ToString("0.00")
            TextBoxCYExcess.Text = MLDProc(MLDProcessStart + 11).ToString("0.00")
        Else
            PanelEnvironment.Enabled = True
            TextBoxHeelGoal.Text = MLDProc(3).ToString("0.00")
            TextBoxToeGoal.Text = MLDProc(4).ToString("0.00")
            TextBoxSideGoal.Text = MLDProc(5).ToString("0.00")
            TextBoxCYExcess.Text = MLDProc(6).ToString("0.00")
        End If
    End Sub
    ''' <summary>
    ''' Empties the goal boxes and the toe, heel and side min and max boxes. The four goal boxes'
    ''' TextChanged handlers each call SettingChanged.
    ''' </summary>
    Public Sub ResetEnvironment()

        TextBoxHeelGoal.Text = ""
        TextBoxToeGoal.Text = ""
        TextBoxSideGoal.Text = ""
        TextBoxCYExcess.Text = ""
        txtToeMin.Text = ""
        txtToeMax.Text = ""
        txtHeelMin.Text = ""
        txtHeelMax.Text = ""
        txtSideMin.Text = ""
        txtSideMax.Text = ""

    End Sub
    ''' <summary>
    ''' EntryOK starts False, so every early exit reports failure. Fields are tested in the order
    ''' courtyard excess, heel, toe, side. Only the first non-numeric one is reported and focused
    ''' with its text selected. IsNumeric follows the current culture, and an empty box fails.
    ''' </summary>
    Public Sub CheckEnvironment()

        EntryOK = False

        If Not IsNumeric(TextBoxCYExcess.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxHeelGoal.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxToeGoal.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxSideGoal.Text) Then
            Call ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If
        EntryOK = True
    End Sub
    ''' <summary>
    ''' Copies MLDProc entries 1 to 28 from MainForm1.refMLDProc, then takes the user name suffix
    ''' from MainForm1.usrNameSuffix.
    ''' </summary>
    Public Sub ParseProcess()
        Dim I As Integer
        Dim Sep() As Char
        Dim tmpParse As String
        Dim S() As String

        For I = 1 To 28
            MLDProc(I) = MainForm1.refMLDProc(I)
        Next

        tmpParse = MainForm1.usrNameSuffix
        Sep = New Char() {";", "="}

        Try
            ' Splitting on both ; and = and taking the second piece means x=y;z gives y. With
            ' neither separator there is no second piece, so S(1) throws. The catch then sets
            ' FatalError, saves the string in MainForm1.strParseError and raises MLDParseFail. A
            ' Nothing string throws on Split and ends the same way.
            S = tmpParse.Split(Sep)
            usrNameSuffix = S(1)
            FatalError = False
        Catch ex As Exception
            FatalError = True
            MainForm1.strParseError = tmpParse
            RaiseEvent MLDParseFail()
        End Try

    End Sub
    
End Class
