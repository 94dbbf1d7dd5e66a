Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text
Imports ELMEDEX.ModuleTwoPinCalc.TwoPinCalc
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleWizard.Wizard
Imports ELMEDEX.Wiz1_IO

Partial Public Class CAE
	Inherits System.Windows.Forms.Form

	Private Sub CAE_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim k As Integer
		Dim CAELib As String

		' This form is called from two main forms
		'1. As a stand-alone form from the Search Menu, Options Calculator
		'2. As a user-defined form from the CAE Wizard from Options Batch

		CalculateEnabled = False
		SetUpForView()
		Me.Show()
		ProgressBar1.Visible = False
		'Options Calculator - only one part
		'Options Batch - muliple parts
		If MainForm1.ZENVEREXVersion = True Then
			' Several parts can be selected only in the ZENVEREX version.
			ListView1.MultiSelect = True
		Else
			ListView1.MultiSelect = False
		End If

		ToolBarButtonPref.Enabled = False
		Buttondemo.Visible = False

		' The arrays are used from index 1, so element 0 stays empty. For example, 5 columns give
		' arrays of 6 elements with entries 1 to 5 filled.
		ReDim Attributes(ListView1.Columns.Count)
		ReDim Values(ListView1.Columns.Count)
		ReDim ColumnText(ListView1.Columns.Count)
		NumberofAttributes = ListView1.Columns.Count

		For k = 0 To ListView1.Columns.Count - 1 'Last column is COMMENTS
			Attributes(k + 1) = ListView1.Columns(k).Text.ToUpper
			ColumnText(k + 1) = ListView1.Columns(k).Text
		Next k

		SelectLibrary()

		PlotEnabled = False

		CheckBoxCompOn.Checked = True
		CheckBoxGoalsOn.Checked = False
		CheckBoxAsyOn.Checked = False
		CheckBoxSilkOn.Checked = False
		CheckBoxCYOn.Checked = True
		CheckBoxLandOn.Checked = True
		CheckBoxDimensOn.Checked = True
		CheckBoxPinNoOn.Checked = True

		RadioButtonCompTop.Checked = True
		RadioButtonGoalsTop.Checked = False
		RadioButtonAsyTop.Checked = False
		RadioButtonSilkTop.Checked = False
		RadioButtonCYTop.Checked = False
		RadioButtonLandTop.Checked = False

		PlotEnabled = True

		Enableload = True

		TabControl1.Enabled = True
		Reset()

		If MainForm1.InputFromSearch Then
			' The selected part has been loaded into the CAE.  The next step is to GET to make sure
			' that part has all the required data.
			If FatalError Then Hide()
			GroupBoxComponent.Enabled = False 'disable everything but the calculated land pattern
			GroupBoxSettings.Enabled = False
			GroupBoxEnvironment.Enabled = False
			ComboBoxEnvironment.Enabled = False
			CAELib = VerifyCAE()
			' A non-empty result from VerifyCAE is reported to the user as a land difference.
			If CAELib <> "" Then MessageLandDifference(TwoPinCalc.SWVersion, TwoPinCalc.BuildDate, CAELib)
		Else
			If MainForm1.OptionCalculator = False Then
				GroupBoxComponent.Enabled = True
				PanelComponent.Enabled = True
				GroupBoxSettings.Enabled = False
				GroupBoxEnvironment.Enabled = False
				ComboBoxEnvironment.Enabled = False
			Else
				GroupBoxComponent.Enabled = True
				PanelComponent.Enabled = True
				GroupBoxSettings.Enabled = False
				GroupBoxEnvironment.Enabled = False
				ComboBoxEnvironment.Enabled = False
				ToolBarButtonPref.Enabled = True
				Buttondemo.Visible = True
			End If
		End If
	End Sub

	Private Sub CAE_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		' This subroutine check whether the file has been updated

		If PFileName = "" Then Exit Sub
		' A result of 1 means the file changed since PFileLastWriteTime. The reload is offered
		' only while the search group is visible.
		If CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
			If GroupBoxSearch.Visible = True Then 'Search is done in the Main Form
				' The old file has been changed.  Provide the user an option to reload this file
				' into the search screen incase he wants to enter a new component name or land pattern name.
				' By doing this load, the search list will changed and the component search list will be searched again.
				Dim Response As MsgBoxResult = MsgBox("File " & PFileName & vbCrLf & "has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
				If Response = MsgBoxResult.Yes Then
					ClearInputs()
					GetSearchStr()
					If FatalError Then Exit Sub
					OldSearchStr = NewSearchStr
					GoSearch()
				End If
			End If
		End If
	End Sub

	Private Sub ToolBar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		Dim Buttonindex As Integer = ToolBar1.Buttons.IndexOf(eventArgs.Button)
		Dim EquivalentStr, TmpStr As String
		Dim LandComponent As String
		Dim TmpColumnTxt As String

		Dim i, ComponentColumn As Integer
		Dim SolderColumn As Integer
		Dim k As Integer
		Dim TotalParts As Integer

		Dim NewCFnameStr As Object
		Dim NewCF, NewDF, fs As Object
		Dim NewCADobject, NewCADfile As Object
		Dim LandColumn As Integer
		Dim PageResponse As System.Windows.Forms.DialogResult

		Select Case Buttonindex

			Case 0 'Printer Setup
				' Any failure during page setup or printing jumps to Home(). Cancel returns
				' earlier without calling Home.
				On Error GoTo PrintSetupExit

				With PrintDocument1.DefaultPageSettings.Margins
					.Left = 150
					.Top = 25
					.Right = 25
					.Bottom = 25
				End With
				PrintDocument1.DefaultPageSettings.Landscape = False
				PrintDocument1.DefaultPageSettings.Color = False
				PrintPreviewDialog1.Document = PrintDocument1
				PageNumber = 0
				PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
				PageResponse = PageSetupDialog1.ShowDialog
				If PageResponse = Windows.Forms.DialogResult.Cancel Then Exit Sub
				PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
				PrintDocument1.Print()
PrintSetupExit:
				If Err.Number <> 0 Then MsgBox("Printing failed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
				Home()
			Case 1 'Print Preview
			Case 2 'Create Batch Execution File
				If MainForm1.BuildBatch Then
					LItems = ListView1.SelectedItems
					MessageWizBatch()
					dfltAssyTextH = 0
					RaiseEvent OpenCAEWizard()
					Me.Activate()
					' Nothing is created unless the wizard set SaveBatch.
					If MainForm1.SaveBatch = False Then Exit Sub
					Wizard.PartFileName = PFileName
					Dim TargetString As String
					' From here on, a failing statement jumps to SaveErrors.
					On Error GoTo SaveErrors
					' With an empty TargetSystem, no decal or part-type file is produced.
					If TargetSystem <> "" Then 'Not Agile
						fs = CreateObject("scripting.filesystemobject")
						NewCFnameStr = CreateObject("scripting.filesystemobject")
						' Passing True to createtextfile overwrites any existing file of that
						' name.
						NewCF = NewCFnameStr.createtextfile(Wiz1_IO.PartFilename, True)
						NewDF = fs.createtextfile(DecalFilename, True)
						' Write to the New file.
						NewDF.write(DecalFileHeader)
						NewCF.write(PartTypeFileHeader)
					End If


					If CADFilename <> "" Then
						NewCADobject = CreateObject("scripting.filesystemobject")
						NewCADfile = NewCADobject.createtextfile(CADFilename, True)
						'Create the header
						NewCADfile.writeline(CADDataFileHeader4)
					End If

					Cursor = System.Windows.Forms.Cursors.WaitCursor
					ProgressBar1.Visible = True
					TotalParts = LItems.Count
					NumberOfParts = 0
					LandColumn = -1
					ComponentColumn = -1
					SolderColumn = -1
					' Columns are found by header text, ignoring case. Each index stays -1 when
					' its header is absent.
					For i = 0 To ListView1.Columns.Count - 1
						TmpColumnTxt = ListView1.Columns(i).Text
						If TmpColumnTxt.ToUpper = ".COMPONENT" Then
							ComponentColumn = i
						ElseIf TmpColumnTxt.ToUpper = ".PROCESS" Then
							SolderColumn = i
						ElseIf TmpColumnTxt.ToUpper = "LAND PATTERN" Then
							LandColumn = i
						End If
					Next i
					TargetString = ".Component" & vbTab
					TargetString = TargetString & ".Process" & vbTab
					' The header always contains ".Land" plus a tab, so the LastIndexOf below
					' never returns -1. For example, columns ".Component", ".Process", "Land
					' Pattern" and "Comments" give ".Component .Process .Land Land Pattern
					' Comments", tab separated.
					TargetString = TargetString & ".Land" & vbTab
					For i = 0 To ListView1.Columns.Count - 1 'Last column is COMMENTS
						TmpColumnTxt = ListView1.Columns(i).Text
						If TmpColumnTxt.ToUpper <> ".COMPONENT" And TmpColumnTxt.ToUpper <> ".PROCESS" And TmpColumnTxt.ToUpper <> ".LAND" Then TargetString = TargetString & TmpColumnTxt & vbTab
					Next i

					' Remove the last tab
					k = TargetString.LastIndexOf(vbTab)
					TargetString = TargetString.Remove(k, 1)
					'Write the column header
					TargetString = TargetString & vbCrLf
					If CADFilename <> "" Then NewCADfile.write(TargetString)
					ParseProcess()

					' For each item selected in the list
					For Each LItem In LItems

						NumberOfParts = NumberOfParts + 1
						' Percent of the usable parts done so far. For example, 3 of 8 gives 37.5,
						' which becomes 38 when assigned to the integer Value.
						ProgressBar1.Value = 100 * (NumberOfParts / TotalParts)

						' Find the component column
						If ComponentColumn > -1 Then
							ZENVEREXComponent = LItem.SubItems(ComponentColumn).Text
						Else
							ZENVEREXComponent = ""
						End If

						' Parse the component and land information
						ExtractZENVEREXPart()
						If FatalError Then
							' A part that fails to parse is neither counted nor written. Lowering
							' TotalParts as well keeps the bar able to reach 100.
							TotalParts -= 1
							NumberOfParts -= 1 'A part with errors
						Else
							AssignProcess()
							'Calculate needs the land pattern in two places.
							SetEnvironment()
							CalculateEnabled = True
							Calculate()

							EquivalentStr = LItem.SubItems(LandColumn).Text
							' If it's in Metric and the last character is N, then the
							'Agile style name has to reflect the "Type N" and visa versa
							AsciiDecalName = EquivalentStr.Remove(EquivalentStr.Length - 1, 1)
							AsciiDecalName = AsciiDecalName & TwoPinCalc.Environment
							AsciiPartName = AsciiDecalName 'the same
							' Cleared before CAEWizard so the decal file gets only this part's
							' text.
							txtDecal = "" 'For Agile decals

							CAEWizard()

							' Output the decal and part information to the decal and part file
							' The only file use for Intercad and Generic
							If TargetSystem <> "" Then

								NewDF.write(txtDecal)


							End If


							' The component name is passed through EncryptComponent with
							' ComponentPW before it goes into the CAD file.
							LandComponent = EncryptComponent(Wizard.ZENVEREXComponent, ComponentPW)

							' Every row starts with component, process and land, in that order,
							' before the user-defined columns.
							TmpStr = LandComponent & vbTab & Wizard.ZENVEREXProcess & vbTab & Wizard.ZENVEREXLand & vbTab
							' Process the user defined columns which are custom for each company
							For i = 0 To ListView1.Columns.Count - 1 'Last column is COMMENTS
								TmpColumnTxt = ListView1.Columns(i).Text.Trim
								If TmpColumnTxt.ToUpper <> ".COMPONENT" And TmpColumnTxt.ToUpper <> ".PROCESS" And TmpColumnTxt.ToUpper <> ".LAND" Then

									' The "Land Pattern" column is written with the rebuilt name,
									' not the text shown in the list.
									If i = LandColumn Then 'if Land is an Attribute
										TmpStr = TmpStr & AsciiDecalName & vbTab
									Else
										TmpStr = TmpStr & LItem.SubItems(i).Text & vbTab
									End If
								End If
							Next i

							If TargetSystem <> "" Then
								NoAttributes = 1
								UpdatePart()
								NewCF.write(Wizard.txtPartType)
							End If

							If CADFilename <> "" Then
								' Write one line for ASCII file.  TmpStr was created above for the Intercad
								'file.  The only difference is that there are line returns and the pins are not written

								'Remove the final tab
								i = TmpStr.LastIndexOf(vbTab)
								TmpStr = TmpStr.Remove(i, 1)
								TmpStr = TmpStr & vbCrLf
								NewCADfile.write(TmpStr)
							End If
						End If
					Next LItem

					ProgressBar1.Visible = False
					Refresh()
					' Close the files
					If CADFilename <> "" Then NewCADfile.close()
					If TargetSystem <> "" Then
						' Both files end with "*END*" before they are closed, and Translate runs
						' only after they are closed.
						NewDF.write("*END*")
						NewCF.write("*END*")
						NewDF.close()
						NewCF.close()


						Translate()
					End If
					' Skips the SaveErrors block on a normal finish.
					GoTo NormalReturn

SaveErrors: 'If there's a problem saving the file
					If TargetSystem <> "" Then
						If Not NewDF Is Nothing Then NewDF.close()
						If Not NewCF Is Nothing Then NewCF.close()
					End If
					If CADFilename <> "" And Not NewCADfile Is Nothing Then NewCADfile.close()
					Refresh()
					MessageErrorFileSave()
					Resume NormalReturn

NormalReturn:
					' This cleanup runs after both the normal path and SaveErrors.
					On Error Resume Next
					SetUpForSearch()
					ListView1.Select()
					Cursor = System.Windows.Forms.Cursors.Default
					ProgressBar1.Visible = False
					ToolBarButtonWizard.Enabled = True
				Else 'Options calculator mainly
					RaiseEvent OpenCAEWizard()
				End If

			Case 3 'Web Expansion Notes
				RaiseEvent CAEWeb()
				Exit Sub

			Case 4
				' Blank

			Case 5 'Select Editing Library
				RaiseEvent OpenCAEPref()
				SelectLibrary()
				ParseProcess()
				If FatalError Then Exit Sub
		End Select
	End Sub
	Public Sub SelectLibrary()
		' The library is stored in the zenverex.ini file in the Session
		Dim CAELib As String
		Dim Delimiters() As Char
		Dim i As Integer
		Dim MyEnumerator As System.Collections.IEnumerator
		Dim Items() As String
		Dim CurrentLibIndex As Integer
		Dim LibPath As String

		LibPath = MainForm1.SessionLibFiles.Replace("LibFile=", "") 'Remove the Session
		CAELib = MainForm1.CAElib.Replace("CAELib=", "")

		ReDim Delimiters(0)
		Delimiters(0) = ";"c
		i = 0
		CurrentLibIndex = i
		' ";" splits the session string into its entries.
		' Empty entries are skipped.
		Items = LibPath.Split(Delimiters)

		MyEnumerator = Items.GetEnumerator

		ComboBoxLibrary.Items.Clear()
		' Index 0 is the placeholder. It stays selected when no entry matches CAELib.
		ComboBoxLibrary.Items.Add("Select a library")

		Do While MyEnumerator.MoveNext()
			LibPath = CStr(MyEnumerator.Current)
			If LibPath <> "" Then 'It always seem to return a null as the 1st one
				i = i + 1
				ComboBoxLibrary.Items.Add(MyEnumerator.Current)
				If LibPath = CAELib Then
					CurrentLibIndex = i
					OldSearchStr = "@"
				End If
			End If
		Loop
		' Enableload is cleared so that setting the index does not start a search.
		Enableload = False
		ComboBoxLibrary.SelectedIndex = CurrentLibIndex
		Enableload = True
	End Sub
	Private Sub TabControl1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabControl1.Click

		'The tabs check component or land pattern radio button

		If TabControl1.SelectedTab Is TabPageComp Then
			RadioButtonCompTop.Checked = True
		Else
			RadioButtonLandTop.Checked = True
		End If

	End Sub
	Private Sub TextBoxLmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxLmin.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxLmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxLmax.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxSmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxSmin.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxSmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxSmax.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxTmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxTmin.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxTmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxTmax.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxWmin_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxWmin.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxWmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxWmax.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxABmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxABmax.TextChanged
		ComponentChanged()
	End Sub
	Private Sub TextBoxHmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxHmax.TextChanged
		ComponentChanged()
	End Sub
	Public Sub ComponentChanged()
		If IsNumeric(TextBoxLmin.Text) And IsNumeric(TextBoxLmax.Text) Then
			' If both values are numeric, InputL is True only when both are positive. The same
			' holds for S and T.
			InputL = CDbl(TextBoxLmin.Text) > 0 And CDbl(TextBoxLmax.Text) > 0
		ElseIf Not IsNumeric(TextBoxLmin.Text) Or Not IsNumeric(TextBoxLmax.Text) Then
			InputL = False
		End If
		If IsNumeric(TextBoxSmin.Text) And IsNumeric(TextBoxSmax.Text) Then
			InputS = CDbl(TextBoxSmin.Text) > 0 And CDbl(TextBoxSmax.Text) > 0
		ElseIf Not IsNumeric(TextBoxSmin.Text) Or Not IsNumeric(TextBoxSmax.Text) Then
			InputS = False
		End If
		If IsNumeric(TextBoxTmin.Text) And IsNumeric(TextBoxTmax.Text) Then
			InputT = CDbl(TextBoxTmin.Text) > 0 And CDbl(TextBoxTmax.Text) > 0
		ElseIf Not IsNumeric(TextBoxTmin.Text) Or Not IsNumeric(TextBoxTmax.Text) Then
			InputT = False
		End If
		TextBoxLmin.Visible = True
		TextBoxLmax.Visible = True
		txtLmin.Visible = False
		txtLmax.Visible = False

		TextBoxSmin.Visible = True
		TextBoxSmax.Visible = True
		txtSmin.Visible = False
		txtSmax.Visible = False

		TextBoxTmin.Visible = True
		TextBoxTmax.Visible = True
		txtTmin.Visible = False
		txtTmax.Visible = False

		ResetLandPattern()

		'ResetLandPattern resets default values
		ButtonReset.Enabled = True 'Enable it if it was disabled
		InputFromLocalSearch = False 'read TextBox values
		CalculateEnabled = False
		' With the component panel enabled, OK is enabled only in calculator mode. With the panel
		' disabled, OK is always enabled.
		If PanelComponent.Enabled = True Then
			If MainForm1.OptionCalculator = True Then ButtonOK.Enabled = True
		Else
			ButtonOK.Enabled = True
		End If
		GroupBoxSettings.Enabled = False
		GroupBoxEnvironment.Enabled = False
		ComboBoxEnvironment.Enabled = False
		ButtonCalculate.Enabled = False
	End Sub
	Private Sub Buttondemo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Buttondemo.Click
		SetUpForView()
		Demo()
	End Sub
	Private Sub ButtonReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonReset.Click
		Reset()
	End Sub
	Private Sub ButtonSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSearch.Click
		Enableload = False
		SetUpForSearch()
		ResetProcess()
		If MainForm1.OptionCalculator = False Then
			PanelComponent.Enabled = False
		End If
		' Index 0 is the "Select a library" placeholder, so no search runs without a real library.
		If ComboBoxLibrary.SelectedIndex > 0 Then
			OldSearchStr = NewSearchStr
			GetSearchStr()
			If FatalError Then Enableload = True : Exit Sub
			' The list is rebuilt when the inputs or the library changed, when no library was
			' chosen before (-1), or when the file was modified.
			If OldSearchStr <> NewSearchStr Or LastLibIndex <> ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 Or CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
				OldSearchStr = NewSearchStr
				ListView1.Items.Clear()
				GoSearch()
			Else 'Same search string - still select previous part
				Dim i As Integer
				For i = 0 To ListView1.Items.Count - 1
					' Only the first row whose land name matches is reselected.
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
		If ListView1.SelectedItems.Count = 0 Then 'Nothing selected
			txtPreview = "Nothing Selected"
			PreviewGraphic()
		Else
			txtPreview = ""
			DrawObject()
		End If

		Enableload = True
	End Sub

	Private Sub ComboBoxLibrary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxLibrary.Click
		FatalError = False
	End Sub


	Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged

		' The search library has been changed

		' If EnableLoad is false the previous index is set again, but don't trigger this routine
		If Enableload = False Then
		ElseIf ComboBoxLibrary.SelectedIndex = 0 Then
			' Clearing PFileName also stops the file-change check on Activated.
			ListView1.Clear()
			PFileName = ""
		Else

			GetSearchStr()
			If FatalError Then Exit Sub
			OldSearchStr = NewSearchStr
			Refresh()

			GoSearch()

		End If
	End Sub

	Public Sub GetSearchStr()
		' A FatalError left set makes this return without clearing it. ComboBoxLibrary_Click
		' resets it.
		If FatalError Then Exit Sub
		FatalError = False
		' The combo item text is the library file path.
		txtMsg = ComboBoxLibrary.SelectedItem.ToString
		If Not File.Exists(txtMsg) Then 'Bad changes, should have checked this when modified
			MessageFileNotFound(txtMsg)
			FatalError = True
			' Restoring the index raises SelectedIndexChanged again. FatalError is True at that
			' point, so the nested GetSearchStr returns at once.
			ComboBoxLibrary.SelectedIndex = LastLibIndex 'Return to previous file
			Exit Sub
		End If
		' This string only serves to detect whether the filter inputs changed since the last
		' search.
		NewSearchStr = TextBoxLmin.Text & vbTab & TextBoxLmax.Text & vbTab & TextBoxSmin.Text & vbTab & TextBoxSmax.Text & vbTab & TextBoxTmin.Text & vbTab & TextBoxTmax.Text & vbTab & TextBoxTmin.Text & vbTab & TextBoxWmax.Text & vbTab & TextBoxWmin.Text & vbTab & TextBoxABmax.Text & vbTab & TextBoxHmax.Text
	End Sub

	Private Sub ButtonCloseSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonCloseSearch.Click
		SetUpForView()
	End Sub

	Private Sub ListView1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListView1.DoubleClick
		OK()
	End Sub

End Class
