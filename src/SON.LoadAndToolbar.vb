' Sets up the form when it loads, reloads the list when its file changes on disk, and routes
' toolbar commands to printing, the wizard, the web event and preferences. The wizard command can
' also run a batch export that writes one record per selected list row to the output files chosen
' in the wizard. The component text boxes and check boxes all call ComponentChanged, which throws
' away the current result until the user recalculates. Shared form state (PlotEnabled, EnableLoad,
' CalculateEnabled, FatalError, OldSearchStr/NewSearchStr) decides which handlers redraw, reload
' or calculate.
Option Strict Off
Option Explicit On
Partial Public Class SON
	Inherits System.Windows.Forms.Form

	Private Sub SON_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		' Calculation stays off until a part is loaded or the batch loop turns it on for each
		' part.
		CalculateEnabled = False
		
		' Called before Show so the view layout is in place when the form first appears.
		SetUpForView() 'set up for view
		
		Show()
		
		'if no file is selected make progress bar invisible
		ProgressBar1.Visible = False
		
		'only allow multiselect if the user has full version of ZENVEREX
		If MainForm1.ZENVEREXVersion = True Then
			ListView1.MultiSelect = True
		Else
			ListView1.MultiSelect = False
		End If
		
		ToolBarButtonPref.Enabled = False
		
		ButtonDemo.Visible = False
		'set default checkboxes unchecked
		CheckBoxPullback.Checked = False
		CheckBoxTab.Checked = False
		
		'dimention arrays for number of fields in file and set field nanes
		ReDim Attributes(ListView1.Columns.Count)
		ReDim Values(ListView1.Columns.Count)
		ReDim ColumnText(ListView1.Columns.Count)
		NumberofAttributes = ListView1.Columns.Count
		Dim Field As Integer
		For Field = 0 To ListView1.Columns.Count - 1
			Attributes(Field + 1) = ListView1.Columns.Item(Field).Text.ToUpper ' names in uppercase to avoid case confustion
			ColumnText(Field + 1) = ListView1.Columns.Item(Field).Text ' ColumnText is not forced into uppercase
		Next 
		
		SelectLibrary()
		
		' PlotEnabled is held False while the view check boxes are set, so handlers that test it
		' skip drawing on each change. It is turned back on once all defaults are in place.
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
		Reset()
		
		' When the form is opened from a search, the component, settings and environment inputs
		' are locked. The form is hidden if that search raised FatalError, and the locking and
		' verify step below still run.
		If MainForm1.InputFromSearch = True Then
			
			If FatalError Then
				Hide()
			End If
			
			GroupBoxComponent.Enabled = False
			GroupBoxSettings.Enabled = False
			GroupBoxEnvironment.Enabled = False
			ComboBoxEnvironment.Enabled = False
			
			Dim VerifyMessage As String
			VerifyMessage = ModuleDualCalc.DualCalc.VerifySON
			' A non-empty verify message is shown together with the version and build date from
			' DualCalc.
			If VerifyMessage <> "" Then ModuleMessages.Messages.MessageLandDifference(ModuleDualCalc.DualCalc.SWVersion, ModuleDualCalc.DualCalc.BuildDate, VerifyMessage)
			
		Else
			' Both branches lock settings and environment the same way. Only the calculator option
			' also enables the preferences button and shows the demo button.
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
				ButtonDemo.Visible = True
			End If
		End If
	End Sub
	
	Private Sub SON_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		'if the file is open and a component is selected
		
		If PFileName <> "" Then
			' A reload is offered only when a file is open, CheckFileStatus returns 1 for the
			' stored write time, and the search group is showing.
			If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
				
				'if user has removed data from a file, clear list & text boxes
				If GroupBoxSearch.Visible = True Then
					Dim Response As MsgBoxResult = MsgBox("File " & PFileName & " has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
					
					If Response = MsgBoxResult.Yes Then
						' Inputs are cleared before the search string is rebuilt. OldSearchStr is
						' then set equal to it, so GoSearch runs against the reloaded file.
						ClearInputs()
						'reload the file
						GetSearchStr()
						If FatalError Then Exit Sub
						OldSearchStr = NewSearchStr
						GoSearch()
					End If
				End If
			End If
		End If
	End Sub
	
	Private Sub ToolBar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		
		Select Case ToolBar1.Buttons.IndexOf(eventArgs.Button)
			Case 0 ' Print doc
				
				'*********************************************************
				' s Print
				'*********************************************************
				On Error GoTo ErrorHandler
				
				' Margins are in hundredths of an inch, so the left margin is 1.5 inches and the
				' others are 0.25 inches.
				Dim MarginVar As Printing.Margins
				MarginVar = PrintDocument1.DefaultPageSettings.Margins
				MarginVar.Left = 150
				MarginVar.Top = 25
				MarginVar.Right = 25
				MarginVar.Bottom = 25
				
				PrintDocument1.DefaultPageSettings.Landscape = False
				PrintDocument1.DefaultPageSettings.Color = False
				PrintPreviewDialog1.Document = PrintDocument1
				PageNumber = 0

				' The page setup dialog starts from the document defaults, and its result is
				' copied back only if it was not cancelled. Cancel leaves through Exit Sub, so
				' Home is not called.
				PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
				Dim Response As DialogResult = PageSetupDialog1.ShowDialog
				If Response = Windows.Forms.DialogResult.Cancel Then
					Exit Sub
				End If
				PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
				
				PrintDocument1.Print()
				
' The label is also reached after a successful print, so Err.Number decides whether a message is
' shown. Home runs in both cases.
ErrorHandler: 
				If Err.Number <> 0 Then MsgBox("Printing failed: " & Err.Description)
				Home()
				'*********************************************************
				'*********************************************************
				
			Case 1 ' Preview doc
				
			Case 2 ' Open Wizard
				If MainForm1.BuildBatch Then
					Dim DWFile, DWFilePT, DWFSO As Object
					' The selection is captured before the wizard opens, so the batch exports the
					' rows that were selected when the button was pressed.
					LItems = ListView1.SelectedItems
					
					ModuleMessages.Messages.MessageWizBatch()
					Wiz1_IO.dfltAssyTextH = 0
					
					RaiseEvent OpenSONWizard()
					Activate()
					
					' Nothing is exported unless the wizard set SaveBatch.
					If MainForm1.SaveBatch = False Then Exit Sub
					
					ModuleWizard.Wizard.PartFileName = PFileName
					
					' From here on a failing file write or part calculation stops the batch;
					' the error is reported and the cleanup below runs.
					On Error GoTo BatchErrorHandler
					
					' The decal and part-type files are created, with overwrite on, only when the
					' wizard chose a target system. The CAD data file is created only when a CAD
					' file name was given. Each file later written to is guarded by the same test.
					If Wiz1_IO.TargetSystem <> "" Then
						'If file is to be translated then DWFile or DWFilePT must be opened
						
						'----------------------------------------------------------------
						' TARGET FILES
						'----------------------------------------------------------------
						Dim tso, TSindex
						
						tso = CreateObject("scripting.filesystemobject")
						TSindex = CreateObject("scripting.filesystemobject")
						
						DWFilePT = TSindex.createtextfile(Wiz1_IO.PartFilename, True)
						DWFile = tso.createtextfile(Wiz1_IO.DecalFilename, True)
						
						'----------------------------------------------------------------
						
						DWFile.write(ModuleWizard.Wizard.DecalFileHeader)
						DWFilePT.write(ModuleWizard.Wizard.PartTypeFileHeader)
						
					End If
					
					If Wiz1_IO.CADFilename <> "" Then
						'---------------------------------
						' SOURCE FILE
						'---------------------------------
						Dim fso
						fso = CreateObject("scripting.filesystemobject")
						DWFSO = fso.createtextfile(Wiz1_IO.CADFilename, True)
						
						DWFSO.writeline(ModuleWizard.Wizard.CADDataFileHeader4)
					End If
					
					Cursor = System.Windows.Forms.Cursors.WaitCursor
					ProgressBar1.Visible = True
					Dim PartCount As Integer
					Dim LoopCount As Integer
					Dim j As Integer
					PartCount = LItems.Count
					
					Wiz1_IO.NumberOfParts = 0
					Dim PositionLandPattern, PositionComponent, PositionProcess As Integer
					PositionLandPattern = -1
					PositionComponent = -1
					PositionProcess = -1
					
					' These positions stay -1 when no column header matches. In that case the
					' SubItems lookups in the loop raise an error, which sends control to the
					' batch error handler.
					For j = 0 To ListView1.Columns.Count - 1
						Dim Test As String
						Test = ListView1.Columns(j).Text
						If Test.ToUpper = ".COMPONENT" Then
							PositionComponent = j
						ElseIf Test.ToUpper = ".PROCESS" Then 
							PositionProcess = j
						ElseIf Test.ToUpper = "LAND PATTERN" Then 
							PositionLandPattern = j
						End If
					Next 
					
					Dim ColumnHeadings As String
					
					' The heading row is .Component, .Process and .Land, as every record writes
					' them, then every other column in list order.
					ColumnHeadings = ".Component" & vbTab
					ColumnHeadings = ColumnHeadings & ".Process" & vbTab
					ColumnHeadings = ColumnHeadings & ".Land" & vbTab
					
					For j = 0 To ListView1.Columns.Count - 1
						Dim Test As String
						Test = ListView1.Columns(j).Text
						If Test.ToUpper <> ".COMPONENT" And Test.ToUpper <> ".PROCESS" And Test.ToUpper <> ".LAND" Then
							ColumnHeadings = ColumnHeadings & Test & vbTab
						End If
					Next 
					' Removes the trailing tab. For example,
					' ".Component<tab>.Process<tab>.Land<tab>Height<tab>" ends at "Height" and
					' then gets CrLf.
					LoopCount = ColumnHeadings.LastIndexOf(vbTab)
					ColumnHeadings = ColumnHeadings.Remove(LoopCount, 1) & vbCrLf
					
					If Wiz1_IO.CADFilename <> "" Then DWFSO.write(ColumnHeadings)
					
					' Process settings are parsed once, before the loop. AssignProcess then
					' applies them to each part.
					ParseProcess()
					
					Dim CADRecord As String
					For Each LItem In LItems
						Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1
						'update progress bar
						
						ProgressBar1.Value = CInt(100 * (Wiz1_IO.NumberOfParts / PartCount))
						ZENVEREXComponent = LItem.SubItems(PositionComponent).Text
						ExtractZENVEREXPart()
						
						' A part that sets FatalError is not counted and writes nothing to any
						' file.
						If FatalError Then
							PartCount = PartCount - 1
							Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
						Else
							AssignProcess() 'assign process variables
							SetEnvironment()
							' CalculateEnabled must be True before Calculate is called for each
							' part, because ComponentChanged and the load leave it False.
							CalculateEnabled = True
							Calculate()
							
							Dim Land As String = LItem.SubItems(PositionLandPattern).Text
							' Drops the last character of the land pattern cell and appends the
							' environment code. For example, "ABC8N" with environment "M" becomes
							' "ABC8M". An empty cell raises an error here, which stops the batch.
							ModuleWizard.Wizard.AsciiDecalName = Land.Remove(Land.Length - 1, 1) & ModuleDualCalc.DualCalc.Environment
							ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
							' txtDecal is cleared before SONWizard is called, and the result is
							' written to the decal file.
							ModuleWizard.Wizard.txtDecal = ""
							ModuleWizard.Wizard.SONWizard()
							
							If Wiz1_IO.TargetSystem <> "" Then DWFile.write(ModuleWizard.Wizard.txtDecal)
							' The first field of the CAD record is the encrypted component name.
							' The Land variable is reused to hold it.
							Land = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
							
							CADRecord = Land & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab
							
							For j = 0 To ListView1.Columns.Count - 1
								Dim Test As String
								Test = ListView1.Columns(j).Text.Trim
								' Columns already written as the three leading fields are skipped.
								' Every other column is appended in list order, matching the
								' heading row. The land pattern column is replaced by the
								' generated decal name.
								If Test.ToUpper <> ".COMPONENT" And Test.ToUpper <> ".PROCESS" And Test.ToUpper <> ".LAND" Then
									' The Height column becomes the single part attribute in slot
									' 0. If there is no Height column, slot 0 keeps whatever value
									' it held before.
									If Test.ToUpper = "HEIGHT" Then
										ModuleWizard.Wizard.Attributes(0) = ListView1.Columns(j).Text
										ModuleWizard.Wizard.Values(0) = LItem.SubItems(j).Text
									End If
									If j = PositionLandPattern Then
										CADRecord = CADRecord & ModuleWizard.Wizard.AsciiDecalName & vbTab
									Else
										CADRecord = CADRecord & LItem.SubItems(j).Text & vbTab
									End If
								End If
							Next 
							
							
							If Wiz1_IO.TargetSystem <> "" Then
								'New Part part file lines
								ModuleWizard.Wizard.NoAttributes = 1
								ModuleWizard.Wizard.UpdatePart()
								DWFilePT.write(ModuleWizard.Wizard.txtPartType)
							End If
							
							
							If Wiz1_IO.CADFilename <> "" Then
								' The trailing tab is removed the same way as in the heading row
								' before CrLf ends the record.
								LoopCount = CADRecord.LastIndexOf(vbTab)
								CADRecord = CADRecord.Remove(LoopCount, 1)
								CADRecord = CADRecord & vbCrLf
								DWFSO.write(CADRecord)
							End If
						End If
					Next LItem
					ProgressBar1.Visible = False
					Me.Refresh()
					
					If Wiz1_IO.CADFilename <> "" Then DWFSO.close()
					
					
					' Both target files end with "*END*" and are closed before Translate is
					' called.
					If Wiz1_IO.TargetSystem <> "" Then
						DWFile.write("*END*")
						DWFilePT.write("*END*")
						DWFile.close()
						DWFilePT.close()
						
						Wiz1_IO.Translate()
					End If
					' On success, control jumps past the handler to the shared cleanup.
					GoTo SkipErrorHandler
					
BatchErrorHandler: 
					' The handler reports the error. Resume then clears the error state and
					' continues at the cleanup, so a failed batch still restores the cursor,
					' progress bar and wizard button.
					MsgBox("Batch export stopped: " & Err.Description)
					Resume SkipErrorHandler
					
SkipErrorHandler: 
					' Errors are ignored from here on, so every cleanup step runs.
					On Error Resume Next
					'--------------------------------
					' reset preference flag
					'--------------------------------
					
					SetUpForSearch()
					ListView1.Select()
					
					Cursor = System.Windows.Forms.Cursors.Default
					ProgressBar1.Visible = False
					
					ToolBarButtonWizard.Enabled = True
				Else
					RaiseEvent OpenSONWizard()
				End If
				
			Case 3 'goto SON Web Site
				RaiseEvent SONWeb()
				
			Case 4 ' toggle logo
				
			Case 5 ' Show Options Preferences Dialog
				' After the preferences dialog, the library combo box is rebuilt and the process
				' settings are parsed again. FatalError from ParseProcess ends the handler.
				RaiseEvent OpenSONPref()
				'Dialog the preference menu then reload file and library
				
				SelectLibrary()
				
				'check for a change to the Process parameter
				ParseProcess()
				If FatalError Then Exit Sub
		End Select
		
	End Sub
	
	Public Sub SelectLibrary()
		
		
		Dim libfiles_array() As String
		Dim libfiles As String 'variable to be included in library file
		Dim filename As String
		Dim LibNumber As Integer
		Dim LibIndex As Integer
		Dim strArray() As Char
		
		' Every "LibFile=" and "SONLib=" text is removed, leaving a semicolon-separated list and
		' the name of the current library.
		libfiles = MainForm1.SessionLibFiles.Replace("LibFile=", "") 'replace libfile= with nothing
		filename = MainForm1.SONlib.Replace("SONLib=", "")
		
		'create character array for Splitting
		ReDim strArray(0)
		strArray(0) = ";"

		'Split string by every sped semicolin
		LibNumber = 0
		LibIndex = LibNumber
		Dim Item As Object
		' Empty pieces are skipped, so a trailing or doubled semicolon adds no entry. Index 0 is
		' always the "Select a library" prompt. For "a.lib;b.lib;" with current library "b.lib",
		' the items are prompt, a.lib and b.lib, and LibIndex becomes 2.
		libfiles_array = libfiles.Split(strArray)
		ComboBoxLibrary.Items.Clear()
		ComboBoxLibrary.Items.Add("Select a library")
		For Each Item In libfiles_array
			libfiles = Item.ToString
			If libfiles <> "" Then
				LibNumber = LibNumber + 1
				
				ComboBoxLibrary.Items.Add(Item)
				
				If libfiles = filename Then
					' If the current library name matches no entry, LibIndex stays 0 and the
					' prompt is selected.
					LibIndex = LibNumber
					OldSearchStr = "@"
				End If
				
			End If
		Next Item
		
		' EnableLoad is False only while SelectedIndex is set, so code that reads the flag during
		' that selection change sees it off.
		EnableLoad = False

		ComboBoxLibrary.SelectedIndex = LibIndex
		EnableLoad = True
		
	End Sub
	
	Private Sub TabControl1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabControl1.Click

		' The component tab shows the component on top. Every other tab shows the land pattern on
		' top.
		If TabControl1.SelectedTab Is TabPageComp Then
			RadioButtonCompTop.Checked = True
		Else
			RadioButtonLandTop.Checked = True
		End If
	End Sub

	Private Sub TextBoxPitch_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxPitch.TextChanged
		ComponentChanged()
	End Sub

	Private Sub TextBoxPins_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxPins.TextChanged
		ComponentChanged()
	End Sub

	Private Sub CheckBoxPullback_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxPullback.CheckedChanged
		'used by Reset, SON_Load
		
		If CheckBoxPullback.Checked = True Then
			
			TextBoxPullback.TabStop = True
			
			' With pullback checked, the pullback panel moves down from y 80 to y 104, the side
			' label reads "Periphery", and the toe/heel and periphery panels appear.
			PanelCompPullback.Location = New System.Drawing.Point(16, 104)
			LabelSide.Text = "Periphery"
			PanelEnvironToeHeel.Visible = True
			PanelSolderJointPeriphery.Visible = True
			PanelSolderJointToeHeel1.Visible = True
		Else
			TextBoxPullback.TabStop = False
			
			PanelCompPullback.Location = New System.Drawing.Point(16, 80)
			LabelSide.Text = "Side"
			PanelEnvironToeHeel.Visible = False
			PanelSolderJointPeriphery.Visible = False
			PanelSolderJointToeHeel1.Visible = False
		End If
		
		' While PlotEnabled is False, as during the load defaults, only the layout changes.
		' Otherwise the demo is redrawn, the inputs are reset and the list is emptied.
		If PlotEnabled = False Then
			Exit Sub
		Else
			Demo()
			Reset()
			' Items.Clear removes the items and keeps the columns, as in the search.
			ListView1.Items.Clear()
		End If
	End Sub

	Private Sub TextBoxPullback_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxPullback.TextChanged
		ComponentChanged()
	End Sub

	Private Sub TextBoxL1min_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxAmin.TextChanged
		ComponentChanged()
	End Sub

    Private Sub TextBoxL1max_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxAmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxL2min_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ComponentChanged()
    End Sub

    Private Sub TextBoxL2max_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ComponentChanged()
    End Sub

    Private Sub TextBoxW1min_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxW1min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW1max_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxW1max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW2min_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxW2min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW2max_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxW2max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxT1min_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxT1min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxT1max_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxT1max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub CheckBoxTab_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CheckBoxTab.CheckedChanged
        ' The second-tab fields (T2, W2, X2, Y2) are shown only while the tab box is checked.
        If CheckBoxTab.Checked = True Then
            LabelT2.Visible = True
            TextBoxT2min.Visible = True
            TextBoxT2max.Visible = True
            LabelW2.Visible = True
            TextBoxW2min.Visible = True
            TextBoxW2max.Visible = True
            LabelX2.Visible = True
            txtX2.Visible = True
            LabelY2.Visible = True
            txtY2.Visible = True
        Else
            LabelT2.Visible = False
            TextBoxT2min.Visible = False
            TextBoxT2max.Visible = False
            LabelW2.Visible = False
            TextBoxW2min.Visible = False
            TextBoxW2max.Visible = False
            LabelX2.Visible = False
            txtX2.Visible = False
            LabelY2.Visible = False
            txtY2.Visible = False
        End If

        ' Toggling the tab box invalidates the result like any component edit, and the part is
        ' redrawn only when plotting is enabled.
        ComponentChanged()
        If PlotEnabled Then DrawObject()

    End Sub

    Private Sub TextBoxT2min_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxT2min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxT2max_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxT2max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxAmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ComponentChanged()
    End Sub

    Private Sub TextBoxBmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxBmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxHmax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TextBoxHmax.TextChanged
        ComponentChanged()
    End Sub

    ''' <summary>
    ''' Any component edit clears the land pattern, marks the input as not coming from a local
    ''' search, and turns off calculation and the settings and environment groups until OK is used
    ''' again.
    ''' </summary>
    Public Sub ComponentChanged()
        ResetLandPattern()
        ButtonReset.Enabled = True
        InputFromLocalSearch = False
        CalculateEnabled = False
        ' OK is enabled when the component panel is locked. When the panel is enabled, OK is
        ' enabled only with the calculator option on.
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

    Private Sub ButtonDemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        SetUpForView()
        Demo()
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' EnableLoad stays False for the whole search and is set back to True on both exits.
        EnableLoad = False
        SetUpForSearch()
        ResetProcess()
        If MainForm1.OptionCalculator = False Then PanelComponent.Enabled = False

        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' OldSearchStr is taken before GetSearchStr builds the new string, so the test below
            ' compares the previous search with the current one.
            OldSearchStr = NewSearchStr
            GetSearchStr()
            If FatalError Then EnableLoad = True : Exit Sub
            ' The list is reused only when the search string and library are both unchanged, a
            ' library has been searched before (LastLibIndex is not -1), and CheckFileStatus does
            ' not report 1. Otherwise the list is cleared and searched again.
            If OldSearchStr = NewSearchStr And LastLibIndex = ComboBoxLibrary.SelectedIndex _
                    And LastLibIndex <> -1 And Not ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then

                Dim i As Integer
                For i = 0 To ListView1.Items.Count - 1

                    ' The first row whose land name column equals SearchLandName is selected and
                    ' loaded. Any later matches are ignored.
                    If ListView1.Items(i).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items(i).Selected = True
                        LItem = ListView1.Items(i)
                        GetOnePart()
                        Exit For
                    End If
                Next i

            Else
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()

            End If

            ListView1.Select()
        End If

        ' With no row selected, the preview shows "Nothing Selected" instead of a drawing.
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If
        EnableLoad = True
    End Sub

    Private Sub ComboBoxLibrary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBoxLibrary.Click

        ' Clicking the library list clears FatalError left by an earlier search or load.
        FatalError = False
    End Sub
End Class
