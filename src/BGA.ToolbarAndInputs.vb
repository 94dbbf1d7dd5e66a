' Handles the BGA/LGA calculator form's startup, toolbar actions and component inputs. Load lays
' the form out for a BGA or an LGA, fills the column and attribute arrays, selects the library and
' sets which groups are enabled. The ball-grid inputs (rows, columns, pitch) rebuild the row
' labels and the BGArray pin grid through CreateArray. Nearly every input handler ends in
' ComponentChanged, which resets the land pattern and enables OK while keeping Settings and
' Recalculate disabled. The Wizard toolbar button can also run a batch export of the selected list
' rows into decal, part-type and CAD data files.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Math
Imports ELMEDEX.Wiz1_IO
Partial Public Class BGA
	Inherits System.Windows.Forms.Form

	Private Sub BGA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim NumberofListColumns As Integer
		Dim ErrMsg As String

		CalculateEnabled = False

		ProgressBar1.Visible = False

		ToolBarButtonPref.Enabled = False
		ButtonDemo.Visible = False

		' Multiple selection, which the batch export uses, is allowed only in the ZENVEREX
		' version.
		If MainForm1.ZENVEREXVersion = True Then
			ListView1.MultiSelect = True
		Else
			ListView1.MultiSelect = False
		End If

		' The LGA layout hides the ball-variation, ball-type, settings and joint controls and
		' moves the panels to fit.
		If MainForm1.UseCalculator = "BGA" Then
			TitleType = TitleBGAType
			PanelBallNom.Location = New System.Drawing.Point(0, 48)
			LabelBGABall.Text = "*Ball"
			LabelVariation.Visible = True
			TextBoxBallVar.Visible = True
			LabelPM.Visible = True
			RadioButtonCBalls.Visible = True
			RadioButtonNCBalls.Visible = True
			CheckBoxSettings.Visible = True
			PanelLGASettings.Location = New System.Drawing.Point(8, 152)
			PanelSettings.Visible = True
			GroupBoxJoint.Visible = True
		Else
			TitleType = TitleLGAType
			PanelBallNom.Location = New System.Drawing.Point(64, 48)
			LabelBGABall.Text = "*Lead"
			LabelVariation.Visible = False
			TextBoxBallVar.Visible = False
			LabelPM.Visible = False
			RadioButtonCBalls.Visible = False
			RadioButtonNCBalls.Visible = False
			CheckBoxSettings.Visible = False
			PanelLGASettings.Location = New System.Drawing.Point(8, 24)
			PanelSettings.Visible = False
			GroupBoxJoint.Visible = False
		End If

		' These arrays are 1-based, so each gets one more slot than there are columns and index 0
		' is never filled. For example, with 5 columns, column 0's header goes to Attributes(1)
		' and column 4's header goes to Attributes(5).
		ReDim Attributes(ListView1.Columns.Count)
		ReDim Values(ListView1.Columns.Count)
		ReDim ColumnText(ListView1.Columns.Count)

		NumberofAttributes = ListView1.Columns.Count
		For NumberofListColumns = 0 To ListView1.Columns.Count - 1
			Attributes(NumberofListColumns + 1) = ListView1.Columns(NumberofListColumns).Text.ToUpper
			ColumnText(NumberofListColumns + 1) = ListView1.Columns(NumberofListColumns).Text
		Next

		PictureBoxPreview.Image = Nothing

		If MainForm1.UseCalculator = "BGA" Then
			SelectBGALibrary()
		Else
			SelectLGALibrary()
		End If

		' PlotEnabled is held False while the view check boxes are set. The handlers in this file
		' that draw test PlotEnabled before calling DrawObject.
		PlotEnabled = False

		PanelViewControl.Enabled = True
		CheckBoxCompOn.Checked = True
		CheckBoxGoalsOn.Checked = False
		CheckBoxAsyOn.Checked = False
		CheckBoxSilkOn.Checked = False
		CheckBoxCYOn.Checked = True

		CheckBoxLandOn.Checked = True
		CheckBoxDimensOn.Checked = True
		CheckBoxPinNoOn.Checked = True
		RadioButtonCompTop.Checked = True

		PlotEnabled = True
		Enableload = True

		TabControl1.Enabled = True
		SetUpForView()

		Reset()

		' Input coming from a search locks both group boxes and checks the found part with the
		' matching verifier. A non-empty message is shown together with the calculator's version
		' and build date.
		If MainForm1.InputFromSearch = True Then

			If FatalError = True Then
				Me.Hide()
			End If

			GroupBoxComponent.Enabled = False
			GroupBoxSettings.Enabled = False

			If MainForm1.UseCalculator = "BGA" Then
				ErrMsg = ModuleBGACalc.BGACalc.VerifyBGA
			Else
				ErrMsg = ModuleBGACalc.BGACalc.VerifyLGA
			End If

			If ErrMsg <> "" Then
				Call ModuleMessages.Messages.MessageLandDifference(ModuleBGACalc.BGACalc.SWVersion, ModuleBGACalc.BGACalc.BuildDate, ErrMsg)
			End If

		ElseIf MainForm1.OptionCalculator = False Then
			GroupBoxComponent.Enabled = True
			PanelComponent1.Enabled = True
			GroupBoxSettings.Enabled = False
		Else
			GroupBoxComponent.Enabled = True
			PanelComponent1.Enabled = True
			GroupBoxSettings.Enabled = False
			ToolBarButtonPref.Enabled = True
			ButtonDemo.Visible = True
		End If

	End Sub

	' Event FormActivate:  Re-loads the search file if it has changed
	'
	Private Sub BGA_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		Dim NewFileFound As VB.MsgBoxResult
		' An empty PFileName means no search file is loaded, so there is nothing to check.
		If PFileName = "" Then
		Else
			If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
				' The prompt is offered only while the search group is visible. On Yes, inputs are
				' cleared and the search string is read again. A FatalError stops the reload
				' before OldSearchStr is updated and before GoSearch runs.
				If GroupBoxSearch.Visible = True Then
					NewFileFound = MsgBox("File " & PFileName & vbCrLf & "has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
					If NewFileFound = MsgBoxResult.Yes Then
						ClearInputs()
						GetSearchStr()
						If FatalError = True Then Exit Sub
						OldSearchStr = NewSearchStr
						GoSearch()
					End If
				End If
			End If
		End If
	End Sub

	' Event ButtonClick: Does action depending on which toolbar button has been selected
	'
	Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		Select Case ToolBar1.Buttons.IndexOf(e.Button)
			Case 0 'Print Ascii data
				' Any failure jumps to LocalError. A successful print also falls through that
				' label, where Err.Number is 0, so no message appears and Home runs in both cases.
				On Error GoTo LocalError
				Dim DefaultMargin As System.Drawing.Printing.Margins = PrintDocument1.DefaultPageSettings.Margins
				DefaultMargin.Left = 150
				DefaultMargin.Top = 25
				DefaultMargin.Right = 25
				DefaultMargin.Bottom = 25

				PrintDocument1.DefaultPageSettings.Landscape = False
				PrintDocument1.DefaultPageSettings.Color = False

				PrintPreviewDialog1.Document = PrintDocument1

				' The page counter is reset before each print job. Cancelling the setup dialog
				' exits before anything is printed.
				PageNumber = 0

				PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
				If PageSetupDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
				PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
				PrintDocument1.Print() ' Print the document.

LocalError:
				If Err.Number <> 0 Then MsgBox("Printing failed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
				Home()

			Case 1 'Print Preview

			Case 2 'Wizard
				If MainForm1.BuildBatch = True Then
					' The selected rows are captured before the wizard opens. If SaveBatch is
					' False after the wizard, nothing is written.
					LItems = ListView1.SelectedItems
					Call ModuleMessages.Messages.MessageWizBatch()
					dfltAssyTextH = 0
					RaiseEvent OpenBGAWizard()

					If MainForm1.SaveBatch = False Then Exit Sub

					ModuleWizard.Wizard.PartFileName = PFileName
					Dim BatchErrors As String = ""
					' From here on, a failed statement records only the first error's description
					' and Resume Next continues with the following statement. The batch therefore
					' runs to the end, and the error is reported once afterwards.
					On Error GoTo BatchError
					Dim FPartType As FileStream
					Dim psrPartType As StreamWriter
					Dim FDecal As FileStream
					Dim psrDecal As StreamWriter
					' The decal and part-type files are created (and overwritten if they exist)
					' only when TargetSystem is set. The CAD data file is created only when
					' CADFilename is set. Later writes check the same conditions.
					If TargetSystem <> "" Then
						FPartType = New FileStream(PartFilename, FileMode.Create)
						psrPartType = New StreamWriter(FPartType)
						psrPartType.Write(ModuleWizard.Wizard.PartTypeFileHeader)


						FDecal = New FileStream(DecalFilename, FileMode.Create)
						psrDecal = New StreamWriter(FDecal)
						psrDecal.Write(ModuleWizard.Wizard.DecalFileHeader)
					End If

					Dim FCADData As FileStream
					Dim psrCADData As StreamWriter
					If CADFilename <> "" Then
						FCADData = New FileStream(CADFilename, FileMode.Create)
						psrCADData = New StreamWriter(FCADData)
						psrCADData.WriteLine(ModuleWizard.Wizard.CADDataFileHeader4)
					End If

					Me.Cursor = Cursors.WaitCursor
					ProgressBar1.Visible = True

					Dim NumberOfParts2 As Integer
					NumberOfParts2 = LItems.Count
					NumberOfParts = 0

					' Each index stays -1 if no column has that header.
					Dim LandIndex As Integer = -1
					Dim ComponentIndex As Integer = -1
					Dim ProcessIndex As Integer = -1
					Dim Count As Integer
					Dim FieldName As String
					Dim HeaderLine As String

					For Count = 0 To ListView1.Columns.Count - 1
						FieldName = ListView1.Columns.Item(Count).Text
						If FieldName.ToUpper = ".COMPONENT" Then
							ComponentIndex = Count
						ElseIf FieldName.ToUpper = ".PROCESS" Then
							ProcessIndex = Count
						ElseIf FieldName.ToUpper = "LAND PATTERN" Then
							LandIndex = Count
						End If
					Next

					' The header always starts with the three fixed fields. The remaining column
					' headers follow in list order, with ".Component", ".Process" and ".Land"
					' skipped.
					HeaderLine = ".Component" & vbTab & ".Process" & vbTab
					HeaderLine = HeaderLine & ".Land" & vbTab

					For Count = 0 To ListView1.Columns.Count - 1
						FieldName = ListView1.Columns.Item(Count).Text
						If FieldName.ToUpper <> ".COMPONENT" And _
							FieldName.ToUpper <> ".PROCESS" And _
							FieldName.ToUpper <> ".LAND" Then

							HeaderLine = HeaderLine & FieldName & vbTab
						End If
					Next
					' Every field is appended with a trailing tab, so the last tab is removed
					' before the line ending is added.
					Count = HeaderLine.LastIndexOf(Chr(9))
					HeaderLine = HeaderLine.Remove(Count, 1)
					HeaderLine = HeaderLine & vbCrLf

					If CADFilename <> "" Then
						psrCADData.Write(HeaderLine)
					End If
					Call ParseProcess()

					' Progress is a percentage of the remaining parts. For example, with 4 parts
					' where the 2nd fails, both counters drop by one, and item 3 shows 100*2/3,
					' which rounds to 67.
					For Each LItem In LItems
						NumberOfParts += 1
						ProgressBar1.Value = 100 * NumberOfParts / NumberOfParts2
						ZENVEREXComponent = LItem.SubItems(ComponentIndex).Text
						Call ExtractZENVEREXPart()

						If FatalError = True Then
							NumberOfParts2 -= 1
							NumberOfParts -= 1
						Else

							ZENVEREXProcess = LItem.SubItems(ProcessIndex).Text
							Call ExtractZENVEREXProcess()

							' The extracted process is applied and calculated before BGAWizard
							' runs, so the wizard builds its decal text from this part's computed
							' values.
							Call AssignProcess()
							TextBoxCYExcess.Text = CStr(ModuleBGACalc.BGACalc.CYExcess)
							CalculateEnabled = True
							Call Calculate()

							' The "Land Pattern" cell supplies both the decal name and the part
							' name.
							ModuleWizard.Wizard.AsciiDecalName = LItem.SubItems(LandIndex).Text
							ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
							ModuleWizard.Wizard.txtDecal = ""
							Call ModuleWizard.Wizard.BGAWizard()

							If TargetSystem <> "" Then
								psrDecal.Write(ModuleWizard.Wizard.txtDecal)
							End If

							Dim ComponentOut As String = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
							HeaderLine = ComponentOut & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab

							For Count = 0 To ListView1.Columns.Count - 1
								FieldName = ListView1.Columns.Item(Count).Text.Trim
								If FieldName.ToUpper <> ".COMPONENT" And _
										FieldName.ToUpper <> ".PROCESS" And _
										FieldName.ToUpper <> ".LAND" Then

									' The "Land Pattern" column is not among the skipped names. It
									' is written at its own position with the decal name instead
									' of the cell text.
									If Count = LandIndex Then
										HeaderLine = HeaderLine & ModuleWizard.Wizard.AsciiDecalName & vbTab
									Else
										HeaderLine = HeaderLine & LItem.SubItems(Count).Text & vbTab

									End If
								End If
							Next

							If TargetSystem <> "" Then
								ModuleWizard.Wizard.NoAttributes = 1
								Call ModuleWizard.Wizard.UpdatePart()
								psrPartType.Write(ModuleWizard.Wizard.txtPartType)
							End If

							If CADFilename <> "" Then
								Count = HeaderLine.LastIndexOf(Chr(9))
								HeaderLine = HeaderLine.Remove(Count, 1)
								HeaderLine = HeaderLine & vbCrLf
								psrCADData.Write(HeaderLine)

							End If

						End If
					Next 'Next Item
					ProgressBar1.Visible = False

					If CADFilename <> "" Then
						psrCADData.Close()
						FCADData.Close()
					End If
					Refresh()

					' "*END*" is written before the streams close, and Translate runs only after
					' both files are closed.
					If TargetSystem <> "" Then
						psrDecal.Write("*END*")
						psrPartType.Write("*END*")

						psrDecal.Close()
						FDecal.Close()
						psrPartType.Close()
						FPartType.Close()
						Call Translate()
					End If

					If BatchErrors <> "" Then
						MsgBox("Batch export incomplete: " & BatchErrors, MsgBoxStyle.Exclamation)
					End If

					' Errors in the final UI restore are ignored so the cursor, progress bar and
					' Wizard button are always reset.
					On Error Resume Next
					Call SetUpForSearch()
					ListView1.Select()

					Me.Cursor = Cursors.Default
					ProgressBar1.Visible = False
					ToolBarButtonWizard.Enabled = True
					Exit Sub
BatchError:
					If BatchErrors = "" Then BatchErrors = Err.Description
					Resume Next
				Else
					RaiseEvent OpenBGAWizard()
					Exit Sub
				End If

			Case 3 'Web link
				RaiseEvent BGAWeb()


			Case 4 '1st separator (No code required)

			Case 5 'Preferences
				' After the preferences dialog, the library list is rebuilt and the process is
				' parsed again so that changed preferences take effect.
				If MainForm1.UseCalculator = "BGA" Then
					RaiseEvent OpenBGAPref()
					SelectBGALibrary()
				Else
					RaiseEvent OpenLGAPref()
					SelectLGALibrary()
				End If


				Call ParseProcess()
				If FatalError = True Then Exit Sub

		End Select

	End Sub

	Public Sub SelectBGALibrary()
		Dim Count As Integer
		Dim Delimiter() As Char
		Dim tempstr As String
		Dim SelectIdx As Integer
		Dim tstr() As String
		Dim LibraryStr As String

		' The session list has the "LibFile=" prefix removed and is split on ";". Empty entries
		' are skipped, so each combo index equals the count of non-empty entries before it plus
		' one. Index 0 is the "Select a library" prompt.
		tempstr = MainForm1.SessionLibFiles.Replace("LibFile=", "")
		LibraryStr = MainForm1.BGAlib.Replace("BGALib=", "")

		Dim TempArray() As Char = {";"}
		Delimiter = TempArray

		Count = 0
		SelectIdx = Count
		tstr = tempstr.Split(Delimiter)
		Dim LibraryEnum As IEnumerator = tstr.GetEnumerator()
		ComboBoxLibrary.Items.Clear()
		ComboBoxLibrary.Items.Add("Select a library")

		While LibraryEnum.MoveNext()
			tempstr = LibraryEnum.Current.ToString
			If tempstr <> "" Then
				Count += 1
				ComboBoxLibrary.Items.Add(LibraryEnum.Current)
				' If the saved library appears more than once, the last match is selected. With no
				' match, the prompt at index 0 is selected. OldSearchStr is overwritten with "@"
				' whenever a match is found.
				If tempstr = LibraryStr Then
					SelectIdx = Count
					OldSearchStr = "@"
				End If
			End If
		End While

		' Enableload is cleared while the index is set and restored afterwards, so code that
		' checks the flag can tell this selection came from here.
		Enableload = False
		ComboBoxLibrary.SelectedIndex = SelectIdx
		Enableload = True

	End Sub

	Public Sub SelectLGALibrary()
		Dim Count As Integer
		Dim Delimiter() As Char
		Dim tempstr As String
		Dim SelectIdx As Integer
		Dim tstr() As String
		Dim LibraryStr As String

		' Works the same way as SelectBGALibrary, but matches against the LGA library setting.
		tempstr = MainForm1.SessionLibFiles.Replace("LibFile=", "")
		LibraryStr = MainForm1.LGAlib.Replace("LGALib=", "")

		Dim TempArray() As Char = {";"}
		Delimiter = TempArray

		Count = 0
		SelectIdx = Count
		tstr = tempstr.Split(Delimiter)
		Dim LibraryEnum As IEnumerator = tstr.GetEnumerator()
		ComboBoxLibrary.Items.Clear()
		ComboBoxLibrary.Items.Add("Select a library")
		While LibraryEnum.MoveNext()
			tempstr = LibraryEnum.Current.ToString
			If tempstr <> "" Then
				Count += 1
				ComboBoxLibrary.Items.Add(LibraryEnum.Current)
				If tempstr = LibraryStr Then
					SelectIdx = Count
					OldSearchStr = "@"
				End If
			End If
		End While

		Enableload = False
		ComboBoxLibrary.SelectedIndex = SelectIdx
		Enableload = True

	End Sub

	Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
		' The component tab shows the component on top. Any other tab shows the land pattern on
		' top.
		If TabControl1.SelectedTab Is TabPageComp Then
			RadioButtonCompTop.Checked = True
		Else
			RadioButtonLandTop.Checked = True
		End If
	End Sub


	Private Sub ButtonBGADemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
		SetUpForView()
		Call Demo()
	End Sub

	Private Sub TextBoxRowPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxRowPitch.TextChanged

		' Non-numeric text is ignored. A pitch below 1 checks the fiducial box, which calls
		' ComponentChanged through its own handler if its state changes.
		If IsNumeric(TextBoxRowPitch.Text) = False Then
			Exit Sub
		End If
		If CSng(TextBoxRowPitch.Text) < 1 Then
			CheckBoxFid.Checked = True
		Else
			CheckBoxFid.Checked = False
		End If

		' A different row pitch is copied into the column pitch box. That box's handler then calls
		' ComponentChanged, so the change is handled once on either path.
		If TextBoxColumnPitch.Text <> TextBoxRowPitch.Text Then
			TextBoxColumnPitch.Text = TextBoxRowPitch.Text
		Else
			Call ComponentChanged()
		End If

	End Sub

	Private Sub TextBoxColumnPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxColumnPitch.TextChanged

		If IsNumeric(TextBoxColumnPitch.Text) = False Then
			Exit Sub
		End If
		If CSng(TextBoxColumnPitch.Text) < 1 Then
			CheckBoxFid.Checked = True
		Else
			CheckBoxFid.Checked = False
		End If

		Call ComponentChanged()

	End Sub

	Private Sub TextBoxBall_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBall.TextChanged
		' The process is looked up again before the change is recorded, since it may depend on the
		' ball size.
		Call GetProcess()
		Call ComponentChanged()
	End Sub

	Private Sub TextBoxBallVar_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBallVar.TextChanged
		Call ComponentChanged()
	End Sub

	Private Sub RadioButtonCBalls_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonCBalls.CheckedChanged
		Call ComponentChanged()
		If PlotEnabled = True Then
			Call DrawObject()
		End If
	End Sub

	Private Sub RadioButtonNCBalls_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonNCBalls.CheckedChanged
		Call ComponentChanged()
		If PlotEnabled = True Then
			Call DrawObject()
		End If
	End Sub

	Private Sub TextBoxRows_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxRows.TextChanged
		Dim RowCounter As Integer
		Dim Temp As String
		Dim tempstr As String
		Dim RowStr As String
		' Rows may be given as a number or as a row label. The label may use letters A-Z (codes
		' 65-90) other than these six. Digits use codes 48-57, and any other character is
		' rejected.
		Dim Illegal As Char() = {"I", "O", "Q", "S", "X", "Z"}
		Dim RowOrColumn As Boolean
		Dim NumberOrLetter As Boolean

		Try
			intRow = 0
			intCol = 0

			strRowColumn = TextBoxRows.Text
			strRowColumn = strRowColumn.ToUpper

			RowOrColumn = False
			NumberOrLetter = False

			For RowCounter = 0 To strRowColumn.Length - 1
				Temp = strRowColumn.Chars(RowCounter)

				'Is Rows value an integer
				If Asc(Temp) > 64 And Asc(Temp) < 91 Then
					'Is value an illegal character
					If Temp.IndexOfAny(Illegal) > -1 Then
						MsgBox("Illegal character " & Temp & " used in Row definition", MsgBoxStyle.Exclamation)
						TextBoxRows.SelectAll()
						Exit Sub
					Else
						RowOrColumn = True
					End If
				ElseIf Asc(Temp) > 47 And Asc(Temp) < 58 Then
					NumberOrLetter = True
				Else
					MsgBox("Illegal character " & Temp & " used in Row definition", MsgBoxStyle.Exclamation)
					TextBoxRows.SelectAll()
					Exit Sub
				End If
				tempstr = tempstr & Temp

			Next

			' A value that mixes letters and digits is rejected.
			If RowOrColumn = True And NumberOrLetter = True Then
				MsgBox("Illegal string: " & tempstr & vbCrLf & _
						"The value for Rows may be either an integer value (ie:'23',etc.) or" & vbCrLf & _
						"the alphanumeric equivalent (ie:'AC',etc.) including any missing rows.", MsgBoxStyle.Exclamation)
				TextBoxRows.SelectAll()
				Exit Sub
			End If

			' A label (Val gives 0) is converted by generating labels in order until one matches.
			' XVal runs 1 to 20 and then wraps to 1 while j advances. For example, row 21 is the
			' pair j=1, XVal=1. Past the 420th label, j reaches 21 and the size is refused. Empty
			' text skips the loop and leaves the row count at 0.
			If Val(tempstr) = 0 Then
				Dim XVal As Integer = 0
				Dim j As Integer = 0
				While RowStr <> tempstr
					XVal += 1
					intRow += 1

					If XVal > 20 Then
						XVal = 1
						j += 1
					End If

					If j > 20 Then
						MsgBox("Illegal BGA size", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
						Exit Sub
					End If
					RowStr = MainForm1.RowNumber(j) & MainForm1.RowNumber(XVal)
				End While
			Else
				intRow = CInt(tempstr)
			End If

			RowCount = intRow

			Call CreateArray()

		Catch ex As Exception
			Exit Sub
		End Try
		Call ComponentChanged()
	End Sub

	Private Sub TextBoxColumns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxColumns.TextChanged
		Try
			' Text that is empty or not an integer throws, so ColumnCount keeps its old value and
			' ComponentChanged is skipped.
			ColumnCount = CInt(TextBoxColumns.Text)

			Call CreateArray()

		Catch ex As Exception
			Exit Sub
		End Try

		Call ComponentChanged()
	End Sub

	Public Sub CreateArray()
		Dim Row As Integer
		Dim Column As Integer

		' Both counts must be positive. Otherwise the existing grid is kept.
		If RowCount <= 0 Or ColumnCount <= 0 Then
			'Not a matrix
		Else

			ArraySize = RowCount * ColumnCount
			TotalBalls = ArraySize

			ReDim RowNumber(RowCount)
			Dim XVal As Integer = 0
			Dim j As Integer = 0
			Dim r As Integer
			' Row labels use the same 20-per-group pairing of MainForm1.RowNumber(j) and
			' MainForm1.RowNumber(XVal) that the Rows parser uses.
			For r = 1 To RowCount
				XVal += 1
				If XVal > 20 Then
					XVal = 1
					j += 1
				End If
				RowNumber(r) = MainForm1.RowNumber(j) & MainForm1.RowNumber(XVal)

			Next

			' BGArray is 1-based and filled row by row, with the column number appended to the row
			' label. For example, 2 rows and 3 columns give entries 1 to 6 as row1+"1", row1+"2",
			' row1+"3", row2+"1", row2+"2", row2+"3".
			ReDim BGArray(ArraySize + 1)
			Row = 0
			For r = 1 To RowCount
				For Column = 1 To ColumnCount
					Row = Row + 1
					BGArray(Row) = RowNumber(r) & Column.ToString("0")
				Next
			Next
			' A new grid resets the pin editor to "remove range" with empty From and To boxes.
			RadioButtonRemoveRange.Checked = True
			TextBoxFromRowColumn.Text = ""
			TextBoxToRowColumn.Text = ""
		End If

	End Sub

	Private Sub TextBoxAref_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAref.TextChanged
		Call ComponentChanged()
	End Sub

	Private Sub TextBoxBref_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBref.TextChanged
		Call ComponentChanged()
	End Sub

	Private Sub TextBoxHmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHmax.TextChanged
		Call ComponentChanged()
	End Sub

	Private Sub RadioButtonAddRange_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles RadioButtonAddRange.CheckedChanged
		Call PinsChanged()
	End Sub

	Private Sub RadioButtonRemoveRange_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles RadioButtonRemoveRange.CheckedChanged
		Call PinsChanged()
	End Sub

	Private Sub RadioButtonAddPin_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles RadioButtonAddPin.CheckedChanged
		Call PinsChanged()
	End Sub

	Private Sub RadioButtonRemovePin_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles RadioButtonRemovePin.CheckedChanged
		Call PinsChanged()
	End Sub

	Private Sub TextBoxFromRowColumn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFromRowColumn.TextChanged
		' Once a pin range is entered, the pins total is shown in place of the ball total.
		If TextBoxFromRowColumn.Text <> "" Then
			TextBoxTotalBalls.Visible = False
			txtPinsTotal.Visible = True
			LabelPinsTotal.Text = "Total"
		End If

		Call PinsChanged()
		ButtonOK.Enabled = True

	End Sub

	Private Sub TextBoxToRowColumn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxToRowColumn.TextChanged
		If TextBoxToRowColumn.Text <> "" Then
			TextBoxTotalBalls.Visible = False
			txtPinsTotal.Visible = True
			LabelPinsTotal.Text = "Total"
		End If

		Call PinsChanged()
		ButtonOK.Enabled = True

	End Sub

	' PinsChanged:  Called whenever the pin options or the pin range text boxes are changed
	'
	Public Sub PinsChanged()
		LabelFromRowColumn.Text = "RowColumn"

		' Only the two range modes use a To box, and only they prefix the label with "From".
		If RadioButtonAddRange.Checked = True Or RadioButtonRemoveRange.Checked = True Then
			LabelFromRowColumn.Text = "From " & LabelFromRowColumn.Text
			PanelToRowColumn.Visible = True
		Else
			PanelToRowColumn.Visible = False
		End If

		Call ComponentChanged()

	End Sub


	Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
		Call OK()
	End Sub

	Private Sub CheckBoxFid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFid.CheckedChanged
		Call ComponentChanged()
	End Sub

	Public Sub ComponentChanged()

		Call ResetLandPattern() 'Forces lands to be computed
		ButtonReset.Enabled = True
		InputFromLocalSearch = False

		' With the component panel enabled, OK is enabled only in the option calculator. With the
		' panel disabled, OK is always enabled. Settings and Recalculate stay disabled until OK is
		' used.
		If PanelComponent1.Enabled Then
			If MainForm1.OptionCalculator = True Then
				ButtonOK.Enabled = True
			End If
		Else
			ButtonOK.Enabled = True
		End If

		GroupBoxSettings.Enabled = False
		ButtonRecalculate.Enabled = False

	End Sub

	Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
		Reset()
	End Sub
End Class
