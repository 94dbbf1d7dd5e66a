''' <summary>
''' Edits the two CHPA preference types held by MainForm1, each a delimited string of 32 values
''' parsed into valCHPA. UpdateCHPAPref loads one type from MainForm1 into the combos and the shared
''' arrays. SetCHPASettings and SetCHPAEnvironment then fill the text boxes from either the user
''' columns or the process columns of that row. SaveChanges validates the boxes, converts them back,
''' and writes a 13-value string, the environment letter, the suffix and the library to MainForm1
''' before raising CHPAPrefSave. Every programmatic fill runs with EnableSave False, so only user
''' edits enable the Save button. Close and type changes read that button as the marker for unsaved
''' changes.
''' </summary>
Public Class CHPAPref
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Column where each valCHPA row's process values begin. Columns 14 to 25 hold preset goals in
	''' blocks of four per environment, and 26 to 32 hold the process settings. SaveChanges writes
	''' only columns 1 to this value minus one.
	''' </summary>
	Dim CHPAProcessStart As Integer = 14
	''' <summary>
	''' Raw strings for types 1 and 2, copied from MainForm1; index 0 is unused.
	''' </summary>
	Dim strCHPA(2) As String
	''' <summary>
	''' Row is the 1-based type and column 1 to 32 is the parsed field. Column 1 is the own-settings
	''' flag, 2 the environment index, 3 to 6 the user goals and 7 to 13 the user settings. Columns
	''' 3 and up hold values after ConvFactor_u2mm.
	''' </summary>
	Dim valCHPA(2, 32) As Double
	Dim txtMsg As String
	''' <summary>
	''' While False, the change handlers leave Save alone; it is cleared around each fill done in
	''' code.
	''' </summary>
	Dim EnableSave As Boolean
	''' <summary>
	''' Result of the last SaveChanges. It stays False when validation stops early, which the close
	''' and type-change prompts test.
	''' </summary>
	Dim Saved As Boolean
	''' <summary>
	''' 1-based type from the last pass through the type combo handler. SaveChanges writes to this
	''' type, and a failed save reverts the combo to it.
	''' </summary>
	Dim CHPATypeIndex As Integer
	Dim usrNameSuffix As String
	''' <summary>
	''' Letter of the shown environment (M, N, L or U), or X after the user declines to make it the
	''' default. SaveChanges stores it in MainForm1.GenVar(2).
	''' </summary>
	Dim strEnvironment As String

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' Setting the type index can raise the type handler, which loads as well. The explicit load
	''' below still runs with EnableSave False, so Save starts disabled.
	''' </summary>
	Private Sub Pref_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		EnableSave = False
		ToolBarButtonSave.Enabled = False
		ComboBoxCHPAType.SelectedIndex = 0
		UpdateCHPAPref()
		EnableSave = True
		LabelUserProfile.Text = "Current User Profile: " & MainForm1.DatFile
		TextBoxCHPAFabTol.Select()
	End Sub

	Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' "Y" saves but keeps the form open if validation failed, "C" cancels, and any other reply
		' closes and drops the edits.
		If ToolBarButtonSave.Enabled Then
			txtMsg = ModuleMessages.Messages.MessageSaveChanges()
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
		Select Case ToolBar1.Buttons.IndexOf(e.Button)
			Case 0	'Close
				Me.Close()
			Case 1 'Save All Current Preferences and Settings
				SaveChanges()
		End Select
	End Sub

	Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub ComboBoxCHPAType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCHPAType.SelectedIndexChanged
		If ToolBarButtonSave.Enabled Then
			txtMsg = ModuleMessages.Messages.MessageSaveChanges()
			' A "Y" whose save fails stays on the old class with the edits. Any other reply discards
			' the edits, since the reload below overwrites the boxes.
			If txtMsg = "Y" Then SaveChanges()
			If txtMsg = "Y" And Not Saved Then
				' The handler is detached while the combo is reverted so the revert does not
				' re-enter this method and prompt again. CHPATypeIndex - 1 turns the stored
				' 1-based type back into a combo index.
				RemoveHandler ComboBoxCHPAType.SelectedIndexChanged, AddressOf ComboBoxCHPAType_SelectedIndexChanged
				ComboBoxCHPAType.SelectedIndex = CHPATypeIndex - 1
				AddHandler ComboBoxCHPAType.SelectedIndexChanged, AddressOf ComboBoxCHPAType_SelectedIndexChanged
				Exit Sub
			End If
			' After a successful save or a discard nothing is pending, so the reload below starts
			' clean.
			ToolBarButtonSave.Enabled = False
		End If
		EnableSave = False
		' For example, combo index 1 gives type 2, which SaveChanges writes with the prefix
		' "CHPA2=".
		CHPATypeIndex = ComboBoxCHPAType.SelectedIndex + 1
		UpdateCHPAPref()
		SetCHPASettings()
		SetCHPAEnvironment()
		EnableSave = True
	End Sub

	Private Sub TextBoxCHPAFabTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAFabTol.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPAAsyTol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAAsyTol.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPAZGRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAZGRnd.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPAXRnd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAXRnd.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPAminG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAMinG.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPAminGX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAminGX.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPAminGY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAminGY.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub CheckBoxCHPASettings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCHPASettings.CheckedChanged
		SetCHPASettings()
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	''' <summary>
	''' Saves and restores the caller's EnableSave, so the fill marks no change and a nested call
	''' keeps the outer state. With "#.00", 1.25 shows as "1.25", 0.5 as ".50" and 0 as ".00".
	''' </summary>
	Sub SetCHPASettings()
		Dim x As Integer
		Dim t As Boolean
		t = EnableSave
		EnableSave = False
		x = ComboBoxCHPAType.SelectedIndex + 1

		If CheckBoxCHPASettings.Checked = True Then
			TextBoxCHPAFabTol.Enabled = True
			TextBoxCHPAAsyTol.Enabled = True
			TextBoxCHPAXRnd.Enabled = True
			TextBoxCHPAZGRnd.Enabled = True
			TextBoxCHPAMinG.Enabled = True
			TextBoxCHPAminGX.Enabled = True
			TextBoxCHPAminGY.Enabled = True

			' Column 9 is X round and column 10 is C/Y round, the same mapping SaveChanges writes
			' back.
			TextBoxCHPAFabTol.Text = valCHPA(x, 7).ToString("#.00")
			TextBoxCHPAAsyTol.Text = valCHPA(x, 8).ToString("#.00")
			TextBoxCHPAXRnd.Text = valCHPA(x, 9).ToString("#.00")
			TextBoxCHPAZGRnd.Text = valCHPA(x, 10).ToString("#.00")
			TextBoxCHPAMinG.Text = valCHPA(x, 11).ToString("#.00")
			TextBoxCHPAminGX.Text = valCHPA(x, 12).ToString("#.00")
			TextBoxCHPAminGY.Text = valCHPA(x, 13).ToString("#.00")
		Else
			TextBoxCHPAFabTol.Enabled = False
			TextBoxCHPAAsyTol.Enabled = False
			TextBoxCHPAXRnd.Enabled = False
			TextBoxCHPAZGRnd.Enabled = False
			TextBoxCHPAMinG.Enabled = False
			TextBoxCHPAminGX.Enabled = False
			TextBoxCHPAminGY.Enabled = False

			' With own settings off the boxes show the process settings from columns 26 to 32, and
			' SaveChanges keeps the stored columns 7 to 13.
			TextBoxCHPAFabTol.Text = valCHPA(x, CHPAProcessStart + 12).ToString("#.00")
			TextBoxCHPAAsyTol.Text = valCHPA(x, CHPAProcessStart + 13).ToString("#.00")
			TextBoxCHPAXRnd.Text = valCHPA(x, CHPAProcessStart + 14).ToString("#.00")
			TextBoxCHPAZGRnd.Text = valCHPA(x, CHPAProcessStart + 15).ToString("#.00")
			TextBoxCHPAMinG.Text = valCHPA(x, CHPAProcessStart + 16).ToString("#.00")
			TextBoxCHPAminGX.Text = valCHPA(x, CHPAProcessStart + 17).ToString("#.00")
			TextBoxCHPAminGY.Text = valCHPA(x, CHPAProcessStart + 18).ToString("#.00")
		End If

		EnableSave = t
	End Sub

	Private Sub ComboBoxCHPAEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxCHPAEnviron.SelectedIndexChanged
		SetCHPAEnvironment()
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	''' <summary>
	''' Index 0, 1 or 2 reads the preset block at column 14, 18 or 22; for example, index 1 reads
	''' columns 18 to 21, and these boxes stay read-only. Any other index, including 3 and -1, shows
	''' user columns 3 to 6 and the user suffix and makes them editable.
	''' </summary>
	Sub SetCHPAEnvironment()
		Dim x As Integer
		Dim y As Integer
		Dim t As Boolean
		t = EnableSave
		EnableSave = False
		y = ComboBoxCHPAType.SelectedIndex + 1
		x = ComboBoxCHPAEnviron.SelectedIndex

		' Everything is disabled first so that only the user branch turns the boxes back on.
		TextBoxCHPAToeGoal.Enabled = False
		TextBoxCHPAHeelGoal.Enabled = False
		TextBoxCHPASideGoal.Enabled = False
		TextBoxCHPACYExcess.Enabled = False
		TextBoxNameSuffix.Enabled = False

		If x = 0 Then
			TextBoxCHPAToeGoal.Text = valCHPA(y, CHPAProcessStart).ToString("#.00")
			TextBoxCHPAHeelGoal.Text = valCHPA(y, CHPAProcessStart + 1).ToString("#.00")
			TextBoxCHPASideGoal.Text = valCHPA(y, CHPAProcessStart + 2).ToString("#.00")
			TextBoxCHPACYExcess.Text = valCHPA(y, CHPAProcessStart + 3).ToString("#.00")
			TextBoxNameSuffix.Text = "M"
			strEnvironment = TextBoxNameSuffix.Text

		ElseIf x = 1 Then
			TextBoxCHPAToeGoal.Text = valCHPA(y, CHPAProcessStart + 4).ToString("#.00")
			TextBoxCHPAHeelGoal.Text = valCHPA(y, CHPAProcessStart + 5).ToString("#.00")
			TextBoxCHPASideGoal.Text = valCHPA(y, CHPAProcessStart + 6).ToString("#.00")
			TextBoxCHPACYExcess.Text = valCHPA(y, CHPAProcessStart + 7).ToString("#.00")
			TextBoxNameSuffix.Text = "N"
			strEnvironment = TextBoxNameSuffix.Text

		ElseIf x = 2 Then
			TextBoxCHPAToeGoal.Text = valCHPA(y, CHPAProcessStart + 8).ToString("#.00")
			TextBoxCHPAHeelGoal.Text = valCHPA(y, CHPAProcessStart + 9).ToString("#.00")
			TextBoxCHPASideGoal.Text = valCHPA(y, CHPAProcessStart + 10).ToString("#.00")
			TextBoxCHPACYExcess.Text = valCHPA(y, CHPAProcessStart + 11).ToString("#.00")
			TextBoxNameSuffix.Text = "L"
			strEnvironment = TextBoxNameSuffix.Text

		Else
			TextBoxCHPAToeGoal.Text = valCHPA(y, 3).ToString("#.00")
			TextBoxCHPAHeelGoal.Text = valCHPA(y, 4).ToString("#.00")
			TextBoxCHPASideGoal.Text = valCHPA(y, 5).ToString("#.00")
			TextBoxCHPACYExcess.Text = valCHPA(y, 6).ToString("#.00")
			' This raises TextBoxNameSuffix_TextChanged, which copies the text back into
			' usrNameSuffix when index 3 is selected. EnableSave is False here, so Save stays
			' disabled.
			TextBoxNameSuffix.Text = usrNameSuffix
			strEnvironment = "U"

			TextBoxCHPAToeGoal.Enabled = True
			TextBoxCHPAHeelGoal.Enabled = True
			TextBoxCHPASideGoal.Enabled = True
			TextBoxCHPACYExcess.Enabled = True
			TextBoxNameSuffix.Enabled = True

		End If

		EnableSave = t
		' Only user changes reach this prompt, since fills from UpdateCHPAPref and the type
		' handler run with EnableSave False. It asks when the new letter differs from the stored
		' default or when "X" is stored. A "N" reply sets "X", so the next load falls back to the
		' index in column 2.
		If EnableSave = True And (MainForm1.GenVar(2) = "X" Or Not (strEnvironment = MainForm1.GenVar(2))) Then
			txtMsg = ModuleMessages.Messages.MessageMakeDefault()
			If txtMsg = "N" Then
				strEnvironment = "X"
			Else
			End If
		End If
	End Sub

	Private Sub TextBoxCHPACYExcess_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPACYExcess.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub


	Private Sub TextBoxCHPAToeGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAToeGoal.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPAHeelGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPAHeelGoal.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxCHPASideGoal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCHPASideGoal.TextChanged
		If EnableSave Then ToolBarButtonSave.Enabled = True
	End Sub

	Private Sub TextBoxNameSuffix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNameSuffix.TextChanged
		' Only the user environment (index 3) owns the suffix; preset letters written by
		' SetCHPAEnvironment are ignored. Longer text stays in the box but is not taken: typing
		' "ABCD" warns and keeps "ABC".
		If ComboBoxCHPAEnviron.SelectedIndex = 3 Then
			If TextBoxNameSuffix.Text.Length <= 3 Then
				usrNameSuffix = TextBoxNameSuffix.Text
				If EnableSave Then ToolBarButtonSave.Enabled = True
			Else
				MsgBox("Name Suffix can not exceed 3 characters", MsgBoxStyle.Exclamation)
			End If
		End If
	End Sub

	''' <summary>
	''' Leaves EnableSave False, and each caller sets it back to True. Only the selected type's row
	''' of valCHPA is refreshed.
	''' </summary>
	Sub UpdateCHPAPref()	 'Updates this preference form
		Dim dat As String

		Dim tmpS As String
		Dim locCHPALib As String

		Dim x As Integer
		Dim ChipType As Integer
		Dim strDat() As String
		Dim CHPAMessage As Integer
		Dim words() As String
		Dim sepStr() As Char

		EnableSave = False

		dat = MainForm1.SessionLibFiles.Replace("LibFile=", "")			'Updates Library Files
		locCHPALib = MainForm1.CHPAlib.Replace("CHPALib=", "")
		sepStr = New Char() {";"c, "="c}
		CHPAMessage = 0
		x = CHPAMessage
		strDat = dat.Split(";"c)
		Me.ComboBoxLibrary.Items.Clear()
		Me.ComboBoxLibrary.Items.Add("Select a library")
		' Empty pieces are skipped. CHPAMessage counts the entries added, so it equals the combo
		' index of the current one. For example, "a;;b" with CHPALib "b" lists the placeholder, a
		' and b and selects 2; with no match, index 0 (the placeholder) stays selected.
		For Each tmpS In strDat
			dat = tmpS.ToString
			If dat = "" Then Continue For
			CHPAMessage += 1

			Me.ComboBoxLibrary.Items.Add(tmpS)
			If dat = locCHPALib Then x = CHPAMessage
		Next
		Me.ComboBoxLibrary.SelectedIndex = x

		LabelEnvironment.Text = MainForm1.strEnvironment
		strCHPA(1) = MainForm1.strCHPA(1)
		strCHPA(2) = MainForm1.strCHPA(2)

		ChipType = ComboBoxCHPAType.SelectedIndex + 1
		ReDim words(32)
		tmpS = strCHPA(ChipType)
		' Splitting on both ';' and '=' puts the key before '=' in words(0) and the 32 values in
		' words(1) to words(32). A string with fewer fields throws in the loop below.
		words = tmpS.Split(sepStr)
		For x = 1 To 32
			' The flag and the environment index stay raw, and the rest are converted with
			' ConvFactor_u2mm. CInt rounds each field to a whole number first.
			If x <= 2 Then
				valCHPA(ChipType, x) = CInt(words(x))
			Else
				valCHPA(ChipType, x) = MainForm1.ConvFactor_u2mm * CInt(words(x))
			End If
		Next

		tmpS = MainForm1.usrNameSuffix
		words = tmpS.Split(sepStr)
		' words(1) is the text after "User=", the form SaveChanges writes.
		usrNameSuffix = words(1)

		If valCHPA(ChipType, 1) = 1 Then
			CheckBoxCHPASettings.Checked = True
		Else
			CheckBoxCHPASettings.Checked = False
		End If


		' CheckedChanged fires only on a real change, so this call refreshes the boxes when the
		' type's flag equals the current check state.
		Call SetCHPASettings()

		If MainForm1.GenVar(1) = "T" Then
			CheckBoxHinName.Checked = True
		Else
			CheckBoxHinName.Checked = False
		End If

		' M, N, L and U pick a fixed environment; any other value, including "X", uses the
		' per-type index stored in column 2.
		If MainForm1.GenVar(2) = "M" Then
			ComboBoxCHPAEnviron.SelectedIndex = 0
		ElseIf MainForm1.GenVar(2) = "N" Then
			ComboBoxCHPAEnviron.SelectedIndex = 1
		ElseIf MainForm1.GenVar(2) = "L" Then
			ComboBoxCHPAEnviron.SelectedIndex = 2
		ElseIf MainForm1.GenVar(2) = "U" Then
			ComboBoxCHPAEnviron.SelectedIndex = 3
		Else
			ComboBoxCHPAEnviron.SelectedIndex = CInt(valCHPA(ChipType, 2))
		End If
		' The selection above may not change, which would raise no event, so the boxes are
		' refreshed here directly.
		Call SetCHPAEnvironment()
	End Sub

	''' <summary>
	''' Raised only after SaveChanges has written MainForm1's fields, so handlers see the new
	''' values.
	''' </summary>
	Event CHPAPrefSave()

	''' <summary>
	''' Checks each box in turn and returns at the first bad one with its text selected, leaving
	''' Saved False and MainForm1 unchanged. Box values are converted with ConvFactor_mm2u.
	''' </summary>
	Sub SaveChanges()
		Dim y As Integer
		Dim sw As Integer
		Dim p As String

		Saved = False
		sw = CHPATypeIndex
		If sw = 1 Then p = "CHPA1=" Else p = "CHPA2="

		' Indices 0 to 13, of which 1 to 13 are written, so the process columns are never saved
		' from here.
		Dim valCHPA1(CHPAProcessStart - 1) As Double

		If CheckBoxCHPASettings.Checked = False Then valCHPA1(1) = 0.0 Else valCHPA1(1) = 1.0
		valCHPA1(2) = ComboBoxCHPAEnviron.SelectedIndex

		If IsNumeric(TextBoxCHPAToeGoal.Text) Then
			valCHPA1(3) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAToeGoal.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("Toe Goal")
			TextBoxCHPAToeGoal.SelectAll()
			TextBoxCHPAToeGoal.Select()
			Return
		End If

		If IsNumeric(TextBoxCHPAHeelGoal.Text) Then
			valCHPA1(4) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAHeelGoal.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("Heel Goal")
			TextBoxCHPAHeelGoal.SelectAll()
			TextBoxCHPAHeelGoal.Select()
			Return
		End If

		If IsNumeric(TextBoxCHPASideGoal.Text) Then
			valCHPA1(5) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPASideGoal.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("Side Goal")
			TextBoxCHPASideGoal.SelectAll()
			TextBoxCHPASideGoal.Select()
			Return
		End If

		If IsNumeric(TextBoxCHPACYExcess.Text) Then
			valCHPA1(6) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPACYExcess.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
			TextBoxCHPACYExcess.SelectAll()
			TextBoxCHPACYExcess.Select()
			Return
		End If

		' A preset environment shows its own goals, so the stored user goals are kept.
		If ComboBoxCHPAEnviron.SelectedIndex >= 0 And ComboBoxCHPAEnviron.SelectedIndex <= 2 Then
			' valCHPA holds values already converted by ConvFactor_u2mm, so multiplying by
			' ConvFactor_mm2u returns them to stored units before rounding.
			For y = 3 To 6
				valCHPA1(y) = MainForm1.ConvFactor_mm2u * valCHPA(sw, y)
			Next
		End If

		If IsNumeric(TextBoxCHPAFabTol.Text) Then
			valCHPA1(7) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAFabTol.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("Fab Tol")
			TextBoxCHPAFabTol.SelectAll()
			TextBoxCHPAFabTol.Select()
			Return
		End If

		If IsNumeric(TextBoxCHPAAsyTol.Text) Then
			valCHPA1(8) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAAsyTol.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("Asy Tol")
			TextBoxCHPAAsyTol.SelectAll()
			TextBoxCHPAAsyTol.Select()
			Return
		End If

		txtMsg = ("C/Y Round")
		' Roundoff must lie between 0.01 and 0.5 inclusive: 0.25 passes, while 0.6 and 0.005 are
		' rejected. The check also covers the process values shown when own settings are off.
		' txtMsg only carries the field label here.
		If IsNumeric(TextBoxCHPAZGRnd.Text) Then
			If CDbl(TextBoxCHPAZGRnd.Text) > 0.5 Or CDbl(TextBoxCHPAZGRnd.Text) < 0.01 Then
				Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
				TextBoxCHPAZGRnd.SelectAll()
				TextBoxCHPAZGRnd.Select()
				Return
			Else
				valCHPA1(10) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAZGRnd.Text)
			End If
		Else
			Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
			TextBoxCHPAZGRnd.SelectAll()
			TextBoxCHPAZGRnd.Select()
			Return
		End If

		txtMsg = "X Round"
		If IsNumeric(TextBoxCHPAXRnd.Text) Then
			If CDbl(TextBoxCHPAXRnd.Text) > 0.5 Or CDbl(TextBoxCHPAXRnd.Text) < 0.01 Then
				Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
				TextBoxCHPAXRnd.SelectAll()
				TextBoxCHPAXRnd.Select()
				Return
			Else
				valCHPA1(9) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAXRnd.Text)
			End If
		Else
			Call ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
			TextBoxCHPAXRnd.SelectAll()
			TextBoxCHPAXRnd.Select()
			Return
		End If

		If IsNumeric(TextBoxCHPAMinG.Text) Then
			valCHPA1(11) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAMinG.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("MinG")
			TextBoxCHPAMinG.SelectAll()
			TextBoxCHPAMinG.Select()
			Return
		End If

		If IsNumeric(TextBoxCHPAminGX.Text) Then
			valCHPA1(12) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAminGX.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("MinGX")
			TextBoxCHPAminGX.SelectAll()
			TextBoxCHPAminGX.Select()
			Return
		End If

		If IsNumeric(TextBoxCHPAminGY.Text) Then
			valCHPA1(13) = MainForm1.ConvFactor_mm2u * CSng(TextBoxCHPAminGY.Text)
		Else
			Call ModuleMessages.Messages.MessageInvalidInput("MinGY")
			TextBoxCHPAminGY.SelectAll()
			TextBoxCHPAminGY.Select()
			Return
		End If

		' With own settings off the boxes show the process settings, so the stored user settings are kept.
		If CheckBoxCHPASettings.Checked = False Then
			For y = 7 To CHPAProcessStart - 1
				valCHPA1(y) = MainForm1.ConvFactor_mm2u * valCHPA(sw, y)
			Next
		End If

		' Format "0" rounds each value to an integer, so flag 1, index 3 and goal 100 start
		' "CHPA1=1;3;100;". TrimEnd then drops the final separator.
		For y = 1 To CHPAProcessStart - 1
			p = p & valCHPA1(y).ToString("0") & ";"
		Next
		p = p.TrimEnd(";"c)

		MainForm1.usrCHPA(sw) = p	  	'Saves the Settings read from the preference form
		MainForm1.usrNameSuffix = "User=" & usrNameSuffix
		MainForm1.GenVar(2) = strEnvironment

		' The placeholder at index 0 keeps the stored library.
		If Me.ComboBoxLibrary.SelectedIndex > 0 Then MainForm1.CHPAlib = CStr("CHPALib=" & Me.ComboBoxLibrary.SelectedItem)

		RaiseEvent CHPAPrefSave()

		' Clears the pending state and reloads with EnableSave False so the refill cannot
		' re-enable Save. Saved is set only after the reload.
		EnableSave = False
		ToolBarButtonSave.Enabled = False
		UpdateCHPAPref()
		EnableSave = True
		Saved = True
		TextBoxCHPAFabTol.Select()
	End Sub

End Class
