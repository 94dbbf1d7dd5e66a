' Loads a part into this calculator form, either from a selected library row or from the main
' form, and fills the dimension, settings and environment boxes from text parsed by TOCalc. It
' then runs the validate, calculate, plot and draw sequence. Control enters through GetOnePart,
' Demo, Reset, OK and the UI handlers. Extraction steps report failure through FatalError and
' validation steps through the shared EntryOK flag, and each caller stops at the first failure.
' EnableFirstDraw sends the first OK through FirstDraw, and InputFromLocalSearch keeps process
' values read from a library row from being replaced by AssignProcess and SetEnvironment.
Imports System.Drawing.Drawing2D
Imports ELMEDEX.ModuleTOCalc
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleMessages.Messages
Imports System.Convert

Partial Public Class _TO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the selected library row by matching column headers, case-insensitively, so column
    ''' order in the list file does not matter. Headers that match nothing are ignored, and a
    ''' missing ".LAND" column leaves landData as Nothing.
    ''' </summary>
    Public Sub GetOnePart()
        Dim icol As Integer
        Dim xStr As String
        Dim landData As String

        ' Each header is compared against every known name. When a header appears twice, the later
        ' column wins because its assignment runs last.
        For icol = 0 To ListView1.Columns.Count - 1
            xStr = ListView1.Columns(icol).Text

            If xStr.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems(icol).Text

            ElseIf xStr.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems(icol).Text

            ElseIf xStr.ToUpper = ".LAND" Then
                landData = LItem.SubItems(icol).Text

            ElseIf xStr.ToUpper = "LAND PATTERN" Then
                SearchLandName = Me.LItem.SubItems(icol).Text
                LandNameColumn = icol

            ElseIf xStr.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = Me.LItem.SubItems(icol).Text
                ' The web button is only ever enabled here. An empty link leaves it as it was, and
                ' Reset is what disables it.
                If MainForm1.dataLink <> "" Then ToolBarButtonWeb.Enabled = True

            End If
        Next

        ' The part is parsed before the process. A failure in either stops here with the form
        ' partly filled, and MainForm1.ZENVEREXLand keeps its old value because it is written only
        ' after both succeed.
        ExtractZENVEREXPart()
        If FatalError = True Then Exit Sub

        ExtractZENVEREXProcess()
        If FatalError = True Then Exit Sub

        ' Setting InputFromLocalSearch before FirstDraw makes FirstDraw skip AssignProcess and
        ' SetEnvironment, so the settings and goals just read from the row are the ones validated
        ' and calculated.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = landData

        FirstDraw()

        Refresh()

    End Sub

    ''' <summary>
    ''' Hands the component text to TOCalc for parsing and, on success, copies the parsed dimensions
    ''' into the input boxes. On failure it shows the parse error with the selected part name,
    ''' leaves the boxes untouched and reports through FatalError for the caller to check.
    ''' </summary>
    Public Sub ExtractZENVEREXPart()
        TOCalc.txtComponent = ZENVEREXComponent
        TOCalc.ExtractTOComponent()

        If TOCalc.ExtractError = True Then
            FatalError = True
            MessageErrCompParse(ListviewSelectedPart, TOCalc.txtComponent)
            On Error Resume Next
            Exit Sub
        Else
            FatalError = False
        End If

        ' With CalculateEnabled cleared and EnableFirstDraw set, the next OK runs FirstDraw
        ' instead of recalculating from the old drawing. The environment combo handler also leaves
        ' the goals alone.
        CalculateEnabled = False
        EnableFirstDraw = True
        ' Pins use format 0, so a value of 4 shows as 4 with no decimals.
        TextBoxPins.Text = TOCalc.Pins.ToString("0")
        ' Pitch keeps up to three decimals: 2.5 shows as 2.50, 1.27 as 1.27 and 0.635 as 0.635.
        ' The other dimensions round to two.
        TextBoxPitch.Text = TOCalc.Pitch.ToString("0.00#")
        TextBoxLmin.Text = TOCalc.Lmin.ToString("0.00")
        TextBoxLmax.Text = TOCalc.Lmax.ToString("0.00")
        TextBoxT1min.Text = TOCalc.T1min.ToString("0.00")
        TextBoxT1max.Text = TOCalc.T1max.ToString("0.00")
        TextBoxW1min.Text = TOCalc.W1min.ToString("0.00")
        TextBoxW1max.Text = TOCalc.W1max.ToString("0.00")
        TextBoxT2min.Text = TOCalc.T2min.ToString("0.00")
        TextBoxT2max.Text = TOCalc.T2max.ToString("0.00")
        TextBoxW2min.Text = TOCalc.W2min.ToString("0.00")
        TextBoxW2max.Text = TOCalc.W2max.ToString("0.00")
        TextBoxT3min.Text = TOCalc.T3min.ToString("0.00")

        TextBoxAmax.Text = TOCalc.Amax.ToString("0.00")
        TextBoxBmax.Text = TOCalc.Bmax.ToString("0.00")
        TextBoxHmax.Text = TOCalc.Hmax.ToString("0.00")

    End Sub

    ''' <summary>
    ''' Parses the process text in TOCalc and copies the settings flag, the environment choice, the
    ''' tolerance and rounding values, and the goals into the settings controls. Like
    ''' ExtractZENVEREXPart, it leaves the controls unchanged and sets FatalError when parsing
    ''' fails.
    ''' </summary>
    Public Sub ExtractZENVEREXProcess()
        TOCalc.txtProcess = ZENVEREXProcess
        TOCalc.ExtractProcess()

        If TOCalc.ExtractError = True Then
            FatalError = True
            MessageErrProcParse(ListviewSelectedPart, TOCalc.txtProcess)
            On Error Resume Next
            Exit Sub
        Else
            FatalError = False
        End If

        ' Only the exact letter T checks the box, and any other value unchecks it. A change of
        ' check state fires CheckBoxSettings_CheckedChanged, which calls AssignProcess.
        If TOCalc.UseMySettings = "T" Then
            CheckBoxSettings.Checked = True
        Else
            CheckBoxSettings.Checked = False
        End If

        If TOCalc.Environment = "M" Then
            ' This fires the combo's change handler. ExtractZENVEREXPart has already set
            ' EnableFirstDraw, so that handler skips SetEnvironment and does not overwrite the
            ' goals read here.
            ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
        ElseIf TOCalc.Environment = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
        ElseIf TOCalc.Environment = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
        Else
            ' Any letter other than M, N or L selects the fourth entry and unlocks the environment
            ' panel so the goals can be edited by hand.
            ComboBoxEnvironment.SelectedIndex = 3
            PanelEnvironment.Enabled = True
        End If

        ' These boxes are written after the check box and combo are set, so anything the handlers
        ' fired by those assignments put here is replaced by the parsed values. Every box written
        ' below has a TextChanged handler, so each write also runs SettingChanged and resets the
        ' land pattern.
        TextBoxFabTol.Text = TOCalc.FabTol.ToString("0.00")
        TextBoxAsyTol.Text = TOCalc.AsyTol.ToString("0.00")
        TextBoxZGRnd.Text = TOCalc.ZGrnd.ToString("0.00")
        TextBoxXRnd.Text = TOCalc.Xrnd.ToString("0.00")
        TextBoxMinG.Text = TOCalc.MinG.ToString("0.00")
        TextBoxMinGx.Text = TOCalc.MinGx.ToString("0.00")

        TextBoxCYExcess.Text = TOCalc.CYExcess.ToString("0.00")
        TextBoxToeGoal.Text = TOCalc.ToeGoal.ToString("0.00")
        TextBoxHeelGoal.Text = TOCalc.HeelGoal.ToString("0.00")
        TextBoxSideGoal.Text = TOCalc.SideGoal.ToString("0.00")

    End Sub

    ''' <summary>
    ''' Adds a part list file chosen by the user to the library combo, or reselects it if it is
    ''' already listed, and then runs the search on it. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        Dim icount As Integer
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Enableload stays False while SelectedIndex is stepped through the entries. It is set
            ' back to True after GoSearch on both the found path and the added path.
            Enableload = False
            For icount = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = icount
                ' File names are compared with exact, case-sensitive string equality, so the same
                ' path with different letter case is added as a new entry.
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next

            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' The session list is a semicolon-joined string. Appending b.plb to a.plb gives
            ' a.plb;b.plb, and appending to an empty list gives ;b.plb.
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName

            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
            Enableload = True

        End If
    End Sub

    ''' <summary>
    ''' Sorts the list by the clicked column. ListViewColumn records that column before a new
    ''' ListSorter is assigned.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim icol As Integer
        Dim col As Integer

        For icol = 0 To ListView1.Columns.Count - 1
            col = e.Column
            ' Only the pass whose icol equals e.Column does any work, so the sort is set up once
            ' per click.
            If col = icol Then

                ListViewColumn = icol

                ListView1.ListViewItemSorter = New ListSorter()
                ListView1.Sorting = SortOrder.Ascending

            End If
        Next

        ListView1.ListViewItemSorter = Nothing
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    Public Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        ' Pressing Enter in the list does the same as clicking OK.
        If e.KeyCode = Keys.Enter Then
            OK()
        End If
    End Sub

    ''' <summary>
    ''' Runs the full check, calculate, plot and draw sequence for the current inputs. The button is
    ''' disabled first, and an early exit on a failed check returns with it still disabled. EntryOK
    ''' is reset so that a True left over from an earlier check cannot let a failed step through.
    ''' </summary>
    Public Sub OK()

        ButtonOK.Enabled = False
        EntryOK = False
        CalculateEnabled = False

        ' Without preview, the first OK after a part load or reset only runs FirstDraw. Later OKs
        ' re-read the process settings through AssignProcess and reload the goals for the selected
        ' environment through SetEnvironment before the environment check.
        If EnablePreview = False Then
            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            End If

            ButtonReset.Enabled = True
            CheckInputs()
            If Not EntryOK Then
                Exit Sub
            End If

            AssignProcess()

            CheckSettings()
            If Not EntryOK Then
                Exit Sub
            End If

            SetEnvironment()

        Else 'enable preview is true
            ' With preview enabled, the view is set up first. For a part from a library row,
            ' AssignProcess and SetEnvironment are skipped so the settings and goals extracted
            ' from that row are kept.
            SetUpForView()

            If EnableFirstDraw Then
                FirstDraw()
                Exit Sub
            End If

            CheckInputs()
            If Not EntryOK Then
                Exit Sub
            End If

            If Not InputFromLocalSearch Then
                AssignProcess()

                CheckSettings()
                If Not EntryOK Then
                    Exit Sub
                End If

                SetEnvironment()

            Else
                CheckSettings()
                If Not EntryOK Then
                    Exit Sub
                End If

            End If
        End If

        CheckEnvironment()
        If Not EntryOK Then
            Exit Sub
        End If

        CalculateEnabled = True
        Calculate()
        ' PlotEnabled stays False while Plot runs, so Redraw, which the layer handlers call, does
        ' not draw meanwhile. It is set back to True after DrawObject.
        PlotEnabled = False
        Plot()

        ' Only a part from a library row gets a fresh view and origin, so a hand-entered part
        ' keeps the current view position.
        If InputFromLocalSearch Then
            InitView()
            ResetOrigin()
        End If

        DrawObject()

        EnableFirstDraw = False 'once FirstDraw has been called set this to false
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

    Private Sub TextBoxMinGx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinGx.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinG.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxZGRnd.TextChanged
        SettingChanged()
    End Sub

    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub

    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub

    ''' <summary>
    ''' After the first draw, a change of environment reloads the toe, heel, side and courtyard
    ''' goals for the new choice and validates them. Before the first draw, the goals are left as
    ''' extraction or SetEnvironment put them.
    ''' </summary>
    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
        If EnableFirstDraw = False Then
            SetEnvironment()
            CheckEnvironment()
        End If


        ' The recalculation depends on CalculateEnabled and on EntryOK from the last check. Before
        ' the first draw, CheckEnvironment is skipped here, so EntryOK still holds whatever the
        ' previous step left.
        If EntryOK And CalculateEnabled Then

            CheckInputs()
            If Not EntryOK Then
                Exit Sub
            End If

            CheckSettings()
            If Not EntryOK Then
                Exit Sub
            End If

            ' Clearing InputFromLocalSearch makes later OK presses in preview mode run
            ' AssignProcess and SetEnvironment again instead of keeping the values read from the
            ' library row.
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

    Private Sub TextBoxXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxXRnd.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxOutsideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxToeGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxInsideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHeelGoal.TextChanged
        SettingChanged()
    End Sub

    Private Sub TextBoxSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSideGoal.TextChanged
        SettingChanged()
    End Sub

    ''' <summary>
    ''' Any change to a setting or goal discards the current land pattern. The Calculate button is
    ''' offered again only while the viewer is showing.
    ''' </summary>
    Public Sub SettingChanged()
        ResetLandPattern()

        If PictureBoxViewer.Visible Then
            ButtonCalculate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Recalculates with the current settings and goals without re-checking the part dimensions
    ''' through CheckInputs. It then plots and draws the result regardless of PlotEnabled.
    ''' </summary>
    Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
        CheckSettings()
        If Not EntryOK Then
            Exit Sub
        End If

        CheckEnvironment()
        If Not EntryOK Then
            Exit Sub
        End If

        CalculateEnabled = True
        Calculate()
        Plot()
        DrawObject()

        PictureBoxViewer.Select()
    End Sub


    ''' <summary>
    ''' Putting a layer on top also turns that layer on, so the chosen top layer is shown.
    ''' </summary>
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

    ''' <summary>
    ''' Hiding a layer clears its top radio first, so SelectTop can move the top marking to another
    ''' visible layer.
    ''' </summary>
    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        If CheckBoxCompOn.Checked = False Then
            RadioButtonCompTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If CheckBoxGoalsOn.Checked = False Then
            RadioButtonGoalsTop.Checked = False
            SelectTop()
        End If
        Redraw()

    End Sub

    Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If CheckBoxAsyOn.Checked = False Then
            RadioButtonAsyTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If CheckBoxSilkOn.Checked = False Then
            RadioButtonSilkTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxCY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If CheckBoxCYOn.Checked = False Then
            RadioButtonCYTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    Private Sub CheckBoxLand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If CheckBoxLandOn.Checked = False Then
            RadioButtonLandTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub

    ''' <summary>
    ''' Draws only once PlotEnabled is set. Before that, layer and option changes just move focus
    ''' back to the viewer.
    ''' </summary>
    Public Sub Redraw()
        If PlotEnabled Then
            DrawObject()
        End If
        PictureBoxViewer.Select()
    End Sub

    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub

    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        Redraw()
    End Sub

    Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
        ' The grid spacing box and its label are visible only while the grid is on.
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
    ''' Acts only when the component is not marked as top. It then picks the first visible layer in
    ''' the order Goals, Asy, Silk, CY, Land. If none of those is visible it falls back to the
    ''' component, and that radio's handler turns the component layer on, so hiding the last visible
    ''' layer brings the component back. Example: with only Silk and Land visible, hiding Goals
    ''' while it was on top moves the top to Silk.
    ''' </summary>
    Public Sub SelectTop()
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

    Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        ' ImageIndex 1 marks the narrow panel. Clicking widens it to 304 and switches to image 0,
        ' and clicking again returns it to 120 and image 1, which is the state Reset starts from.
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
    ''' Restores the form to its start state. It refreshes the process table from the main form and
    ''' runs Demo. Unless a part from the main form was loaded, it then clears the inputs, process,
    ''' environment and land pattern and waits for entry with the pitch box focused.
    ''' </summary>
    Public Sub Reset()

        ' A failed suffix parse stops the reset before any control is touched, because
        ' ParseProcess has already raised TOParseFail.
        ParseProcess()
        If FatalError = True Then Exit Sub

        ToolBarButtonWeb.Enabled = False

        MainForm1.BuildBatch = False

        PictureBoxWarn.Visible = False
        TextBoxMessage.Text = ""

        Demo()

        TabControl1.SelectedIndex = 0

        ' A part passed in from the main form survived extraction in Demo, so the form keeps it
        ' and skips the blanking below. Demo clears ZENVEREXComponent on failure, which lets a bad
        ' part fall through to a blank form.
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub

        If MainForm1.InputFromSearch = False Then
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
        PanelComponent.Enabled = True

        ClearInputs()
        ResetProcess()
        ResetEnvironment()
        ResetLandPattern()

        ' With no part loaded, the title combines the TitleCalc and TitleType prefixes with
        ' Untitled.
        Text = TitleCalc & TitleType & "Untitled"

        ButtonOK.Enabled = False
        ' EnableFirstDraw makes the next OK run FirstDraw for whatever the user types.
        EnableFirstDraw = True
        TextBoxPitch.Select()

    End Sub

    ''' <summary>
    ''' Fills the form from the part held by the main form or, when there is none or it fails to
    ''' parse, from a built-in sample. It then draws the result through FirstDraw.
    ''' </summary>
    Public Sub Demo()
        If GroupBoxSearch.Visible = True Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If

        CalculateEnabled = False
        ClearInputs()

        ' A part whose component or process text fails to parse is dropped by clearing
        ' MainForm1.ZENVEREXComponent. That both selects the sample values below and tells Reset
        ' to blank the form.
        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess

            ExtractZENVEREXPart()
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
            Else
                ExtractZENVEREXProcess()
                If FatalError Then MainForm1.ZENVEREXComponent = ""
            End If

        End If

        PanelMsgbox.Visible = False

        If MainForm1.ZENVEREXComponent = "" Then
            ' The sample dimensions use the same formats as extracted values, so 4 shows as 4 and
            ' 9.0 shows as 9.00.
            TextBoxPins.Text = 4.ToString("0")

            TextBoxPitch.Text = 2.54.ToString("0.00")
            TextBoxLmin.Text = 14.6.ToString("0.00")
            TextBoxLmax.Text = 15.88.ToString("0.00")
            TextBoxT1min.Text = 1.78.ToString("0.00")
            TextBoxT1max.Text = 2.79.ToString("0.00")
            TextBoxW1min.Text = 0.51.ToString("0.00")
            TextBoxW1max.Text = 0.99.ToString("0.00")
            TextBoxT2min.Text = 6.85.ToString("0.00")
            TextBoxT2max.Text = 9.0.ToString("0.00")
            TextBoxW2min.Text = 10.49.ToString("0.00")
            TextBoxW2max.Text = 10.69.ToString("0.00")
            TextBoxT3min.Text = 1.17.ToString("0.00")

            TextBoxAmax.Text = 10.69.ToString("0.00")
            TextBoxBmax.Text = 9.65.ToString("0.00")
            TextBoxHmax.Text = 4.82.ToString("0.00")

        End If

        ' For the sample, FirstDraw finds MainForm1.ZENVEREXComponent empty and, unless
        ' InputFromLocalSearch is set, loads the settings and goals from TOProc. For an extracted
        ' part it keeps the parsed values.
        FirstDraw()

        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        ' CalculateEnabled ends True here even when FirstDraw stopped on a failed check.
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' Validates the inputs, settings and environment, then calculates, plots and draws with a
    ''' fresh view. Any failed check exits with EnableFirstDraw still set, so the next OK tries the
    ''' first draw again.
    ''' </summary>
    Public Sub FirstDraw()
        CalculateEnabled = False

        CheckInputs()
        If Not EntryOK Then
            Exit Sub
        End If

        ' Only a part with no main-form component and no library row takes its settings from
        ' TOProc. An entry 1 equal to 1 checks CheckBoxSettings, and then AssignProcess and
        ' SetEnvironment fill the settings and goals.
        If MainForm1.ZENVEREXComponent = "" And Not InputFromLocalSearch Then

            If TOProc(1) = 1 Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If

            AssignProcess()

            SetEnvironment()
        End If

        CheckSettings()
        If Not EntryOK Then
            Exit Sub
        End If

        ' The environment choice becomes available only after the settings pass.
        ComboBoxEnvironment.Enabled = True

        CheckEnvironment()
        If Not EntryOK Then
            Exit Sub
        End If

        Refresh()

        CalculateEnabled = True
        Calculate()

        ' The component is put on top and dimensions turned on before Plot. The Redraw their
        ' handlers call draws only if PlotEnabled is already True.
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        Plot()

        InitView()
        ResetOrigin()
        DrawObject()

        PlotEnabled = True
        EnableFirstDraw = False

    End Sub

    ''' <summary>
    ''' Loads the toe, heel, side and courtyard goals for the selected environment from TOProc.
    ''' Indexes 0 to 2 each read four consecutive entries starting at TOProcessStart plus four times
    ''' the index, so index 1 reads TOProcessStart+4 to +7. Any other index, including 3 or no
    ''' selection, reads entries 3 to 6 and unlocks the panel for editing.
    ''' </summary>
    Public Sub SetEnvironment()
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = TOProc(TOProcessStart).ToString("0.00")
            TextBoxHeelGoal.Text = TOProc(TOProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = TOProc(TOProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = TOProc(TOProcessStart + 3).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = TOProc(TOProcessStart + 4).ToString("0.00")
            TextBoxHeelGoal.Text = TOProc(TOProcessStart + 5).ToString("0.00")
            TextBoxSideGoal.Text = TOProc(TOProcessStart + 6).ToString("0.00")
            TextBoxCYExcess.Text = TOProc(TOProcessStart + 7).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = TOProc(TOProcessStart + 8).ToString("0.00")
            TextBoxHeelGoal.Text = TOProc(TOProcessStart + 9).ToString("0.00")
            TextBoxSideGoal.Text = TOProc(TOProcessStart + 10).ToString("0.00")
            TextBoxCYExcess.Text = TOProc(TOProcessStart + 11).ToString("0.00")
        Else
            PanelEnvironment.Enabled = True
            TextBoxToeGoal.Text = TOProc(3).ToString("0.00")
            TextBoxHeelGoal.Text = TOProc(4).ToString("0.00")
            TextBoxSideGoal.Text = TOProc(5).ToString("0.00")
            TextBoxCYExcess.Text = TOProc(6).ToString("0.00")
        End If

    End Sub

    ''' <summary>
    ''' Clears the goal boxes and their min and max boxes. The combo selection is left as it is, so
    ''' a later SetEnvironment refills the goals for the same choice.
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
    ''' Checks the courtyard excess and the three goals in that order and stops at the first value
    ''' that is not numeric, selecting its text so the user can retype it. EntryOK ends True only
    ''' when all four pass. The min and max boxes are not checked.
    ''' </summary>
    Public Sub CheckEnvironment()
        EntryOK = False

        If IsNumeric(TextBoxCYExcess.Text) = False Then
            MessageInvalidInput("Courtyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxToeGoal.Text) = False Then
            MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxHeelGoal.Text) = False Then
            MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If

        If IsNumeric(TextBoxSideGoal.Text) = False Then
            MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If

        EntryOK = True

    End Sub

    ''' <summary>
    ''' Copies entries 1 to 30 of the main form's reference table into TOProc, leaving entry 0 as it
    ''' was. It then takes the name suffix from the main form's setting.
    ''' </summary>
    Public Sub ParseProcess()
        Dim a As Integer
        Dim usrNameExtension As String
        Dim SplitArray() As String

        For a = 1 To 30
            TOProc(a) = MainForm1.refTOProc(a)
        Next

        usrNameExtension = MainForm1.usrNameSuffix
        Dim pValues As Char() = {";"c, "="c}

        Try

            ' The setting is split at every ; and =, and the second piece is kept: a=b;c gives a,
            ' b and c, so the suffix is b. A value with neither separator gives one piece, so
            ' reading piece 1 throws. The handler then flags FatalError, keeps the text in
            ' strParseError and raises TOParseFail.
            SplitArray = usrNameExtension.Split(pValues)
            usrNameSuffix = SplitArray(1)
            FatalError = False
        Catch e As Exception
            FatalError = True
            MainForm1.strParseError = usrNameExtension
            RaiseEvent TOParseFail()
        End Try

    End Sub

End Class
