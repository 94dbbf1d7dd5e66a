' Loads a two-pin chip part and its process settings into this form's controls, checks them, and
' runs the calculate, plot and draw steps. Part and process strings are handed to TwoPinCalc,
' parsed there, and its fields are copied into the family combo, the dimension boxes and the
' settings and environment boxes. OK, FirstDraw, Demo and the Calculate button run the same checks
' in order: CheckInputs, then AssignProcess, then CheckSettings, then SetEnvironment, then
' CheckEnvironment. Only then do they call Calculate, Plot and DrawObject. The shared flags
' EnableFirstDraw, CalculateEnabled, PlotEnabled, EntryOK, InputFromLocalSearch and FatalError
' decide which steps run. Edits reset the land pattern, and the layer controls keep one layer on
' top and redraw.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Public Class Chip
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Hands ZENVEREXComponent to TwoPinCalc, which parses it, and copies the parsed family and
	''' dimensions into the controls. On a parse error it sets FatalError and returns before any
	''' control is touched. Demo checks that flag. Each text and combo write here fires
	''' ComponentChanged. That resets the land pattern and disables the settings and environment
	''' groups, so the part must be confirmed through OK before it is drawn.
	''' </summary>
	Public Sub ExtractZENVEREXPart()
		
		Dim ErrorF As Boolean
		
		TwoPinCalc.txtComponent = ZENVEREXComponent
		TwoPinCalc.ExtractChipComponent()
		ErrorF = TwoPinCalc.ExtractError
		If ErrorF Then
			FatalError = True
			Messages.MessageErrCompParse(ListviewSelectedPart, TwoPinCalc.txtComponent)
			On Error Resume Next
			Exit Sub
		End If
		
		
		' Cleared on success so that Demo goes on to ExtractZENVEREXProcess.
		FatalError = False
		
		'----SET UP ENVIRONMENTS
		CalculateEnabled = False
		' With this set, the next OK goes through FirstDraw, and the environment combo handler
		' skips SetEnvironment.
		EnableFirstDraw = True
		
		
		
		' Each known land prefix maps to a fixed family index from 1 to 6. Index 0 is never chosen
		' here, and an unknown prefix leaves the combo as it was.
		If TwoPinCalc.LandPrefix = TwoPinCalc.CapCFamily Then
			ComboBoxFamily.SelectedIndex = 1
			
		ElseIf TwoPinCalc.LandPrefix = TwoPinCalc.CapCPFamily Then 
			ComboBoxFamily.SelectedIndex = 2
			
		ElseIf TwoPinCalc.LandPrefix = TwoPinCalc.CapCWRFamily Then 
			ComboBoxFamily.SelectedIndex = 3
			
		ElseIf TwoPinCalc.LandPrefix = TwoPinCalc.IndCFamily Then 
			ComboBoxFamily.SelectedIndex = 4
			
		ElseIf TwoPinCalc.LandPrefix = TwoPinCalc.LEDCFamily Then 
			ComboBoxFamily.SelectedIndex = 5
			
		ElseIf TwoPinCalc.LandPrefix = TwoPinCalc.ResCFamily Then 
			ComboBoxFamily.SelectedIndex = 6
		End If
		
		
		
		' The "0.00" format rounds to two decimals, so a parsed 1.234 shows as 1.23 and is later
		' read back at that precision.
		TextBoxLmin.Text = TwoPinCalc.L1min.ToString("0.00")
		TextBoxLmax.Text = TwoPinCalc.L1max.ToString("0.00")
		TextBoxTmin.Text = TwoPinCalc.T1min.ToString("0.00")
		TextBoxTmax.Text = TwoPinCalc.T1max.ToString("0.00")
		TextBoxWmin.Text = TwoPinCalc.W1min.ToString("0.00")
		TextBoxWmax.Text = TwoPinCalc.W1max.ToString("0.00")
		TextBoxHmax.Text = TwoPinCalc.Hmax.ToString("0.00")
		
		
		
	End Sub
	''' <summary>
	''' Parses ZENVEREXProcess through TwoPinCalc and copies its settings flag, environment choice,
	''' tolerances and goals into the controls. A parse error sets FatalError and leaves the
	''' controls unchanged.
	''' </summary>
	Public Sub ExtractZENVEREXProcess()
		
		Dim ErrorF As Boolean
		
		TwoPinCalc.txtProcess = ZENVEREXProcess
		TwoPinCalc.ExtractProcess()
		ErrorF = TwoPinCalc.ExtractError
		If ErrorF Then
			FatalError = True
			'Load process dialog to the initial settings
			Messages.MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
			On Error Resume Next
			Exit Sub
		End If

		'----SET UP SETTINGS
		If TwoPinCalc.UseMySettings = "T" Then
			' Changing this check fires CheckBoxSettings_CheckedChanged, which runs AssignProcess.
			' That only happens when the value actually changes.
			CheckBoxSettings.Checked = True
		Else
			CheckBoxSettings.Checked = False
		End If
		
		'----SET UP ENVIRONMENTS
		
		If TwoPinCalc.Environment = "M" Then
			' The letters M, N and L select combo entries 0 to 2, which keep the environment panel
			' read-only. Any other letter selects entry 3 and unlocks the panel for editing.
			ComboBoxEnvironment.SelectedIndex = 0
            PanelEnvironment.Enabled = False
			
		ElseIf TwoPinCalc.Environment = "N" Then 
			ComboBoxEnvironment.SelectedIndex = 1
            PanelEnvironment.Enabled = False
			
		ElseIf TwoPinCalc.Environment = "L" Then 
			ComboBoxEnvironment.SelectedIndex = 2
            PanelEnvironment.Enabled = False
		Else
			ComboBoxEnvironment.SelectedIndex = 3 ' "My Settings"
            PanelEnvironment.Enabled = True
		End If
		
		' Each write fires SettingChanged, which resets the land pattern and may enable the
		' Calculate button.
		TextBoxFabTol.Text = TwoPinCalc.FabTol.ToString("0.00")
		TextBoxAsyTol.Text = TwoPinCalc.AsyTol.ToString("0.00")
		TextBoxZGRnd.Text = TwoPinCalc.ZGrnd.ToString("0.00")
		TextBoxXRnd.Text = TwoPinCalc.Xrnd.ToString("0.00")
		TextBoxMinG.Text = TwoPinCalc.MinG.ToString("0.00")
		
		' These are written after the combo selection so the parsed values are what remains. After
		' ExtractZENVEREXPart, EnableFirstDraw is True, so the combo handler does not run
		' SetEnvironment.
		TextBoxCYExcess.Text = TwoPinCalc.CYExcess.ToString("0.00")
		TextBoxToeGoal.Text = TwoPinCalc.OutsideGoal.ToString("0.00")
		TextBoxHeelGoal.Text = TwoPinCalc.InsideGoal.ToString("0.00")
		TextBoxSideGoal.Text = TwoPinCalc.SideGoal.ToString("0.00")
		
		
	End Sub
	
	''' <summary>
	''' Lets the user pick a part list file. If the file is already in the library combo, it is
	''' selected and searched. Otherwise it is added to both the combo and the session list, which
	''' is kept separated by ";".
	''' </summary>
	Private Sub ButtonlibList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonlibList.Click
		Dim n As Integer
		
		OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
		OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
		
		If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
			' Enableload is held False while the loop moves the combo's selection, and it is set
			' back to True on both ways out.
			Enableload = False
			For n = 0 To ComboBoxLibrary.Items.Count - 1
				ComboBoxLibrary.SelectedIndex = n
				' The file name must match an entry exactly. On a match the loop leaves that entry
				' selected.
				If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
					GoSearch()
					Enableload = True
					Exit Sub
				End If
			Next 
			' Reached only when no entry matched. The new file goes to the end, so Count - 1
			' selects it.
			ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
			MainForm1.SessionLibFiles = MainForm1.SessionLibFiles + ";" + OpenFileDialog1.FileName
			ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
			
			GoSearch()
			Enableload = True
		End If
		
	End Sub
	
	Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
		OK()
		
	End Sub
	
	''' <summary>
	''' Runs either the first-draw path or a full recalculation. Any failed check leaves EntryOK
	''' False and returns early with the OK button disabled. Calculate runs only after the inputs,
	''' settings and environment have all passed.
	''' </summary>
	Public Sub OK()
		
		ButtonOK.Enabled = False
		
		EntryOK = False
		CalculateEnabled = False
		
		If Not EnablePreview Then
			If EnableFirstDraw Then
				' We have to fill out the environment & settings so the user
				' will have something to work off of.
				FirstDraw()
				Exit Sub
			Else
				' Otherwise the OK button was used to recalculate the
				' land pattern.
				ButtonReset.Enabled = True 'Added 7/8/11
				CheckInputs()
				If Not EntryOK Then Exit Sub
				AssignProcess()
				CheckSettings()
				If Not EntryOK Then Exit Sub
				SetEnvironment()
			End If
		Else
			SetUpForView()
			If EnableFirstDraw Then
				' We have to fill out the environment & settings so the user
				' will have something to work off of.
				FirstDraw()
				Exit Sub
			Else
				CheckInputs()
				If Not EntryOK Then Exit Sub
				' Parts from a local search keep their own process settings, so AssignProcess and
				' SetEnvironment are skipped and the values are only validated.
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
		End If
		' Every path that reaches this point checks the settings and environment again just before
		' calculating.
		CheckSettings()
		If Not EntryOK Then Exit Sub
		CheckEnvironment()
		If Not EntryOK Then Exit Sub
		
		CalculateEnabled = True
		Calculate()
		' PlotEnabled stays False while Plot runs, so any Redraw triggered meanwhile does nothing.
		' It is set back to True below.
		PlotEnabled = False
		Plot()
		' A part taken from a local search gets a fresh view and origin, as FirstDraw does. A
		' plain recalculation keeps the user's current view.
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
	
	Private Sub ComboBoxFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxFamily.SelectedIndexChanged
		ComponentChanged()
		
	End Sub
	
	
	Private Sub TextBoxLmin_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxLmin.TextChanged
		ComponentChanged()
		
	End Sub
	
	Private Sub TextBoxLmax_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxLmax.TextChanged
		ComponentChanged()
		
	End Sub
	
	Private Sub TextBoxSmin_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
		ComponentChanged()
		
	End Sub
	
	Private Sub TextBoxSmax_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
		ComponentChanged()
		
	End Sub
	Private Sub TextBoxTmin_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxTmin.TextChanged
		ComponentChanged()
		
	End Sub
	Private Sub TextBoxTmax_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxTmax.TextChanged
		ComponentChanged()
		
	End Sub
	Private Sub TextBoxWmin_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxWmin.TextChanged
		ComponentChanged()
		
	End Sub
	Private Sub TextBoxWmax_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxWmax.TextChanged
		ComponentChanged()
		
	End Sub
	
	Private Sub TextBoxHmax_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxHmax.TextChanged
		ComponentChanged()
		
	End Sub
	
	''' <summary>
	''' Shared by all the dimension and family handlers. It invalidates the drawn pattern and locks
	''' the settings, the environment and the Calculate button, so the next step has to be OK. When
	''' the component panel is enabled, OK is offered only if MainForm1.OptionCalculator is set.
	''' </summary>
	Public Sub ComponentChanged()
		
		ResetLandPattern()
		ButtonReset.Enabled = True
		
		InputFromLocalSearch = False
		CalculateEnabled = False
		If PanelComponent.Enabled Then
			If MainForm1.OptionCalculator Then
				ButtonOK.Enabled = True
			End If
		Else
			' We're in search mode so no need to
			' change OK to Calculate button
			ButtonOK.Enabled = True
		End If
		GroupBoxSettings.Enabled = False
		GroupBoxEnvironment.Enabled = False
		ComboBoxEnvironment.Enabled = False
		
		ButtonCalculate.Enabled = False
		
	End Sub
	
	
	Private Sub TextBoxFabTol_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxFabTol.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub TextBoxAsyTol_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxAsyTol.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub TextBoxZGRnd_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxZGRnd.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub TextBoxXRnd_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxXRnd.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub TextBoxMinG_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxMinG.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxSettings.CheckedChanged
		AssignProcess()
		
	End Sub
	
	Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxHinName.CheckedChanged
		SettingChanged()
		
	End Sub
	
	''' <summary>
	''' After the first draw, choosing an environment loads that environment's goals with
	''' SetEnvironment and validates them. The part is recalculated only if that check passed and
	''' calculation is currently enabled. It is replotted only if a plot already exists.
	''' </summary>
	Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged

		If Not EnableFirstDraw Then
			SetEnvironment()
			CheckEnvironment()
		End If
		If EntryOK And CalculateEnabled Then
			CheckInputs()
			If Not EntryOK Then Exit Sub
			CheckSettings()
			If Not EntryOK Then Exit Sub
			' The recalculation is now driven by the user's edits, so the part no longer counts as
			' coming from a local search.
			InputFromLocalSearch = False
			Calculate()
			If PlotEnabled Then
				Plot()
				DrawObject()
			End If
			PictureBoxViewer.Select()
		Else
			' No need to change OK to Calculate button
			' as that's done in ComponentChanged
		End If
		
		
	End Sub
	
	Private Sub TextBoxCYExcess_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxCYExcess.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub TextBoxToeGoal_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxToeGoal.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub TextBoxHeelGoal_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxHeelGoal.TextChanged
		SettingChanged()
		
	End Sub
	
	Private Sub TextBoxSideGoal_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxSideGoal.TextChanged
		SettingChanged()
		
	End Sub
	
	''' <summary>
	''' Shared by all the settings and goal handlers. The land pattern is reset, and Calculate is
	''' offered only once the viewer is showing.
	''' </summary>
	Public Sub SettingChanged()
		
		ResetLandPattern()
		If PictureBoxViewer.Visible Then ButtonCalculate.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Recalculates from the current settings and environment values. Unlike OK, it does not run
	''' CheckInputs or AssignProcess first.
	''' </summary>
	Private Sub ButtonCalculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCalculate.Click
		CheckSettings()
		
		If Not EntryOK Then Exit Sub
		CheckEnvironment()
		If Not EntryOK Then Exit Sub
		CalculateEnabled = True
		Calculate()
		Plot()
		DrawObject()
		PlotEnabled = True
		PictureBoxViewer.Select()
	End Sub
	
	''' <summary>
	''' Putting a layer on top also switches that layer on. Each radio button below does the same
	''' for its own check box.
	''' </summary>
	Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonCompTop.CheckedChanged
		If RadioButtonCompTop.Checked Then
			
			CheckBoxCompOn.Checked = True
		End If
		Redraw()
		
	End Sub
	
	Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
		If RadioButtonGoalsTop.Checked Then
			
			CheckBoxGoalsOn.Checked = True
		End If
		Redraw()
		
	End Sub
	
	Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonAsyTop.CheckedChanged
		If RadioButtonAsyTop.Checked Then
			
			CheckBoxAsyOn.Checked = True
		End If
		Redraw()
		
	End Sub
	
	Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonSilkTop.CheckedChanged
		If RadioButtonSilkTop.Checked Then
			
			CheckBoxSilkOn.Checked = True
		End If
		Redraw()
		
	End Sub
	
	Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonCYTop.CheckedChanged
		If RadioButtonCYTop.Checked Then
			
			CheckBoxCYOn.Checked = True
		End If
		Redraw()
		
	End Sub
	
	Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonLandTop.CheckedChanged
		If RadioButtonLandTop.Checked Then
			
			CheckBoxLandOn.Checked = True
		End If
		Redraw()
		
	End Sub
	
	''' <summary>
	''' Switching a layer off also drops it from the top position. SelectTop then picks a
	''' replacement. Clearing the radio fires its own handler too, so Redraw can run more than once.
	''' </summary>
	Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxCompOn.CheckedChanged
		If Not CheckBoxCompOn.Checked Then
			RadioButtonCompTop.Checked = False
			SelectTop()
		End If
		Redraw()
		
	End Sub
	
	Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
		If Not CheckBoxGoalsOn.Checked Then
			RadioButtonGoalsTop.Checked = False
			SelectTop()
		End If
		Redraw()
		
	End Sub
	
	Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxAsyOn.CheckedChanged
		If Not CheckBoxAsyOn.Checked Then
			RadioButtonAsyTop.Checked = False
			SelectTop()
		End If
		Redraw()
		
	End Sub
	
	Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxSilkOn.CheckedChanged
		If Not CheckBoxSilkOn.Checked Then
			RadioButtonSilkTop.Checked = False
			SelectTop()
		End If
		Redraw()
		
	End Sub
	Private Sub CheckBoxCY_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxCYOn.CheckedChanged
		If Not CheckBoxCYOn.Checked Then
			RadioButtonCYTop.Checked = False
			SelectTop()
		End If
		Redraw()
		
	End Sub
	Private Sub CheckBoxLand_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxLandOn.CheckedChanged
		If Not CheckBoxLandOn.Checked Then
			RadioButtonLandTop.Checked = False
			SelectTop()
		End If
		Redraw()
		
	End Sub
	
	
	''' <summary>
	''' Draws only once a plot exists, which PlotEnabled records. The viewer gets focus either way.
	''' </summary>
	Public Sub Redraw() 'Added 2/4/12 with PlotEnabled
        If PlotEnabled Then
            DrawObject()
		End If
		PictureBoxViewer.Select()
	End Sub
	
	
	Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxDimensOn.CheckedChanged
		Redraw()
	End Sub
	''' <summary>
	''' Checking pin numbers selects land on top, and that radio's handler switches the land layer
	''' on.
	''' </summary>
	Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
		If CheckBoxPinNoOn.Checked Then ' we want to force selection of land on top when
			Me.RadioButtonLandTop.Checked = True ' & PinNo checked besides CheckBoxLand_CheckedChanged.
		End If
		Redraw()
	End Sub
	Private Sub CheckBoxGridOn_CheckedChanged( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
		
		' The grid text box and its label are shown only while the grid is on.
		If CheckBoxGridOn.Checked Then
			
			txtGrid.Visible = True
			LabelGrid.Visible = True
			
		Else
			
			txtGrid.Visible = False
			LabelGrid.Visible = False
			
		End If
		
		Redraw()
		
	End Sub
	
	
	Private Sub ButtonMsgboxSize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonMsgboxSize.Click
		' Image index 1 marks the collapsed panel, which is 120 wide. Clicking toggles between
		' that and the 304-wide expanded panel.
		If ButtonMsgboxSize.ImageIndex = 1 Then ' Enlarge
			ButtonMsgboxSize.ImageIndex = 0
			PanelMsgbox.Width = 304
		Else
			ButtonMsgboxSize.ImageIndex = 1
			PanelMsgbox.Width = 120
		End If
	End Sub
	
	
	
	
	''' <summary>
	''' Gives the viewer focus so it receives keyboard input.
	''' </summary>
	Private Sub PictureBoxViewer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxViewer.Click
		PictureBoxViewer.Select()
		
	End Sub
	
	
	
	''' <summary>
	''' Reloads the process table, then runs Demo. If no external part is set, it clears everything
	''' back to an empty, untitled form. Demo's FirstDraw clears EnableFirstDraw, so this method
	''' sets it True again at the end. The next OK on the cleared form then goes through FirstDraw.
	''' </summary>
	Public Sub Reset()
		
		ParseProcess()
		' A failed parse has already raised CHPParseFail, so nothing more is reset.
		If FatalError Then Exit Sub
		
		EnableFirstDraw = True
		ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False
		Demo()
		TabControl1.SelectedIndex = 0
		
        ' When an external part string is set, Demo has loaded and drawn that part. Returning here
        ' keeps it on screen.
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub
		
		' Message panel contents are kept when the input came from a search.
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
		
		Me.Text = TitleCalc & TitleType & "Untitled"
		ButtonOK.Enabled = False 'Had to move this BELOW the title change or will reset to DxBase
		EnableFirstDraw = True
		TextBoxLmin.Select()
		
	End Sub
	
	''' <summary>
	''' Shows either the external part or a built-in sample and draws it with FirstDraw. If
	''' extracting the external part fails, MainForm1.ZENVEREXComponent is cleared, so the sample
	''' values below are loaded instead.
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
        If MainForm1.ZENVEREXComponent <> "" Then
            ' This code was added on 9/23/08 to make the DxBase
            ' Properties window pull in the ZENVEREX part.
            ' At this time the DxBase properties window never updates
            ' the ZENVEREX part even though it automatically pulls in the
            ' process.
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            ExtractZENVEREXPart()
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
                ' Code added on 2/24/09 to correct problem
                ' when textboxes are empty when a valid ZENVEREX part
                ' is selected using DxBase properties window.
                ' Causes Csng blank error when user clicks Calculate.
            Else
                ExtractZENVEREXProcess()
                If FatalError Then
                    MainForm1.ZENVEREXComponent = ""
                End If
            End If
        End If
		If MainForm1.ZENVEREXComponent = "" Then ' 2/10/05 create else and put code below after everyting
			' Selecting 5 first means that selecting 1 is always a change. SelectedIndexChanged
			' then fires ComponentChanged even when 1 was already selected.
			ComboBoxFamily.SelectedIndex = 5
			ComboBoxFamily.SelectedIndex = 1
			' The sample part uses length 3.00 to 3.40, terminal 0.25 to 0.75, width 1.40 to 1.80
			' and height 1.35.
			TextBoxLmin.Text = 3.0.ToString("0.00")
			TextBoxLmax.Text = 3.4.ToString("0.00")
			txtSmin.Text = ""
			txtSmax.Text = ""
			TextBoxTmin.Text = 0.25.ToString("0.00")
			TextBoxTmax.Text = 0.75.ToString("0.00")
			TextBoxWmin.Text = 1.4.ToString("0.00")
			TextBoxWmax.Text = 1.8.ToString("0.00")
			TextBoxHmax.Text = 1.35.ToString("0.00")
		End If 'ZENVEREXComponent = "" 2/10/05
		FirstDraw()
		ButtonDemo.Enabled = False
		ButtonReset.Enabled = True
		ButtonOK.Enabled = False
        ' Left True so that environment changes after the demo recalculate right away.
        CalculateEnabled = True
        EnableResize = True
		PictureBoxViewer.Select()
		
		
	End Sub
	
	''' <summary>
	''' Validates the inputs, fills in settings and environment when needed, then calculates and
	''' draws with a fresh view and origin. When an external part or a local search supplied the
	''' process values, they are kept, and the process row is not chosen here.
	''' </summary>
	Public Sub FirstDraw()
		CalculateEnabled = False
		CheckInputs()
		If Not EntryOK Then Exit Sub
		
		If MainForm1.ZENVEREXComponent = "" And Not InputFromLocalSearch Then
			' GetChipProcess picks the process row from the Lmin and Lmax text. Column 1 of that
			' row, when equal to 1, turns on the settings check box.
			Process = TwoPinCalc.GetChipProcess(TextBoxLmin.Text, TextBoxLmax.Text)
			If ChipProc(Process, 1) = 1# Then
				CheckBoxSettings.Checked = True
			Else
				CheckBoxSettings.Checked = False
			End If
			' Called directly as well, because the check box handler runs AssignProcess only when
			' the Checked value actually changes.
			AssignProcess() 'Use the above Process to set the settings
			SetEnvironment() 'Use the Process set to set the environment
		End If
		
		CheckSettings()
		If Not EntryOK Then Exit Sub
		ComboBoxEnvironment.Enabled = True ' Need for Demo to allow editing & to set selected index
		CheckEnvironment()
		If Not EntryOK Then Exit Sub
		
		CalculateEnabled = True
        Calculate()
		'This is where we first bring the land into the picturebox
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
	''' Writes the toe, heel, side and courtyard-excess values for the selected environment from the
	''' process row chosen by the current Lmin and Lmax. Most, Nominal and Least each read four
	''' columns in a row after CHPProcessStart. For example, Nominal heel is column CHPProcessStart
	''' + 5. My Settings reads columns 3 to 6 and unlocks the panel. Each write fires
	''' SettingChanged.
	''' </summary>
	Public Sub SetEnvironment()
		Process = TwoPinCalc.GetChipProcess(TextBoxLmin.Text, TextBoxLmax.Text)
		If ComboBoxEnvironment.SelectedIndex = 0 Then 'Most
            PanelEnvironment.Enabled = False
			'Set outside goodness goal
			TextBoxToeGoal.Text = ChipProc(Process, CHPProcessStart).ToString("0.00")
			TextBoxHeelGoal.Text = ChipProc(Process, CHPProcessStart + 1).ToString("0.00")
			TextBoxSideGoal.Text = ChipProc(Process, CHPProcessStart + 2).ToString("0.00")
			TextBoxCYExcess.Text = ChipProc(Process, CHPProcessStart + 3).ToString("0.00")
		ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then 'Nominal
            PanelEnvironment.Enabled = False
			'Set outside goodness goal
			TextBoxToeGoal.Text = ChipProc(Process, CHPProcessStart + 4).ToString("0.00")
			TextBoxHeelGoal.Text = ChipProc(Process, CHPProcessStart + 5).ToString("0.00")
			TextBoxSideGoal.Text = ChipProc(Process, CHPProcessStart + 6).ToString("0.00")
			TextBoxCYExcess.Text = ChipProc(Process, CHPProcessStart + 7).ToString("0.00")
		ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then 'Least
            PanelEnvironment.Enabled = False
			'Set outside goodness goal
			TextBoxToeGoal.Text = ChipProc(Process, CHPProcessStart + 8).ToString("0.00")
			TextBoxHeelGoal.Text = ChipProc(Process, CHPProcessStart + 9).ToString("0.00")
			TextBoxSideGoal.Text = ChipProc(Process, CHPProcessStart + 10).ToString("0.00")
			TextBoxCYExcess.Text = ChipProc(Process, CHPProcessStart + 11).ToString("0.00")
		Else 'My Settings
            PanelEnvironment.Enabled = True
			'Set outside goodness goal
			TextBoxToeGoal.Text = ChipProc(Process, 3).ToString("0.00")
			TextBoxHeelGoal.Text = ChipProc(Process, 4).ToString("0.00")
			TextBoxSideGoal.Text = ChipProc(Process, 5).ToString("0.00")
			TextBoxCYExcess.Text = ChipProc(Process, 6).ToString("0.00")
		End If
	End Sub
	
	''' <summary>
	''' Clears the goal boxes and the toe, heel and side min/max boxes, so CheckEnvironment fails
	''' until the fields are filled again.
	''' </summary>
	Public Sub ResetEnvironment()
		'Reset outside goodness goals
		TextBoxToeGoal.Text = ""
		TextBoxHeelGoal.Text = ""
		TextBoxSideGoal.Text = ""
		TextBoxCYExcess.Text = ""
		'Reset inside goodness land looseness
		txtToeMin.Text = ""
		txtToeMax.Text = ""
		txtHeelMin.Text = ""
		txtHeelMax.Text = ""
		txtSideMin.Text = ""
		txtSideMax.Text = ""
	End Sub
	
	''' <summary>
	''' Reports and focuses only the first field that is not numeric, checking courtyard excess,
	''' then toe, then heel, then side. An empty field fails IsNumeric. EntryOK becomes True only
	''' when all four fields pass.
	''' </summary>
	Public Sub CheckEnvironment()
		EntryOK = False
		If Not IsNumeric(Me.TextBoxCYExcess.Text) Then
			Messages.MessageInvalidInput("Courtyard Excess")
			Me.TextBoxCYExcess.SelectAll()
			Me.TextBoxCYExcess.Select()
		ElseIf Not IsNumeric(Me.TextBoxToeGoal.Text) Then 
			Messages.MessageInvalidInput("Toe Goal")
			Me.TextBoxToeGoal.SelectAll()
			Me.TextBoxToeGoal.Select()
		ElseIf Not IsNumeric(Me.TextBoxHeelGoal.Text) Then 
			Messages.MessageInvalidInput("Heel Goal")
			Me.TextBoxHeelGoal.SelectAll()
			Me.TextBoxHeelGoal.Select()
		ElseIf Not IsNumeric(Me.TextBoxSideGoal.Text) Then 
			Messages.MessageInvalidInput("Side Goal")
			Me.TextBoxSideGoal.SelectAll()
			Me.TextBoxSideGoal.Select()
		Else
			EntryOK = True
		End If
	End Sub
	
	''' <summary>
	''' Does nothing while any top radio is checked. Otherwise it tries Goals, then Asy, then Silk,
	''' then CY, then Land. If all of those layers are off, it checks the component radio, and that
	''' radio's handler switches the component layer back on.
	''' </summary>
	Public Sub SelectTop()
		'Select top item based on the on settings. Land last resort.
		If RadioButtonCompTop.Checked = False And RadioButtonGoalsTop.Checked = False And RadioButtonAsyTop.Checked = False And RadioButtonSilkTop.Checked = False And RadioButtonCYTop.Checked = False And RadioButtonLandTop.Checked = False Then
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
	
	''' <summary>
	''' Copies rows 1 and 2, columns 1 to 28, of MainForm1's reference process table into ChipProc.
	''' Then it takes the second token of usrNameSuffix. For example, "Name=Proc" splits into "Name"
	''' and "Proc", which gives "Proc".
	''' </summary>
	Public Sub ParseProcess()
		'Parse process string from BoardViewer Properties window into process matrix
		Dim UserNameStr As String, UserNameSplit() As String
		Dim card, cardIndex As Integer
		
		For card = 1 To 2
			For cardIndex = 1 To 28
				ChipProc(card, cardIndex) = MainForm1.refChipProc(card, cardIndex)
			Next cardIndex
		Next card
		
		UserNameStr = MainForm1.usrNameSuffix
		
		Try
			' Each ";" and "=" is a separator. A string with neither separator yields only one
			' token, so the index 1 lookup throws, and the Catch sets FatalError and raises
			' CHPParseFail.
			UserNameSplit = UserNameStr.Split(New Char(1) {";", "="}) 'Split into Set of Values format "Key=Value", NS= "Name=Process"
			usrNameSuffix = UserNameSplit(1) 'The Value part of the Key is the Process string
			FatalError = False
		Catch ex As Exception
			FatalError = True
			MainForm1.strParseError = UserNameStr
			RaiseEvent CHPParseFail()
		End Try
	End Sub
	
End Class
