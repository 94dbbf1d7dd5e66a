' Event handlers of a form that turn component entries, library searches and display toggles into
' recalculation and redraw of a land pattern preview. Edits to component dimension fields go
' through ComponentChanged, which invalidates the current result and locks settings and
' calculation until OK runs again; edits to settings go through SettingChanged, which only enables
' the Calculate button. A library search builds a tab-joined key of the current entries and
' searches again only when that key, the library or its file changed; picking one row fills the
' entry fields through GetOnePart. Form-level flags such as Enableload, PlotEnabled,
' EnableFirstDraw, CalculateEnabled, InputFromLocalSearch, FatalError and EntryOK keep handlers
' from acting on each other, because code that writes to text boxes, check boxes and combo boxes
' fires the same handlers a user edit does.
Imports System.Math
Imports ELMEDEX.ModuleDualCalc.DualCalc
Imports ModuleDualCalc.MathFunctions
Imports ELMEDEX.ModuleUtility.Utilities
Imports ModuleUtility.WizUtilities
Imports ELMEDEX.ModuleMessages.Messages
Imports ModuleLaunch.Launch

Partial Public Class SO
	Inherits System.Windows.Forms.Form

#Region "User Entry"
	''' <summary>
	''' Showing or hiding the second set of fields counts as a component change. The redraw is
	''' skipped while PlotEnabled is False, which ExtractZENVEREXPart arranges while it sets this
	''' check box during loading.
	''' </summary>
	Private Sub CheckBoxTab_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxTab.CheckedChanged
		If CheckBoxTab.Checked Then
			LabelT2.Visible = True : TextBoxT2min.Visible = True : TextBoxT2max.Visible = True
			LabelW2.Visible = True : TextBoxW2min.Visible = True : TextBoxW2max.Visible = True
			LabelX2.Visible = True : txtX2.Visible = True : LabelY2.Visible = True : txtY2.Visible = True : LabelGmin.Visible = True : txtGmin.Visible = True
		Else
			LabelT2.Visible = False : TextBoxT2min.Visible = False : TextBoxT2max.Visible = False
			LabelW2.Visible = False : TextBoxW2min.Visible = False : TextBoxW2max.Visible = False
			LabelX2.Visible = False : txtX2.Visible = False : LabelY2.Visible = False : txtY2.Visible = False : LabelGmin.Visible = False : txtGmin.Visible = False
		End If
		ComponentChanged()
		If PlotEnabled Then DrawObject()
	End Sub

	''' <summary>
	''' Each dimension box calls ComponentChanged, so the text writes in ExtractZENVEREXPart also
	''' fire it once per box.
	''' </summary>
	Private Sub TextBoxW2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2min.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxW2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2max.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxT2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT2min.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxT2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT2max.TextChanged
		ComponentChanged()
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
	''' <summary>
	''' Invalidates the result after any component edit: it clears the land pattern, marks the input
	''' as no longer from the local search and locks settings, environment and Calculate until OK
	''' checks the inputs again. When PanelComponent is enabled, OK comes back only if
	''' MainForm1.OptionCalculator is set. When the panel is disabled, as ButtonSearch leaves it
	''' without that option, OK comes back unconditionally.
	''' </summary>
	Public Sub ComponentChanged()
		ResetLandPattern()
		ButtonReset.Enabled = True
		InputFromLocalSearch = False
		CalculateEnabled = False
		If PanelComponent.Enabled Then
			If MainForm1.OptionCalculator Then ButtonOK.Enabled = True
		Else
			ButtonOK.Enabled = True
		End If
		GroupBoxSettings.Enabled = False : GroupBoxEnvironment.Enabled = False : ComboBoxEnvironment.Enabled = False : ButtonCalculate.Enabled = False
	End Sub

	Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
		SetUpForView()
		Demo()
	End Sub

	Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
		Reset()
	End Sub

#End Region

#Region "Search"
	''' <summary>
	''' Enableload stays False for the whole handler, so library and list selection events raised
	''' along the way do nothing. The early FatalError return also restores it.
	''' </summary>
	Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
		Enableload = False
		SetUpForSearch()
		ResetProcess()
		If Not MainForm1.OptionCalculator Then PanelComponent.Enabled = False
		' Index 0 is the default library, which has no file, so only later entries are searched.
		If ComboBoxLibrary.SelectedIndex > 0 Then
			OldSearchStr = NewSearchStr
			GetSearchStr()
			If FatalError Then Enableload = True : Return
			' A new search runs when the entry key changed, the library changed, no library has
			' been searched yet (LastLibIndex = -1), or CheckFileStatus returns 1. VB's Or
			' evaluates every operand, so CheckFileStatus is always called.
			If OldSearchStr <> NewSearchStr Or LastLibIndex <> ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 _
			 Or CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
				OldSearchStr = NewSearchStr
				ListView1.Items.Clear()
				GoSearch()
			Else ' search to find the previous visited line
				' The row is matched by the SearchLandName and LandNameColumn from the last
				' GetOnePart. If no row matches, nothing is selected and the preview below shows
				' "Nothing Selected".
				For i As Integer = 0 To ListView1.Items.Count - 1
					If ListView1.Items(i).SubItems(LandNameColumn).Text = SearchLandName Then
						ListView1.Items(i).Selected = True
						LItem = ListView1.Items(i)
						GetOnePart()
						Exit For
					End If
				Next
			End If
			ListView1.Select()
		End If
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
	''' GetSearchStr exits at once while FatalError is set, so this click clears it. Otherwise one
	''' failed library pick would block every later search.
	''' </summary>
	Private Sub ComboBoxLibrary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
		FatalError = False
	End Sub
	''' <summary>
	''' Ignored while Enableload is False, which ButtonSearch and ButtonlibList set while they
	''' change the index themselves.
	''' </summary>
	Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
		If Not Enableload Then Exit Sub
		If ComboBoxLibrary.SelectedIndex = 0 Then ' Default library is selected
			ListView1.Clear() : PFileName = ""
		Else
			GetSearchStr()
			If FatalError Then Exit Sub
			OldSearchStr = NewSearchStr
			GoSearch()
		End If
	End Sub


	''' <summary>
	''' Builds NewSearchStr, the key ButtonSearch compares with OldSearchStr. If the library file is
	''' missing, setting the index back to LastLibIndex fires SelectedIndexChanged again. That
	''' nested GetSearchStr returns immediately because FatalError is already True.
	''' </summary>
	Sub GetSearchStr()
		If FatalError Then Exit Sub
		FatalError = False
		txtMsg = ComboBoxLibrary.SelectedItem.ToString
		If Not System.IO.File.Exists(txtMsg) Then
			MessageFileNotFound(txtMsg)
			FatalError = True
			ComboBoxLibrary.SelectedIndex = LastLibIndex
			Exit Sub
		End If
		' Joins the calculator choice and every component entry with tabs, so a pitch of 1.27 and
		' 8 pins show up as neighbouring fields. Changing any one of these boxes makes the next
		' ButtonSearch search again.
		NewSearchStr = MainForm1.UseCalculator & vbTab & TextBoxPitch.Text & vbTab & TextBoxPins.Text & vbTab & TextBoxLmin.Text & vbTab & TextBoxLmax.Text _
			& vbTab & TextBoxT1min.Text & vbTab & TextBoxT1max.Text & vbTab & TextBoxW1min.Text & vbTab & TextBoxW1max.Text & vbTab & CheckBoxTab.CheckState _
			& vbTab & TextBoxT2min.Text & vbTab & TextBoxT2max.Text & vbTab & TextBoxW2min.Text & vbTab & TextBoxW2max.Text _
			& vbTab & TextBoxAmax.Text & vbTab & TextBoxBmax.Text & vbTab & TextBoxHmax.Text
	End Sub
	Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
		SetUpForView()
	End Sub

	''' <summary>
	''' A double click or Enter on the list does the same as the OK button.
	''' </summary>
	Private Sub ListView1_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
		OK()
	End Sub
	Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
		If e.KeyCode = Keys.Enter Then OK()
	End Sub

	''' <summary>
	''' The web button is disabled first; GetOnePart re-enables it only if the chosen row has a
	''' non-empty link.
	''' </summary>
	Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
		ToolBarButtonWeb.Enabled = False
		If Not Enableload Then Exit Sub
		LItems = ListView1.SelectedItems
		Dim i As Integer = 0
		' LItem is a form field, so after this loop it holds the last selected item, which
		' GetOnePart reads when exactly one row is selected. With no selection, nothing happens
		' beyond clearing BuildBatch.
		For Each LItem In LItems
			i = i + 1
		Next
		MainForm1.BuildBatch = False
		If i = 1 Then
			txtPreview = ""
			GetOnePart()
		ElseIf i > 1 Then
			ButtonOK.Enabled = False
			ToolBarButtonWizard.Enabled = True
			MainForm1.BuildBatch = True
			txtPreview = "Multiple Selection"
			PreviewGraphic()
		End If
	End Sub

	''' <summary>
	''' Finds cells by column header text, compared in upper case, so column order in the library
	''' file does not matter and other headers are ignored. The component is parsed before the
	''' process; a parse error in either stops here before any flag or land value is set.
	''' </summary>
	Sub GetOnePart()
		Dim Tmp As String
		Dim TmpLand As String
		For i As Integer = 0 To ListView1.Columns.Count - 1
			Tmp = ListView1.Columns(i).Text

			If Tmp.ToUpper = ".COMPONENT" Then
				ZENVEREXComponent = LItem.SubItems(i).Text
			ElseIf Tmp.ToUpper = ".PROCESS" Then
				ZENVEREXProcess = LItem.SubItems(i).Text
			ElseIf Tmp.ToUpper = ".LAND" Then
				TmpLand = LItem.SubItems(i).Text
			ElseIf Tmp.ToUpper = "LAND PATTERN" Then
				SearchLandName = LItem.SubItems(i).Text
				LandNameColumn = i
			ElseIf Tmp.ToUpper = "ON-LINE-LINK" Then
				MainForm1.dataLink = LItem.SubItems(i).Text
				If Not MainForm1.dataLink = "" Then ToolBarButtonWeb.Enabled = True
			End If
		Next
		ExtractZENVEREXPart()
		If FatalError Then Exit Sub ' can be fatal error
		ExtractZENVEREXProcess()
		If FatalError Then Exit Sub
		' Set only after both extracts, because the text box writes in ExtractZENVEREXPart fire
		' TextChanged handlers whose ComponentChanged call clears this flag.
		InputFromLocalSearch = True ' Reset to indicate getting input from the local search
		' The land string is passed on only after both parses succeed.
		MainForm1.ZENVEREXLand = TmpLand
		FirstDraw()
		Refresh()
	End Sub

	''' <summary>
	''' Hands the component string to DualCalc and picks a parser from DrawSOD, DrawSOJ or DrawCFP;
	''' the CFP branch and the default branch both call ExtractSOComponent. The parsed values are
	''' then written back into the entry boxes.
	''' </summary>
	Sub ExtractZENVEREXPart()
		ModuleDualCalc.DualCalc.txtComponent = ZENVEREXComponent
		FatalError = False
		CalculateEnabled = False
		' While EnableFirstDraw is True, the next OK only calls FirstDraw, and the environment
		' combo handler skips recalculation.
		EnableFirstDraw = True 'Preview clicked
		If DrawSOD Then
			ExtractSODComponent() ' The purpose of this is to fill the dimensions of the component
		ElseIf DrawSOJ Then
			ExtractSOJComponent() ' if drawing is SOJ, the purpose of this is to fill the dimensions of the component
		ElseIf DrawCFP Then
			ExtractSOComponent() ' if drawing is CFP, the purpose of this is to fill the dimensions of the component
		Else
			ExtractSOComponent()
		End If
		If ExtractError Then 'In ExtractMlp parsing error
			FatalError = True
			MessageErrCompParse(ListviewSelectedPart, ModuleDualCalc.DualCalc.txtComponent)
			Exit Sub
		Else
			' Plotting is off while the boxes are written, so the CheckBoxTab handler does not
			' draw from half-updated fields. Each write still fires ComponentChanged.
			PlotEnabled = False
			' The format "0.00#" keeps a third decimal only when present: 0.635 stays "0.635" and
			' 1.27 stays "1.27". Other dimensions use two decimals, so 0.5 becomes "0.50".
			TextBoxPitch.Text = Pitch.ToString("0.00#")
			TextBoxPins.Text = Pins.ToString("0")
			TextBoxLmin.Text = Lmin.ToString("0.00")
			TextBoxLmax.Text = Lmax.ToString("0.00")
			txtSmin.Text = "" : txtSmax.Text = ""
			TextBoxT1min.Text = T1min.ToString("0.00")
			TextBoxT1max.Text = T1max.ToString("0.00")
			TextBoxW1min.Text = W1min.ToString("0.00")
			TextBoxW1max.Text = W1max.ToString("0.00")
			' A zero in any of the four second-tab values means the part has no second tab. For
			' example, W2min 0.3 with T2max 0 blanks all four boxes and unchecks the box, which
			' hides the fields.
			If W2min = 0 Or W2max = 0 Or T2min = 0 Or T2max = 0 Then
				TextBoxW2min.Text = ""
				TextBoxW2max.Text = ""
				TextBoxT2min.Text = ""
				TextBoxT2max.Text = ""
				CheckBoxTab.Checked = False
			Else
				TextBoxW2min.Text = W2min.ToString("0.00")
				TextBoxW2max.Text = W2max.ToString("0.00")
				TextBoxT2min.Text = T2min.ToString("0.00")
				TextBoxT2max.Text = T2max.ToString("0.00")
				CheckBoxTab.Checked = True
			End If
			TextBoxAmax.Text = Amax.ToString("0.00")
			TextBoxBmax.Text = Bmax.ToString("0.00")
			TextBoxHmax.Text = Hmax.ToString("0.00")
			PlotEnabled = True ' re-enable Ploting
		End If
	End Sub

	''' <summary>
	''' Parses the process string and copies its settings into the controls. Environment codes M, N
	''' and L select combo indexes 0, 1 and 2 and lock PanelEnvironment; any other code selects
	''' index 3 and unlocks it. Pad shape "O" selects Oval; anything else selects Rect.
	''' </summary>
	Sub ExtractZENVEREXProcess()
		ModuleDualCalc.DualCalc.txtProcess = ZENVEREXProcess
		ExtractProcess()
		If ExtractError Then 'In ExtractMlp parsing error
			FatalError = True
			MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
			Exit Sub
		Else
			' Changing this check box fires its handler, which runs AssignProcess, but only when
			' the checked state actually changes.
			If UseMySettings = "T" Then CheckBoxSettings.Checked = True Else CheckBoxSettings.Checked = False
			If ModuleDualCalc.DualCalc.Environment = "M" Then
				ComboBoxEnvironment.SelectedIndex = 0 : PanelEnvironment.Enabled = False
			ElseIf ModuleDualCalc.DualCalc.Environment = "N" Then
				ComboBoxEnvironment.SelectedIndex = 1 : PanelEnvironment.Enabled = False
			ElseIf ModuleDualCalc.DualCalc.Environment = "L" Then
				ComboBoxEnvironment.SelectedIndex = 2 : PanelEnvironment.Enabled = False
			Else
				ComboBoxEnvironment.SelectedIndex = 3 : PanelEnvironment.Enabled = True
			End If
			If txtPadShape = "O" Then RadioButtonOval.Checked = True Else RadioButtonRect.Checked = True
			TextBoxFabTol.Text = FabTol.ToString("0.00")
			TextBoxAsyTol.Text = AsyTol.ToString("0.00")
			TextBoxZGRnd.Text = ZGrnd.ToString("0.00")
			TextBoxXRnd.Text = Xrnd.ToString("0.00")
			TextBoxMinG.Text = MinG.ToString("0.00")
			TextBoxMinGx.Text = MinGx.ToString("0.00")
			TextBoxCYExcess.Text = CYExcess.ToString("0.00")
			TextBoxOutsideGoal.Text = OutsideGoal.ToString("0.00")
			TextBoxInsideGoal.Text = InsideGoal.ToString("0.00")
			TextBoxSideGoal.Text = SideGoal.ToString("0.00")
		End If
	End Sub

	''' <summary>
	''' With Enableload off, walks the combo by setting each index and compares the item text
	''' exactly with the chosen file. A match is searched once. An unlisted file is appended, added
	''' to SessionLibFiles after a ";", selected and then searched.
	''' </summary>
	Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
		OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
		OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
		If OpenFileDialog1.ShowDialog() = MsgBoxResult.Ok Then
			Enableload = False
			For i As Integer = 0 To ComboBoxLibrary.Items.Count - 1
				ComboBoxLibrary.SelectedIndex = i
				If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
					GoSearch()
					Enableload = True
					Exit Sub
				End If
			Next ' The selected plb file is not in combo list
			ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
			MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
			ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
			GoSearch()
			Enableload = True
		End If
	End Sub

	''' <summary>
	''' Stores the clicked column in ListViewColumn, installs a new ListSorter with ascending order
	''' and removes the sorter once the loop ends.
	''' </summary>
	Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
		Dim i, j As Integer
		For i = 0 To ListView1.Columns.Count - 1
			j = e.Column
			If j = i Then
				ListViewColumn = i
				ListView1.ListViewItemSorter = New ListSorter
				ListView1.Sorting = SortOrder.Ascending
			End If
		Next
		ListView1.ListViewItemSorter = Nothing
	End Sub

#End Region

#Region "Calculate"

	Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
		OK()
	End Sub
	''' <summary>
	''' Has three paths. While EnableFirstDraw is set, it only calls FirstDraw. Without preview, it
	''' checks the inputs, process, settings and environment in full. With preview and input from
	''' the local search, it skips AssignProcess and SetEnvironment, so the process values loaded
	''' from the library row are only checked. Any failed check exits with CalculateEnabled still
	''' False, which keeps Recalculate inactive.
	''' </summary>
	Sub OK()
		' OK is disabled up front; after a failed check it stays disabled until an entry edit runs
		' ComponentChanged.
		ButtonOK.Enabled = False : EntryOK = False : CalculateEnabled = False
		If Not EnablePreview Then
			If EnableFirstDraw Then
				FirstDraw() : Exit Sub
			Else
				ButtonReset.Enabled = True
				CheckInputs() : If Not EntryOK Then Exit Sub
				AssignProcess() : CheckSettings() : If Not EntryOK Then Exit Sub
				SetEnvironment()
			End If
		Else
			SetUpForView() ' To provide Land Pattern space
			If EnableFirstDraw Then
				FirstDraw() : Exit Sub
			Else 'Recalculate after changing a Land pattern setting or at first calculation after reading previous state
				CheckInputs() : If Not EntryOK Then Exit Sub
				If Not InputFromLocalSearch Then
					AssignProcess() : CheckSettings() : If Not EntryOK Then Exit Sub
					SetEnvironment()
				Else
					CheckSettings() : If Not EntryOK Then Exit Sub
				End If
			End If
		End If
		CheckEnvironment() : If Not EntryOK Then Exit Sub
		CalculateEnabled = True
		Calculate()
		Plot()
		' Only input from the local search resets scale, panning and origin to fit the newly
		' loaded part.
		If InputFromLocalSearch Then
			InitView() ' This is to set the Scale and Panning for the entry of data
			ResetOrigin()
		End If
		DrawObject()
		' Clearing EnableFirstDraw lets the next OK calculate and lets environment changes
		' recalculate.
		EnableFirstDraw = False
		ButtonOK.Enabled = False
		PlotEnabled = True ' this is to re-enable plotting
		PictureBoxViewer.Select()
	End Sub
#End Region

#Region "Setting M, N, L, Tol Entries"
	''' <summary>
	''' The label and the picture both raise OpenSOLeadStyle for whatever handles that event.
	''' </summary>
	Private Sub LabelLeadStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelLeadStyle.Click
		RaiseEvent OpenSOLeadStyle()
	End Sub
	Private Sub PictureBoxleadStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxleadStyle.Click
		RaiseEvent OpenSOLeadStyle()
	End Sub

	''' <summary>
	''' Settings boxes only mark the result stale; they leave CalculateEnabled unchanged.
	''' </summary>
	Private Sub TextBoxFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFabTol.TextChanged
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

	''' <summary>
	''' This check box reapplies the process at once instead of waiting for Calculate.
	''' </summary>
	Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
		AssignProcess()
	End Sub

	Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
		SettingChanged()
	End Sub

	Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
		' While EnableFirstDraw is set, the index is being changed by ExtractZENVEREXProcess
		' during loading, and no recalculation is wanted.
		If Not EnableFirstDraw Then
			' Recalculate does nothing until a successful OK or Calculate has set
			' CalculateEnabled.
			SetEnvironment()
			Recalculate()
		End If
	End Sub

	''' <summary>
	''' CheckedChanged also fires when Oval becomes unchecked, so choosing Rect recalculates through
	''' this handler.
	''' </summary>
	Private Sub RadioButtonOval_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonOval.CheckedChanged
		Recalculate()
	End Sub

	''' <summary>
	''' Runs only after a successful calculation; ComponentChanged clears CalculateEnabled, so
	''' component edits never recalculate on their own. It clears InputFromLocalSearch, so a later
	''' OK goes through AssignProcess again.
	''' </summary>
	Sub Recalculate()
		If Not CalculateEnabled Then Exit Sub
		CheckSettings() : If Not EntryOK Then Exit Sub
		CheckEnvironment() : If Not EntryOK Then Exit Sub
		InputFromLocalSearch = False
		CalculateEnabled = True
		Calculate()
		' In a single-line If, every statement after Then is conditional, so both Plot and
		' DrawObject are skipped while PlotEnabled is False.
		If PlotEnabled Then Plot() : DrawObject() ' this is to avoid order of events exception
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
	''' <summary>
	''' The Calculate button is enabled only while the viewer is visible.
	''' </summary>
	Sub SettingChanged()
		ResetLandPattern()
		If PictureBoxViewer.Visible Then ButtonCalculate.Enabled = True
	End Sub

	''' <summary>
	''' Unlike Recalculate, this does not require CalculateEnabled, always plots and leaves
	''' InputFromLocalSearch as it is.
	''' </summary>
	Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
		CheckSettings() : If Not EntryOK Then Exit Sub
		CheckEnvironment() : If Not EntryOK Then Exit Sub
		CalculateEnabled = True
		Calculate()
		Plot()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
#End Region

#Region "Box Properties Checkboxes"
	''' <summary>
	''' Making a layer the top layer also switches that layer on.
	''' </summary>
	Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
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

	''' <summary>
	''' Switching a layer off takes it off the top, and SelectTop picks another. For example,
	''' switching Component off while every other layer is off sets Component top, whose handler
	''' switches it back on.
	''' </summary>
	Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
		If Not CheckBoxCompOn.Checked Then RadioButtonCompTop.Checked = False : SelectTop()
		Redraw()
	End Sub
	Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
		If Not CheckBoxGoalsOn.Checked Then RadioButtonGoalsTop.Checked = False : SelectTop()
		Redraw()
	End Sub
	Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
		If Not CheckBoxAsyOn.Checked Then RadioButtonAsyTop.Checked = False : SelectTop()
		Redraw()
	End Sub
	Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
		If Not CheckBoxSilkOn.Checked Then RadioButtonSilkTop.Checked = False : SelectTop()
		Redraw()
	End Sub
	Private Sub CheckBoxCY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
		If Not CheckBoxCYOn.Checked Then RadioButtonCYTop.Checked = False : SelectTop()
		Redraw()
	End Sub
	Private Sub CheckBoxLand_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
		If Not CheckBoxLandOn.Checked Then RadioButtonLandTop.Checked = False : SelectTop()
		Redraw()
	End Sub
	''' <summary>
	''' Draws only while PlotEnabled and always returns focus to the viewer. A chain of nested layer
	''' handlers can call it several times.
	''' </summary>
	Sub Redraw()
		If PlotEnabled Then DrawObject()
		PictureBoxViewer.Select()
	End Sub
	Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
		Redraw()
	End Sub
	Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
		' Showing pin numbers puts the land layer on top, which also switches it on.
		If CheckBoxPinNoOn.Checked Then RadioButtonLandTop.Checked = True
		Redraw()
	End Sub
	Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
		If CheckBoxGridOn.Checked Then
			txtGrid.Visible = True : LabelGrid.Visible = True
		Else
			txtGrid.Visible = False : LabelGrid.Visible = False
		End If
		Redraw()
	End Sub
	''' <summary>
	''' Image index 1 marks the narrow panel at 120 wide, and 0 marks the wide one at 304.
	''' </summary>
	Private Sub ButtonMsgboxSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
		If ButtonMsgboxSize.ImageIndex = 1 Then
			ButtonMsgboxSize.ImageIndex = 0
			PanelMsgbox.Width = 304
		Else
			ButtonMsgboxSize.ImageIndex = 1
			PanelMsgbox.Width = 120
		End If
	End Sub
	''' <summary>
	''' Does nothing while Component is top. Otherwise the first layer that is on, in the order
	''' Goals, Asy, Silk, CY, Land, becomes top, with Component as the fallback; choosing Goals also
	''' switches Land on. For example, with Goals off and Asy on, Asy becomes top.
	''' </summary>
	Sub SelectTop()
		If Not RadioButtonCompTop.Checked Then
			If CheckBoxGoalsOn.Checked Then
				RadioButtonGoalsTop.Checked = True : CheckBoxLandOn.Checked = True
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
	Private Sub PictureBoxViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
		PictureBoxViewer.Select()
	End Sub
#End Region

	''' <summary>
	''' Parses the process again and loads the demo, then stops on the General tab if MainForm1
	''' supplies a component. Otherwise it clears the entries, process, environment and land
	''' pattern, names the window Untitled and sets EnableFirstDraw, so the next OK only draws.
	''' </summary>
	Sub Reset()
		ParseProcess() : If FatalError Then Exit Sub
		ToolBarButtonWeb.Enabled = False
		MainForm1.BuildBatch = False
		Demo()
		TabControl1.SelectedIndex = 0 ' to display General Tab
		If MainForm1.ZENVEREXComponent <> "" Then Exit Sub
		' Messages are cleared only when the input did not come from a search.
		If MainForm1.InputFromSearch = False Then ' the demo component will be loaded
			PictureBoxWarn.Visible = False : PanelMsgbox.Visible = False
			ButtonMsgboxSize.ImageIndex = 1 : PanelMsgbox.Width = 120
			TextBoxMessage.Text = ""
		End If
		ButtonReset.Enabled = False : GroupBoxSettings.Enabled = False : GroupBoxEnvironment.Enabled = False : ComboBoxEnvironment.Enabled = False : ButtonCalculate.Enabled = False
		PanelComponent.Enabled = True
		ClearInputs() ' this is to clear entry data
		ResetProcess()
		ResetEnvironment()
		ResetLandPattern()
		Text = TitleCalc & TitleType & "Untitled"
		ButtonOK.Enabled = False : EnableFirstDraw = True
		TextBoxPitch.Select()
	End Sub

End Class
