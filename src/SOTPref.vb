' Edits per-pitch preferences that MainForm1 holds as delimited strings. UpdateSOTPref reads the
' selected pitch's string, splits it into the valSOT table and fills the controls; SetSOTSettings
' and SetSOTEnvironment then pick which table columns the text boxes show. Each change handler
' enables Save only while EnableSave is True, so code that fills controls sets EnableSave False
' first. SaveChanges validates the boxes, writes the values back to MainForm1, raises SOTPrefSave
' and reloads the form. Saved tells Pref_Closing and the pitch handler whether that save got
' through validation.
Option Explicit On
Imports ModuleMessages

Public Class SOTPref
	''' <summary>
	''' Columns 1 to 13 of a row are the values SaveChanges writes back; columns from here up to 33
	''' are preset blocks that are only read, five columns per block.
	''' </summary>
	Dim SOTProcessStart As Integer = 14
	Dim strSOT(4) As String
	Dim txtMsg As String
	''' <summary>
	''' Row is the pitch (combo index plus 1, so 1 to 4) and column is the value's position in the
	''' split string (1 to 33). UpdateSOTPref fills only the row of the pitch being shown.
	''' </summary>
	Dim valSOT(4, 33) As Double
	''' <summary>
	''' SOTPitchIndex is the 1-based pitch whose values are loaded; SaveChanges stores under this
	''' row, not under the combo's current selection.
	''' </summary>
	Dim SOTPitchIndex As Integer, n As Integer
	''' <summary>
	''' While False, the TextChanged and CheckedChanged handlers leave the Save button alone, so
	''' filling controls from code does not mark the form dirty.
	''' </summary>
	Dim EnableSave As Boolean
	Dim Saved As Boolean
	''' <summary>
	''' Custom name suffix, kept at 3 characters or fewer by TextBoxNameSuffix_TextChanged and saved
	''' as "User=" plus this value.
	''' </summary>
	Dim usrNameSuffix As String
	''' <summary>
	''' Holds M, N, L or U for the chosen environment, or X when the user declines to make it the
	''' default; SaveChanges copies it into GenVar(2).
	''' </summary>
	Dim strEnvironment As String

	Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' UpdateSOTPref leaves EnableSave False, so it is set True again only after loading ends.
		EnableSave = False
		ToolBarButtonSave.Enabled = False
		ComboBoxSOTPitch.SelectedIndex = 0
		UpdateSOTPref()
		EnableSave = True
		LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
		ComboBoxSOTPitch.Select()
	End Sub

	Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' The prompt appears only when there are unsaved edits. "Y" saves and keeps the form open
		' if validation failed, "C" keeps it open, and any other answer closes without saving.
		If ToolBarButtonSave.Enabled Then
			'ASK IF USER WANTS TO SAVE
			txtMsg = Messages.MessageSaveChanges()
			If txtMsg = "Y" Then
				SaveChanges()
				If Saved = False Then
					e.Cancel = True
				End If
			ElseIf txtMsg = "C" Then
				e.Cancel = True
			End If
		End If
	End Sub
	Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		' Button 0 closes, which goes through Pref_Closing and its save prompt; button 1 saves;
		' button 2 does nothing.
		Select Case ToolBar1.Buttons.IndexOf(e.Button)
			Case 0
				Me.Close()
			Case 1
				SaveChanges()
			Case 2
		End Select
	End Sub
	Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub ComboBoxSOTPitch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSOTPitch.SelectedIndexChanged
		' Selecting the pitch already loaded does nothing. The revert below sets the index back,
		' which raises this event again and stops here.
		If ComboBoxSOTPitch.SelectedIndex + 1 = SOTPitchIndex Then Exit Sub
		If ToolBarButtonSave.Enabled Then
			'Ask if ok to lose changes
			txtMsg = Messages.MessageSaveChanges()
			If txtMsg = "Y" Then
				' SOTPitchIndex still holds the old pitch here, so the pending edits are saved
				' under the pitch they were made on.
				SaveChanges()
			End If
			' A failed save or a cancel stays on the previous pitch with the edits.
			If (txtMsg = "Y" And Not Saved) Or txtMsg = "C" Then
				ComboBoxSOTPitch.SelectedIndex = SOTPitchIndex - 1
				Exit Sub
			End If
			' Reached on "N": the edits are dropped and the new pitch is loaded.
			ToolBarButtonSave.Enabled = False
		End If
		EnableSave = False
		SOTPitchIndex = ComboBoxSOTPitch.SelectedIndex + 1
		UpdateSOTPref()
		SetSOTSettings()
		SetSOTEnvironment()
		' Controls set during the reload may have enabled Save, so it is cleared before EnableSave
		' is set True again.
		ToolBarButtonSave.Enabled = False
		EnableSave = True
	End Sub
	Private Sub TextBoxSOTFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTFabTol.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTAsyTol.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTZGRnd.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTMinG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTMinG.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTMinGX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTMinGX.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub CheckBoxSOTSettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSOTSettings.CheckedChanged
		' SetSOTSettings runs even while EnableSave is False, so the boxes match the check box
		' during loading too.
		SetSOTSettings()
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Public Sub SetSOTSettings()
		' EnableSave is saved and restored, so text set here does not mark the form dirty and the
		' caller's state is kept.
		Dim index As Integer, tempEnableSave As Boolean = EnableSave
		EnableSave = False
		index = ComboBoxSOTPitch.SelectedIndex + 1
		If CheckBoxSOTSettings.Checked Then
			PanelSettings.Enabled = True
			' Own values come from columns 9 to 13; column 3 picks the shape, where 0 means oval
			' and anything else means rectangle.
			TextBoxSOTFabTol.Text = valSOT(index, 9).ToString("#.00")
			TextBoxSOTAsyTol.Text = valSOT(index, 10).ToString("#.00")
			TextBoxSOTZGRnd.Text = valSOT(index, 11).ToString("#.00")
			TextBoxSOTMinG.Text = valSOT(index, 12).ToString("#.00")
			TextBoxSOTMinGX.Text = valSOT(index, 13).ToString("#.00")
			If valSOT(index, 3) = 0 Then
				RadioButtonOval.Checked = True
			Else
				RadioButtonRect.Checked = True
			End If
		Else
			' Defaults come from columns SOTProcessStart+15 to +19, which is 29 to 33. The panel
			' is disabled, so they are read-only, and the shape is forced to oval.
			PanelSettings.Enabled = False
			TextBoxSOTFabTol.Text = valSOT(index, SOTProcessStart + 15).ToString("#.00")
			TextBoxSOTAsyTol.Text = valSOT(index, SOTProcessStart + 16).ToString("#.00")
			TextBoxSOTZGRnd.Text = valSOT(index, SOTProcessStart + 17).ToString("#.00")
			TextBoxSOTMinG.Text = valSOT(index, SOTProcessStart + 18).ToString("#.00")
			TextBoxSOTMinGX.Text = valSOT(index, SOTProcessStart + 19).ToString("#.00")
			RadioButtonOval.Checked = True
		End If
		EnableSave = tempEnableSave
	End Sub
	Private Sub ComboBoxSOTEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSOTEnviron.SelectedIndexChanged
		SetSOTEnvironment()
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Public Sub SetSOTEnvironment()
		' Preset environment n (0, 1 or 2) reads columns SOTProcessStart+5n to +5n+4; for n = 1
		' that is columns 19 to 23. Any other index, including 3, shows the user's columns 4 to 8
		' and is the only case with an editable panel.
		Dim index As Integer, i As Integer, tempEnableSave As Boolean = EnableSave
		EnableSave = False
		i = ComboBoxSOTPitch.SelectedIndex + 1
		index = ComboBoxSOTEnviron.SelectedIndex
		PanelEnviron.Enabled = False
		Select Case index
			Case 0
				TextBoxSOTToeGoal.Text = valSOT(i, SOTProcessStart).ToString("#.00")
				TextBoxSOTHeelGoal.Text = valSOT(i, SOTProcessStart + 1).ToString("#.00")
				TextBoxSOTSideGoal.Text = valSOT(i, SOTProcessStart + 2).ToString("#.00")
				TextBoxSOTCYExcess.Text = valSOT(i, SOTProcessStart + 3).ToString("#.00")
				TextBoxSOTXrnd.Text = valSOT(i, SOTProcessStart + 4).ToString("#.00")
				' The suffix text is set while EnableSave is False. The suffix handler copies text
				' into usrNameSuffix only when the environment index is 3, so a preset letter
				' never overwrites the user's suffix.
				TextBoxNameSuffix.Text = "M"
				strEnvironment = TextBoxNameSuffix.Text
			Case 1
				TextBoxSOTToeGoal.Text = valSOT(i, SOTProcessStart + 5).ToString("#.00")
				TextBoxSOTHeelGoal.Text = valSOT(i, SOTProcessStart + 6).ToString("#.00")
				TextBoxSOTSideGoal.Text = valSOT(i, SOTProcessStart + 7).ToString("#.00")
				TextBoxSOTCYExcess.Text = valSOT(i, SOTProcessStart + 8).ToString("#.00")
				TextBoxSOTXrnd.Text = valSOT(i, SOTProcessStart + 9).ToString("#.00")
				TextBoxNameSuffix.Text = "N"
				strEnvironment = TextBoxNameSuffix.Text
			Case 2
				TextBoxSOTToeGoal.Text = valSOT(i, SOTProcessStart + 10).ToString("#.00")
				TextBoxSOTHeelGoal.Text = valSOT(i, SOTProcessStart + 11).ToString("#.00")
				TextBoxSOTSideGoal.Text = valSOT(i, SOTProcessStart + 12).ToString("#.00")
				TextBoxSOTCYExcess.Text = valSOT(i, SOTProcessStart + 13).ToString("#.00")
				TextBoxSOTXrnd.Text = valSOT(i, SOTProcessStart + 14).ToString("#.00")
				TextBoxNameSuffix.Text = "L"
				strEnvironment = TextBoxNameSuffix.Text
			Case Else
				TextBoxSOTToeGoal.Text = valSOT(i, 4).ToString("#.00")
				TextBoxSOTHeelGoal.Text = valSOT(i, 5).ToString("#.00")
				TextBoxSOTSideGoal.Text = valSOT(i, 6).ToString("#.00")
				TextBoxSOTCYExcess.Text = valSOT(i, 7).ToString("#.00")
				TextBoxSOTXrnd.Text = valSOT(i, 8).ToString("#.00")
				TextBoxNameSuffix.Text = usrNameSuffix
				strEnvironment = "U"
				PanelEnviron.Enabled = True
		End Select
		EnableSave = tempEnableSave
		' The prompt appears only for a change made by the user, since loading enters with
		' EnableSave False. It appears when the stored default is X or differs from the chosen
		' letter; answering "N" records X.
		If EnableSave Then
			If MainForm1.GenVar(2) = "X" Or strEnvironment <> MainForm1.GenVar(2) Then
				txtMsg = Messages.MessageMakeDefault()
				If txtMsg = "N" Then
					strEnvironment = "X"
				Else
				End If
			End If
		End If
	End Sub
	Private Sub TextBoxSOTCYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTCYExcess.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTXrnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTXrnd.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTToeGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTToeGoal.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTHeelGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTHeelGoal.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxSOTSideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSOTSideGoal.TextChanged
		If EnableSave Then
			ToolBarButtonSave.Enabled = True
		End If
	End Sub
	Private Sub TextBoxNameSuffix_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNameSuffix.TextChanged
		' Only the custom environment (index 3) edits the suffix. Text longer than 3 characters
		' brings a warning and stays in the box, while usrNameSuffix keeps the last valid value.
		If ComboBoxSOTEnviron.SelectedIndex = 3 Then
			If TextBoxNameSuffix.Text.Length <= 3 Then
				usrNameSuffix = TextBoxNameSuffix.Text
				If EnableSave Then
					ToolBarButtonSave.Enabled = True
				End If
			Else
				MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
			End If
		End If
	End Sub
	''' <summary>
	''' Rebuilds the library list and the current pitch's values from MainForm1. It leaves
	''' EnableSave False; each caller sets it True afterwards.
	''' </summary>
	Sub UpdateSOTPref()
		Dim separator() As Char
		Dim inputstr As String
		Dim strTemp As String
		Dim intLibIndex As Integer = 0
		Dim index As Integer
		Dim arrTemp As String
		Dim tempArray() As String
		Dim urStr As String
		Dim n As Integer

		EnableSave = False

		'Set up separator characters 
		ReDim separator(1)
		' Splitting on both characters turns "KEY=v1;v2;..." into the key at index 0 and the
		' values at 1 onward, matching the "SOTGW100=" style prefix that SaveChanges writes.
		separator(0) = ";"c
		separator(1) = "="c

		'POPULATE LIBRARY COMBO BOX AND SELECT CURRENT SETTING
		strTemp = MainForm1.SessionLibFiles.Replace("LibFile=", "")
		urStr = MainForm1.SOTlib.Replace("SOTLib=", "")
		Dim enumLib As System.Collections.IEnumerator = strTemp.Split(";"c).GetEnumerator
		ComboBoxLibrary.Items.Clear()
		ComboBoxLibrary.Items.Add("Select a library")
		index = 0
		Do While enumLib.MoveNext
			strTemp = enumLib.Current.ToString
			If strTemp <> "" Then
				index = index + 1
				ComboBoxLibrary.Items.Add(enumLib.Current)
				If strTemp = urStr Then
					intLibIndex = index
				End If
			End If
		Loop
		ComboBoxLibrary.SelectedIndex = intLibIndex

		'Get environmental for the users sessions 	
		LabelEnvironment.Text = MainForm1.strEnvironment

		'Get user SOT values		
		For i As Integer = 1 To 4
			strSOT(i) = MainForm1.strSOTGW(i)
		Next

		index = ComboBoxSOTPitch.SelectedIndex + 1
		' Split replaces this array; the string must give at least 34 parts (the key plus 33
		' values) for the loop below.
		ReDim tempArray(34)
		arrTemp = strSOT(index)
		tempArray = arrTemp.Split(separator)
		'Assign array to SOT values
		For n = 1 To 33
			'Do not convert this properties
			If n <= 3 Then
				' CInt rounds each text value to a whole number. Columns 1 to 3 are flag and index
				' values kept as they are; the rest are scaled by ConvFactor_u2mm, and SaveChanges
				' reverses this with ConvFactor_mm2u.
				valSOT(index, n) = CInt(tempArray(n))
				'This properties must be converted to mm for display
			Else
				valSOT(index, n) = MainForm1.ConvFactor_u2mm * CInt(tempArray(n))
			End If
		Next

		'Get name suffix
		arrTemp = MainForm1.usrNameSuffix
		tempArray = arrTemp.Split(separator)
		' Takes the text after the first separator, so "User=AB" gives "AB".
		usrNameSuffix = tempArray(1)

		'Check if using my settings 
		If valSOT(index, 1) = 1 Then
			CheckBoxSOTSettings.Checked = True
		Else
			CheckBoxSOTSettings.Checked = False
		End If
		' Called directly because setting Checked to its current value raises no CheckedChanged,
		' so the boxes would otherwise keep the old pitch's values.
		SetSOTSettings()

		'Check if using height in name
		If MainForm1.GenVar(1) = "T" Then
			CheckBoxHinName.Checked = True
		Else
			CheckBoxHinName.Checked = False
		End If

		'Check environment setting 
		If MainForm1.GenVar(2) = "M" Then
			ComboBoxSOTEnviron.SelectedIndex = 0
		ElseIf MainForm1.GenVar(2) = "N" Then
			ComboBoxSOTEnviron.SelectedIndex = 1
		ElseIf MainForm1.GenVar(2) = "L" Then
			ComboBoxSOTEnviron.SelectedIndex = 2
		ElseIf MainForm1.GenVar(2) = "U" Then
			ComboBoxSOTEnviron.SelectedIndex = 3
		Else
			ComboBoxSOTEnviron.SelectedIndex = CInt(valSOT(index, 2))
		End If
		' Called directly for the same reason as SetSOTSettings: an unchanged SelectedIndex raises
		' no event.
		SetSOTEnvironment()
	End Sub
	Sub SaveChanges()
		' Cleared first so every validation Exit Sub below reports failure to Pref_Closing.
		Saved = False
		Dim i As Integer
		Dim arrTemp As String
		' The key prefix follows the loaded pitch, 1 to 4, the same order as the pitch combo.
		Select Case SOTPitchIndex
			Case 1
				arrTemp = "SOTGW100="
			Case 2
				arrTemp = "SOTGW62="
			Case 3
				arrTemp = "SOTMGW100="
			Case 4
				arrTemp = "SOTMGW62="
		End Select

		' Index 0 stays unused. Layout: 1 own-settings flag, 2 environment index, 3 shape, 4 to 8
		' environment values, 9 to 13 own tolerances.
		Dim tempArray(SOTProcessStart - 1) As Double

		'CHECK USING MY SETTINGS 
		If CheckBoxSOTSettings.Checked = True Then
			tempArray(1) = 1
			If RadioButtonOval.Checked Then
				tempArray(3) = 0
			Else
				tempArray(3) = 1
			End If

			'FABTOL			
			If IsNumeric(TextBoxSOTFabTol.Text) Then
				' The first invalid box stops the save and gets the focus with its text selected,
				' and nothing is written to MainForm1.
				tempArray(9) = CDbl(TextBoxSOTFabTol.Text)
			Else
				Messages.MessageInvalidInput("FabTol")
				TextBoxSOTFabTol.SelectAll()
				TextBoxSOTFabTol.Select()
				Exit Sub
			End If
			'ASYTOL
			If IsNumeric(TextBoxSOTAsyTol.Text) Then
				tempArray(10) = CDbl(TextBoxSOTAsyTol.Text)
			Else
				Messages.MessageInvalidInput("Asy Tol")
				TextBoxSOTAsyTol.SelectAll()
				TextBoxSOTAsyTol.Select()
				Exit Sub
			End If
			'ZGRND
			txtMsg = "C/Y Round"
			If IsNumeric(TextBoxSOTZGRnd.Text) Then
				' Roundoff must lie between 0.01 and 0.5 inclusive: 0.6 or 0.005 is rejected,
				' while 0.05 is accepted.
				If CDbl(TextBoxSOTZGRnd.Text) > 0.5 Or CDbl(TextBoxSOTZGRnd.Text) < 0.01 Then
					Messages.MessageInvalidRoundoff(txtMsg)
					TextBoxSOTZGRnd.SelectAll()
					TextBoxSOTZGRnd.Select()
					Exit Sub
				Else
					tempArray(11) = CDbl(TextBoxSOTZGRnd.Text)
				End If
			Else
				Messages.MessageInvalidRoundoff(txtMsg)
				TextBoxSOTZGRnd.SelectAll()
				TextBoxSOTZGRnd.Select()
				Exit Sub
			End If
			'MING
			If IsNumeric(TextBoxSOTMinG.Text) Then
				tempArray(12) = CDbl(TextBoxSOTMinG.Text)
			Else
				Messages.MessageInvalidInput("MinG")
				TextBoxSOTMinG.SelectAll()
				TextBoxSOTMinG.Select()
				Exit Sub
			End If
			'MINGX
			If IsNumeric(TextBoxSOTMinGX.Text) Then
				tempArray(13) = CDbl(TextBoxSOTMinGX.Text)
			Else
				Messages.MessageInvalidInput("MinGX")
				TextBoxSOTMinGX.SelectAll()
				TextBoxSOTMinGX.Select()
				Exit Sub
			End If
		Else
			' When own settings are off, the values loaded earlier are kept, so turning the option
			' off and saving does not lose them.
			tempArray(1) = 0
			tempArray(3) = valSOT(SOTPitchIndex, 3)
			tempArray(9) = valSOT(SOTPitchIndex, 9)
			tempArray(10) = valSOT(SOTPitchIndex, 10)
			tempArray(11) = valSOT(SOTPitchIndex, 11)
			tempArray(12) = valSOT(SOTPitchIndex, 12)
			tempArray(13) = valSOT(SOTPitchIndex, 13)
		End If


		tempArray(2) = ComboBoxSOTEnviron.SelectedIndex
		'SAVE ENVIRONMENTAL DATA IF USER SELECTED
		If tempArray(2) = 3 Then
			'TOE GOAL
			If IsNumeric(TextBoxSOTToeGoal.Text) Then
				tempArray(4) = CDbl(TextBoxSOTToeGoal.Text)
			Else
				Messages.MessageInvalidInput("Toe Goal")
				TextBoxSOTToeGoal.SelectAll()
				TextBoxSOTToeGoal.Select()
				Exit Sub
			End If
			'HEEL GOAL
			If IsNumeric(TextBoxSOTHeelGoal.Text) Then
				tempArray(5) = CDbl(TextBoxSOTHeelGoal.Text)
			Else
				Messages.MessageInvalidInput("Heel Goal")
				TextBoxSOTHeelGoal.SelectAll()
				TextBoxSOTHeelGoal.Select()
				Exit Sub
			End If
			'SIDE GOAL
			If IsNumeric(TextBoxSOTSideGoal.Text) Then
				tempArray(6) = CDbl(TextBoxSOTSideGoal.Text)
			Else
				Messages.MessageInvalidInput("Side Goal")
				TextBoxSOTSideGoal.SelectAll()
				TextBoxSOTSideGoal.Select()
				Exit Sub
			End If
			'CYEXCESS
			If IsNumeric(TextBoxSOTCYExcess.Text) Then
				tempArray(7) = CDbl(TextBoxSOTCYExcess.Text)
			Else
				Messages.MessageInvalidInput("Courtyard Excess")
				TextBoxSOTCYExcess.SelectAll()
				TextBoxSOTCYExcess.Select()
				Exit Sub
			End If
			'XRND
			txtMsg = "X Round"
			If IsNumeric(TextBoxSOTXrnd.Text) Then
				If CDbl(TextBoxSOTXrnd.Text) > 0.5 Or CDbl(TextBoxSOTXrnd.Text) < 0.01 Then
					Messages.MessageInvalidRoundoff(txtMsg)
					TextBoxSOTXrnd.SelectAll()
					TextBoxSOTXrnd.Select()
					Exit Sub
				Else
					tempArray(8) = CDbl(TextBoxSOTXrnd.Text)
				End If
			Else
				Messages.MessageInvalidRoundoff(txtMsg)
				TextBoxSOTXrnd.SelectAll()
				TextBoxSOTXrnd.Select()
				Exit Sub
			End If
		Else
			' A preset environment keeps the user's earlier custom values in columns 4 to 8.
			tempArray(4) = valSOT(SOTPitchIndex, 4)
			tempArray(5) = valSOT(SOTPitchIndex, 5)
			tempArray(6) = valSOT(SOTPitchIndex, 6)
			tempArray(7) = valSOT(SOTPitchIndex, 7)
			tempArray(8) = valSOT(SOTPitchIndex, 8)
		End If

		'CROSS LOOP OUT ALL SETTINGS
		For i = 1 To SOTProcessStart - 1
			' Columns above 3 are converted back with ConvFactor_mm2u, and every value is written
			' rounded to a whole number. A result looks like "SOTGW62=1;3;0;..." with 13 values,
			' after the trailing ";" is trimmed.
			If i > 3 Then
				tempArray(i) = MainForm1.ConvFactor_mm2u * tempArray(i)
			End If
			arrTemp = arrTemp & tempArray(i).ToString("0") & ";"
		Next
		arrTemp = arrTemp.TrimEnd(";"c)
		MainForm1.usrSOTGW(SOTPitchIndex) = arrTemp

		'SET NAME SUFFIX
		MainForm1.usrNameSuffix = "User=" & usrNameSuffix

		'SET HEIGH IN NAME
		If CheckBoxHinName.Checked Then
			MainForm1.GenVar(1) = "T"
		Else
			MainForm1.GenVar(1) = "F"
		End If

		'SET ENVIRONMENT
		MainForm1.GenVar(2) = strEnvironment

		' Index 0 is the placeholder item, so SOTlib changes only when a real library is selected.
		If ComboBoxLibrary.SelectedIndex > 0 Then
			MainForm1.SOTlib = "SOTLib=" & ComboBoxLibrary.SelectedItem
		End If

		'Save changes to setup
		RaiseEvent SOTPrefSave()
		' The form reloads so it shows the values as stored. Saved is set True only here, after
		' every check has passed and the event has been raised.
		EnableSave = False
		ToolBarButtonSave.Enabled = False
		UpdateSOTPref()
		EnableSave = True
		Saved = True
		ComboBoxSOTPitch.Select()
	End Sub

	''' <summary>
	''' Raised after the MainForm1 fields have been updated, so handlers read the new values.
	''' </summary>
	Public Event SOTPrefSave()

End Class
