' Loads an LCC part into the form from a row of the library list view or from a component passed
' in by MainForm1. It hands the component and process strings to QuadCalc, copies what it extracts
' into the text boxes, then validates, calculates, plots and draws the land pattern. Shared flags
' decide which event handlers act: CalculateEnabled gates Recalculate, EnableFirstDraw gates the
' environment combo and routes OK to FirstDraw, PlotEnabled gates redraws, and EntryOK and
' FatalError carry the result of each check or parse. The part must be extracted before the
' process, and FirstDraw must get through once before edits recalculate on their own. Reset starts
' with ParseProcess and stops there if that parse fails.
Option Strict Off
Option Explicit On

Partial Public Class LCC
	Inherits System.Windows.Forms.Form

	'=======================================================================================
	'=
	'=  Program to generate Leadless Chip Carrier (LCC) land patterns.
	'=
	'========================================================================================

	Sub GetOnePart()
		Dim iCol As Integer
		Dim strTitle As String
		Dim landName As String

		' Fields are picked by column header text compared upper-cased, so header case and column
		' order do not matter and headers matching none of the five titles are ignored. The web
		' toolbar button is only ever enabled here; Reset disables it.
		For iCol = 0 To ListView1.Columns.Count - 1
			strTitle = ListView1.Columns.Item(iCol).Text
			If strTitle.ToUpper = ".COMPONENT" Then
				ZENVEREXComponent = LItem.SubItems.Item(iCol).Text
			ElseIf strTitle.ToUpper = ".PROCESS" Then
				ZENVEREXProcess = LItem.SubItems.Item(iCol).Text
			ElseIf strTitle.ToUpper = ".LAND" Then
				landName = LItem.SubItems.Item(iCol).Text
			ElseIf strTitle.ToUpper = "LAND PATTERN" Then
				SearchLandName = LItem.SubItems.Item(iCol).Text
				LandNameColumn = iCol
			ElseIf strTitle.ToUpper = "ON-LINE-LINK" Then
				MainForm1.dataLink = LItem.SubItems.Item(iCol).Text
				If MainForm1.dataLink <> "" Then
					ToolBarButtonWeb.Enabled = True
				End If
			End If
		Next iCol

		' The process is extracted only after the part, because ExtractZENVEREXPart sets the flags
		' that keep the handlers fired by ExtractZENVEREXProcess quiet. Either failure returns
		' before InputFromLocalSearch or the drawing is touched.
		ExtractZENVEREXPart()
		If FatalError Then
			Exit Sub
		End If

		ExtractZENVEREXProcess()
		If FatalError Then
			Exit Sub
		End If

		' InputFromLocalSearch True makes FirstDraw keep the process values just loaded instead of
		' reassigning them from LCCProc, and makes OK call InitView and ResetOrigin after
		' plotting.
		InputFromLocalSearch = True
		MainForm1.ZENVEREXLand = landName
		FirstDraw()
		Refresh()
	End Sub

	''' <summary>
	''' Pushes the component string through QuadCalc.ExtractLCCPart and copies pitch, pin counts and
	''' min/max dimensions into the form; callers test FatalError afterwards.
	''' </summary>
	Sub ExtractZENVEREXPart()

		'--- get component dimensions ---

		ModuleQuadCalc.QuadCalc.txtComponent = ZENVEREXComponent
		ModuleQuadCalc.QuadCalc.ExtractLCCPart()
		' On an extraction error, this reports the part, sets FatalError and returns without
		' changing the flags or the fields.
		If ModuleQuadCalc.QuadCalc.ExtractError Then
			GoTo BadComponent
		End If

		' These flags are set before any text box is written: CalculateEnabled False stops
		' Recalculate, EnableFirstDraw True stops the environment combo handler, and PlotEnabled
		' stays False until every box is filled.
		FatalError = False
		CalculateEnabled = False
		EnableFirstDraw = True
		PlotEnabled = False

		' Only "T" and "S" are valid pin-1 codes. Any other value jumps to BadComponent after the
		' flags above were already changed, so FatalError ends True with CalculateEnabled False
		' and EnableFirstDraw True.
		If ModuleQuadCalc.QuadCalc.Pin1Location = "T" Then
			RadioButtonPin1Top.Checked = True
		ElseIf ModuleQuadCalc.QuadCalc.Pin1Location = "S" Then
			RadioButtonPin1Side.Checked = True
		Else
			GoTo BadComponent
		End If

		' The pitch format "0.00#" keeps two or three decimals, so 1.27 shows as 1.27 and 0.635 as
		' 0.635; pin counts are written as whole numbers.
		TextBoxPitch.Text = ModuleQuadCalc.QuadCalc.Pitch.ToString("0.00#")
		TextBoxPinsL1.Text = ModuleQuadCalc.QuadCalc.PinsA.ToString("0")
		TextBoxPinsL2.Text = ModuleQuadCalc.QuadCalc.PinsB.ToString("0")
		TextBoxPinsTotal.Text = ModuleQuadCalc.QuadCalc.PinsTotal.ToString("0")
		TextBoxL1min.Text = ModuleQuadCalc.QuadCalc.L1min.ToString("0.00")
		TextBoxL1max.Text = ModuleQuadCalc.QuadCalc.L1max.ToString("0.00")
		TextBoxL2min.Text = ModuleQuadCalc.QuadCalc.L2min.ToString("0.00")
		TextBoxL2max.Text = ModuleQuadCalc.QuadCalc.L2max.ToString("0.00")
		' The S1 and S2 boxes are always left empty for an extracted part.
		txtS1min.Text = ""
		txtS1max.Text = ""
		txtS2min.Text = ""
		txtS2max.Text = ""
		TextBoxT1min.Text = ModuleQuadCalc.QuadCalc.T1min.ToString("0.00")
		TextBoxT1max.Text = ModuleQuadCalc.QuadCalc.T1max.ToString("0.00")
		TextBoxW1min.Text = ModuleQuadCalc.QuadCalc.W1min.ToString("0.00")
		TextBoxW1max.Text = ModuleQuadCalc.QuadCalc.W1max.ToString("0.00")
		TextBoxHmax.Text = ModuleQuadCalc.QuadCalc.Hmax.ToString("0.00")

		' PlotEnabled becomes True only on this success path, so Redraw can draw again.
		PlotEnabled = True
		Exit Sub

BadComponent:
		' Control arrives here from the ExtractError test or from an unknown pin-1 code; the
		' message names the selected list-view part and the raw component string.
		FatalError = True
		ModuleMessages.Messages.MessageErrCompParse(ListviewSelectedPart, ModuleQuadCalc.QuadCalc.txtComponent)
		On Error Resume Next
	End Sub

	''' <summary>
	''' Must run after ExtractZENVEREXPart. That call sets CalculateEnabled False and
	''' EnableFirstDraw True, so the Recalculate and SelectedIndexChanged handlers fired by the
	''' assignments below do nothing.
	''' </summary>
	Sub ExtractZENVEREXProcess()

		'--- get process dimensions ---

		ModuleQuadCalc.QuadCalc.txtProcess = ZENVEREXProcess
		' As with the part, every value used below comes from QuadCalc fields set by this call.
		ModuleQuadCalc.QuadCalc.ExtractProcess()
		If ModuleQuadCalc.QuadCalc.ExtractError Then
			GoTo BadProcess
		End If

		' UseMySettings must be "T" or "F", and anything else fails the process. A change of the
		' check box runs CheckBoxSettings_CheckedChanged, which calls AssignProcess even while
		' CalculateEnabled is False.
		If ModuleQuadCalc.QuadCalc.UseMySettings = "T" Then
			CheckBoxSettings.Checked = True
		ElseIf ModuleQuadCalc.QuadCalc.UseMySettings = "F" Then
			CheckBoxSettings.Checked = False
		Else
			GoTo BadProcess
		End If

		' Environment codes "M", "N" and "L" select entries 0 to 2, and any other code selects
		' entry 3; the panel is disabled in all four cases. Because EnableFirstDraw is True here,
		' the combo handler skips SetEnvironment, so the goal and courtyard values come from the
		' process string written below.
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
			PanelEnvironment.Enabled = False
		End If

		' Only "O" selects oval pads; every other code, including an empty one, gives rectangular
		' pads.
		If ModuleQuadCalc.QuadCalc.txtPadShape = "O" Then
			RadioButtonOval.Checked = True
		Else
			RadioButtonRect.Checked = True
		End If

		' Each box whose text changes fires its TextChanged handler, which calls SettingChanged
		' and so ResetLandPattern; that path does not check CalculateEnabled.
		TextBoxFabTol.Text = ModuleQuadCalc.QuadCalc.FabTol.ToString("0.00")
		TextBoxAsyTol.Text = ModuleQuadCalc.QuadCalc.AsyTol.ToString("0.00")
		TextBoxZGRnd.Text = ModuleQuadCalc.QuadCalc.ZGrnd.ToString("0.00")
		TextBoxXRnd.Text = ModuleQuadCalc.QuadCalc.Xrnd.ToString("0.00")
		TextBoxMinGx.Text = ModuleQuadCalc.QuadCalc.MinGx.ToString("0.00")
		TextBoxMinGy.Text = ModuleQuadCalc.QuadCalc.MinGy.ToString("0.00")
		TextBoxCYExcess.Text = ModuleQuadCalc.QuadCalc.CYExcess.ToString("0.00")
		TextBoxToeGoal.Text = ModuleQuadCalc.QuadCalc.OutsideGoal.ToString("0.00")
		TextBoxHeelGoal.Text = ModuleQuadCalc.QuadCalc.InsideGoal.ToString("0.00")
		TextBoxSideGoal.Text = ModuleQuadCalc.QuadCalc.SideGoal.ToString("0.00")
		Exit Sub

BadProcess:
		FatalError = True
		ModuleMessages.Messages.MessageErrProcParse(ListviewSelectedPart, ModuleQuadCalc.QuadCalc.txtProcess)
		On Error Resume Next

	End Sub

	''' <summary>
	''' A library file already in the combo is just re-selected and searched. A new file is appended
	''' to the combo and to the semicolon-separated MainForm1.SessionLibFiles before searching.
	''' Enableload is False while SelectedIndex steps through the entries and turns True only after
	''' GoSearch has run.
	''' </summary>
	Private Sub ButtonlibList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
			Handles ButtonlibList.Click
		Dim i As Integer

		OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
		OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir

		With OpenFileDialog1
			If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
				Enableload = False

				For i = 0 To ComboBoxLibrary.Items.Count - 1
					ComboBoxLibrary.SelectedIndex = i
					' The match is on the full path text returned by the dialog. Example: with two
					' files listed and the second matching, the loop selects index 0, then 1,
					' searches and exits.
					If ComboBoxLibrary.SelectedItem.ToString = .FileName Then
						GoSearch()
						Enableload = True
						Exit Sub
					End If
				Next i

				ComboBoxLibrary.Items.Add(.FileName)
				' Each new file appends ";" and its path, so every addition in a session adds one
				' separator-led entry.
				MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & .FileName
				ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
				GoSearch()
				Enableload = True
			End If
		End With

	End Sub

	''' <summary>
	''' Only the clicked column passes the test, so the body runs once: Utilities.ListViewColumn is
	''' set before the ListSorter is created and attached, and Ascending is applied. The sorter is
	''' detached after the loop.
	''' </summary>
	Private Sub ListView1_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
		Dim iCol As Integer
		Dim ColIndex As Integer
		For iCol = 0 To ListView1.Columns.Count - 1
			ColIndex = eventArgs.Column
			If ColIndex = iCol Then
				ModuleUtility.Utilities.ListViewColumn = iCol
				ListView1.ListViewItemSorter = New ModuleUtility.Utilities.ListSorter
				ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
			End If
		Next iCol
		ListView1.ListViewItemSorter = Nothing
	End Sub

    Private Sub ButtonOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonOK.Click
        OK()
    End Sub

    ''' <summary>
    ''' OK disables its button and clears EntryOK and CalculateEnabled first, so any failed check
    ''' below leaves the button off and Recalculate inactive until a run reaches the end. The first
    ''' run after loading goes to FirstDraw instead.
    ''' </summary>
    Public Sub OK()

        ButtonOK.Enabled = False

        EntryOK = False
        CalculateEnabled = False

        ' Without preview, every run reassigns the process and reloads the environment goals. In
        ' preview this happens only when the part did not come from a local search; a part loaded
        ' by GetOnePart keeps the process values from its own string and is only checked.
        If Not EnablePreview Then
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

            ' SetEnvironment rewrites the goal and courtyard boxes from LCCProc for the selected
            ' entry, so hand edits in those boxes are replaced here.
            SetEnvironment()
        Else   '  Preview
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

        ' PlotEnabled is held False while Plot builds the drawing and set True only after
        ' DrawObject has run.
        PlotEnabled = False
        Plot()

        ' A part from a local search also gets a fresh view and origin; other runs keep the
        ' current view and origin.
        If InputFromLocalSearch Then
            InitView()
            ResetOrigin()
        End If

        DrawObject()

        ' From here on OK clicks take the full check path instead of FirstDraw, and the combo
        ' handler reloads goals on a change.
        EnableFirstDraw = False

        ButtonOK.Enabled = False
        PlotEnabled = True

        PictureBoxViewer.Select()
    End Sub

	''' <summary>
	''' Editing any process setting box only clears the land pattern through SettingChanged; nothing
	''' is recalculated.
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

	Private Sub TextBoxMinG_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		SettingChanged()
	End Sub

	''' <summary>
	''' Runs on every change of the check box, including those made in code by
	''' ExtractZENVEREXProcess and FirstDraw.
	''' </summary>
	Private Sub CheckBoxSettings_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
		AssignProcess()
	End Sub

	Private Sub CheckBoxHinName_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
		SettingChanged()
	End Sub


	''' <summary>
	''' While EnableFirstDraw is True, during loading, an index change does nothing, so goals loaded
	''' from the process string survive; afterwards a user change reloads the goals from LCCProc and
	''' recalculates.
	''' </summary>
	Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged

		If Not EnableFirstDraw Then
			SetEnvironment()
			Recalculate()
		End If

	End Sub

	''' <summary>
	''' CheckedChanged also fires on unchecking, so choosing the oval button lands here too and
	''' recalculates.
	''' </summary>
	Private Sub RadioButtonRect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonRect.CheckedChanged
		Recalculate()
	End Sub

	''' <summary>
	''' Does nothing while CalculateEnabled is False, which holds from the start of OK, FirstDraw or
	''' a part extraction until its calculation step.
	''' </summary>
	Sub Recalculate()
		If Not CalculateEnabled Then
			Exit Sub
		End If

		CheckSettings()
		If Not EntryOK Then
			Exit Sub
		End If

		CheckEnvironment()
		If Not EntryOK Then
			Exit Sub
		End If

		' Clearing InputFromLocalSearch makes a later preview OK reassign the process and
		' environment and skip InitView and ResetOrigin.
		InputFromLocalSearch = False
		CalculateEnabled = True
		Calculate()

		' When PlotEnabled is False the values are recalculated but Plot and DrawObject are not
		' called.
		If PlotEnabled Then
			Plot()
			DrawObject()
		End If
		PictureBoxViewer.Select()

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
	''' Editing a setting clears the computed land pattern and, when the viewer is showing, enables
	''' ButtonCalculate; nothing is recalculated until that button or another path runs Calculate.
	''' </summary>
	Sub SettingChanged()

		ResetLandPattern()
		If PictureBoxViewer.Visible Then
			ButtonCalculate.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Unlike Recalculate, this ignores CalculateEnabled and PlotEnabled: it always plots and
	''' draws, sets PlotEnabled True, and leaves InputFromLocalSearch as it was.
	''' </summary>
	Private Sub ButtonCalculate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
		Handles ButtonCalculate.Click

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

		PlotEnabled = True
		PictureBoxViewer.Select()

	End Sub

	''' <summary>
	''' Putting a layer on top also switches that layer on if it was off; the check box handler then
	''' redraws, and this handler redraws again. When this button is unchecked only Redraw runs.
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

	''' <summary>
	''' Showing pin numbers forces the land layer to the top, whose handler in turn switches the
	''' land layer on.
	''' </summary>
	Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
		If CheckBoxPinNoOn.Checked Then
			RadioButtonLandTop.Checked = True
		End If

		Redraw()
	End Sub


	''' <summary>
	''' Hiding a layer also drops it from the top; SelectTop then picks a replacement only if no
	''' other layer is on top.
	''' </summary>
	Private Sub CheckBoxComponent_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
		If Not CheckBoxCompOn.Checked Then
			RadioButtonCompTop.Checked = False
			SelectTop()
		End If

		Redraw()
	End Sub

	''' <summary>
	''' Showing goals also switches the land layer on, as SelectTop does when it picks goals.
	''' </summary>
	Private Sub CheckBoxGoals_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
		If Not CheckBoxGoalsOn.Checked Then
			RadioButtonGoalsTop.Checked = False
			SelectTop()
		Else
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

	''' <summary>
	''' The grid text box and its label are visible only while the grid is on.
	''' </summary>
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
	''' Every layer and display change redraws through here, which draws only when PlotEnabled is
	''' True and always gives the viewer focus.
	''' </summary>
	Sub Redraw()

		If PlotEnabled Then
			DrawObject()
		End If
		PictureBoxViewer.Select()

	End Sub

	''' <summary>
	''' This runs only when no layer is on top. It picks the first visible
	''' layer in this order: goals, assembly, silkscreen, courtyard, land, and otherwise the
	''' component.
	''' </summary>
	Sub SelectTop()

		' Setting a radio button here fires its handler, which switches its layer on and redraws,
		' so the choice cascades through the handlers above. If every layer is off, the component
		' still goes on top and its handler turns the component layer back on.
		If Not RadioButtonCompTop.Checked And Not RadioButtonGoalsTop.Checked And Not RadioButtonAsyTop.Checked And Not RadioButtonSilkTop.Checked And Not RadioButtonCYTop.Checked And Not RadioButtonLandTop.Checked Then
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

	''' <summary>
	''' ImageIndex 1 marks the narrow panel: a click from 1 widens it to 304 and sets 0, any other
	''' index narrows it to 120 and sets 1. Reset uses the same 1 and 120 pair.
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
	''' ParseProcess runs first, so a bad name suffix aborts the reset before any control changes.
	''' Demo then loads and draws either the part held by MainForm1 or the built-in demo part.
	''' </summary>
	Sub Reset()

		ParseProcess()
		If FatalError Then
			Exit Sub
		End If

		ToolBarButtonWeb.Enabled = False
		MainForm1.BuildBatch = False
		PictureBoxWarn.Visible = False
		TextBoxMessage.Text = ""

		' Set default for form initial display

		Demo()

		TabControl1.SelectedIndex = 0

		' A part passed in by MainForm1 and loaded without error stops the reset here and stays on
		' screen. Demo clears MainForm1.ZENVEREXComponent when extraction fails, so a failed part
		' falls through to the full clear below.
		If MainForm1.ZENVEREXComponent <> "" Then
			Exit Sub
		End If

		If Not MainForm1.InputFromSearch Then
			PictureBoxWarn.Visible = False
			PanelMsgbox.Visible = False
			ButtonMsgboxSize.ImageIndex = 1
			PanelMsgbox.Width = 120
			TextBoxMessage.Text = ""
		End If

		' With no external part, the demo drawing stays, but the inputs and the process,
		' environment and land pattern boxes are cleared, and EnableFirstDraw True makes the next
		' OK run FirstDraw.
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

		Text = TitleCalc & TitleType & "Untitled"
		ButtonOK.Enabled = False
		EnableFirstDraw = True
		TextBoxPitch.Select()

	End Sub

	''' <summary>
	''' In the search layout the preview shows "Nothing Selected" and OldSearchStr is emptied;
	''' otherwise the view is set up for previewing.
	''' </summary>
	Sub Demo()

		If GroupBoxSearch.Visible Then
			txtPreview = "Nothing Selected"
			PreviewGraphic()
			OldSearchStr = ""
		Else    'Preview panel is displayed (search panel is not visible)
			SetUpForView()
		End If

		CalculateEnabled = False
		ClearInputs()

		' The part and process from MainForm1 are copied to this form's fields and extracted in
		' that order. A failure in either clears MainForm1.ZENVEREXComponent, which lets the demo
		' values below overwrite whatever was partly loaded.
		If MainForm1.ZENVEREXComponent <> "" Then
			ZENVEREXComponent = MainForm1.ZENVEREXComponent
			ZENVEREXProcess = MainForm1.ZENVEREXProcess
			ExtractZENVEREXPart()
			If FatalError Then
				MainForm1.ZENVEREXComponent = ""
			Else
				ExtractZENVEREXProcess()
				If FatalError Then
					MainForm1.ZENVEREXComponent = ""
				End If
			End If
		End If

		PlotEnabled = False
		PanelMsgbox.Visible = False
		' Demo part: pitch 1.27 with 13 pins on each of L1 and L2, L1 and L2 both 18.78 to 19.32,
		' W1 0.56 to 1.04, T1 1.15 to 1.39, Hmax 3.04, rectangular pads and pin 1 on top. ToString
		' follows the current culture, so the decimal separator can differ. TextBoxPinsTotal is
		' not written here.
		If MainForm1.ZENVEREXComponent = "" Then
			TextBoxPitch.Text = 1.27.ToString("0.00")
			TextBoxPinsL1.Text = 13.ToString("0")
			TextBoxPinsL2.Text = 13.ToString("0")
			RadioButtonPin1Top.Checked = True
			TextBoxL1min.Text = 18.78.ToString("0.00")
			TextBoxL1max.Text = 19.32.ToString("0.00")
			TextBoxL2min.Text = 18.78.ToString("0.00")
			TextBoxL2max.Text = 19.32.ToString("0.00")
			txtS1min.Text = ""
			txtS1max.Text = ""
			txtS2min.Text = ""
			txtS2max.Text = ""
			TextBoxW1min.Text = 0.56.ToString("0.00")
			TextBoxW1max.Text = 1.04.ToString("0.00")
			TextBoxT1min.Text = 1.15.ToString("0.00")
			TextBoxT1max.Text = 1.39.ToString("0.00")
			TextBoxHmax.Text = 3.04.ToString("0.00")

			RadioButtonRect.Checked = True

		End If

		' These flags are set after FirstDraw whatever its result, so later edits recalculate
		' through Recalculate.
		FirstDraw()
		PlotEnabled = True
		ButtonDemo.Enabled = False
		ButtonReset.Enabled = True
		ButtonOK.Enabled = False
		CalculateEnabled = True
		EnableResize = True

		PictureBoxViewer.Select()
	End Sub

	Sub MessageInvalidPins()

		' Refresh repaints the form before the modal message box appears.
		Refresh()
		MsgBox("Pin quantity must exceed 1.", MsgBoxStyle.Critical)

	End Sub

	''' <summary>
	''' Validates the inputs and fills in the process and environment only for a part typed by hand.
	''' It then checks them and calculates and draws with a fresh view. Any failed check returns
	''' with CalculateEnabled False and EnableFirstDraw unchanged, so the next OK tries FirstDraw
	''' again.
	''' </summary>
	Sub FirstDraw()

		CalculateEnabled = False

		CheckInputs()
		If Not EntryOK Then
			Exit Sub
		End If

		' For a hand-entered part, LCCProc(1) equal to 1 checks the settings box and any other
		' value clears it. AssignProcess is still called afterwards, because the check box handler
		' runs only when the value actually changes.
		If MainForm1.ZENVEREXComponent = "" And Not InputFromLocalSearch Then
            If LCCProc(1) = 1 Then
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

        ComboBoxEnvironment.Enabled = True
        CheckEnvironment()
        If Not EntryOK Then
            Exit Sub
        End If

        CalculateEnabled = True
        Calculate()

        ' Putting the component on top and turning dimensions on switch those layers on through
        ' their handlers before Plot.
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
    ''' Entries 0 to 2 each take four consecutive LCCProc values from LCCProcessStart, in the order
    ''' toe, heel, side, courtyard; entry 1, for instance, reads LCCProcessStart + 4 through + 7.
    ''' Any other index, including 3 or none, reads LCCProc(4) to LCCProc(7) and is the only case
    ''' that enables PanelEnvironment for editing.
    ''' </summary>
    Sub SetEnvironment()

        If ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = LCCProc(LCCProcessStart).ToString("0.00")
            TextBoxHeelGoal.Text = LCCProc(LCCProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = LCCProc(LCCProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = LCCProc(LCCProcessStart + 3).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = LCCProc(LCCProcessStart + 4).ToString("0.00")
            TextBoxHeelGoal.Text = LCCProc(LCCProcessStart + 5).ToString("0.00")
            TextBoxSideGoal.Text = LCCProc(LCCProcessStart + 6).ToString("0.00")
            TextBoxCYExcess.Text = LCCProc(LCCProcessStart + 7).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            PanelEnvironment.Enabled = False
            TextBoxToeGoal.Text = LCCProc(LCCProcessStart + 8).ToString("0.00")
            TextBoxHeelGoal.Text = LCCProc(LCCProcessStart + 9).ToString("0.00")
            TextBoxSideGoal.Text = LCCProc(LCCProcessStart + 10).ToString("0.00")
            TextBoxCYExcess.Text = LCCProc(LCCProcessStart + 11).ToString("0.00")
        Else
            PanelEnvironment.Enabled = True
            TextBoxToeGoal.Text = LCCProc(4).ToString("0.00")
            TextBoxHeelGoal.Text = LCCProc(5).ToString("0.00")
            TextBoxSideGoal.Text = LCCProc(6).ToString("0.00")
            TextBoxCYExcess.Text = LCCProc(7).ToString("0.00")
        End If
    End Sub


    ''' <summary>
    ''' Clears the goal, min, max and courtyard boxes; clearing the goal and courtyard boxes fires
    ''' SettingChanged when their text was not already empty.
    ''' </summary>
    Sub ResetEnvironment()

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
    ''' Fields are checked in the order courtyard, toe, heel, side, and the first non-numeric one is
    ''' reported, selected and focused. EntryOK turns True only when all four pass. IsNumeric only
    ''' tests that the text parses, so an empty box fails while a negative value passes.
    ''' </summary>
    Sub CheckEnvironment()

        EntryOK = False

        If Not IsNumeric(TextBoxCYExcess.Text) Then
            ModuleMessages.Messages.MessageInvalidInput("Courtyard")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxToeGoal.Text) Then
            ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
            TextBoxToeGoal.SelectAll()
            TextBoxToeGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxHeelGoal.Text) Then
            ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
            TextBoxHeelGoal.SelectAll()
            TextBoxHeelGoal.Select()
            Exit Sub
        End If

        If Not IsNumeric(TextBoxSideGoal.Text) Then
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If

        EntryOK = True

    End Sub

    ''' <summary>
    ''' Copies entries 1 to 33 of MainForm1.refLCCProc into LCCProc, leaving entry 0 as it was, then
    ''' takes the name suffix from MainForm1.usrNameSuffix.
    ''' </summary>
    Sub ParseProcess()
        Dim i As Integer
        Dim delimStr As String
        Dim delimiter() As Char
        Dim filterArray() As String
        Dim FilterException As Exception

        For i = 1 To 33
            LCCProc(i) = MainForm1.refLCCProc(i)
        Next i

        delimStr = MainForm1.usrNameSuffix
        ' New Char(1) holds two delimiters, and the suffix is the second field after splitting on
        ' either one, so "X=Y" gives "Y". A string with no delimiter yields one field, and reading
        ' index 1 throws into the Catch, which sets FatalError, stores the text in strParseError
        ' and raises LCCParseFail.
        delimiter = New Char(1) {";"c, "="c}
        Try
            filterArray = delimStr.Split(delimiter)
            usrNameSuffix = filterArray(1)
            FatalError = False
        Catch FilterException
            FatalError = True
            MainForm1.strParseError = delimStr
            RaiseEvent LCCParseFail()

        End Try

    End Sub

End Class
