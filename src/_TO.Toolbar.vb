' Drives the _TO form: its start-up, the toolbar, choosing a library, searching it, and the
' component text boxes, which all reset the calculated land pattern. Start-up fills the library
' combo, records the list columns and enables controls for one of three modes. Searches run
' through GetSearchStr, which builds a tab-joined key from the inputs, and GoSearch. The class
' flags Enableload and FatalError tie the handlers together: while Enableload is false, list and
' combo events do nothing, and while FatalError is set, GetSearchStr returns at once. With several
' rows selected, the Dry Run button batch-exports them to CAD, decal and part files.
Imports office = Microsoft.Office.Core
Imports VB = Microsoft.VisualBasic

Partial Public Class _TO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the form in a fixed order: the column arrays and library list are ready before Reset
    ''' runs, and the mode-specific enabling comes last so it overrides any earlier defaults.
    ''' </summary>
    Private Sub TO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AItem As Integer
        Dim AStr As String

        CalculateEnabled = False
        SetUpForView()

        Me.Show()

        ProgressBar1.Visible = False

        ' Multi-selection, and with it batch export, is only possible in the ZENVEREX version.
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If

        LabelOutside.Text = "Toe"
        LabelInside.Text = "Heel"
        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False

        ' ReDim to Columns.Count gives Count + 1 slots, because the arrays are read from index 1.
        ' For example, with 5 columns, indices 1 to 5 hold the headers and index 0 is unused.
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)

        NumberofAttributes = ListView1.Columns.Count
        For AItem = 0 To ListView1.Columns.Count - 1
            Attributes(AItem + 1) = ListView1.Columns(AItem).Text.ToUpper
            ColumnText(AItem + 1) = ListView1.Columns(AItem).Text
        Next

        ' Runs while Enableload is still unset, and SelectLibrary clears and restores Enableload
        ' itself, so filling the combo here does not start a search.
        SelectLibrary()

        ' The view check boxes are set while PlotEnabled is false, and it is turned on only after
        ' the last radio button is set.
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

        ' Three start modes. Input from a search locks the component, settings and environment
        ' inputs and checks the land data. Otherwise the component inputs are open, and the
        ' calculator option also enables Preferences and the demo button.
        If MainForm1.InputFromSearch Then
            If FatalError Then Me.Hide()
            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
            ' VerifyTO returns an empty string when there is nothing to report; any other text is
            ' shown together with the version and build date.
            AStr = ModuleTOCalc.TOCalc.VerifyTO
            If AStr <> "" Then
                ModuleMessages.Messages.MessageLandDifference(ModuleTOCalc.TOCalc.SWVersion, ModuleTOCalc.TOCalc.BuildDate, AStr)
            End If

        ElseIf Not MainForm1.OptionCalculator Then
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

    End Sub
    ''' <summary>
    ''' When the form regains focus, checks whether the loaded library file has changed on disk. It
    ''' offers a reload only while the local search panel is showing.
    ''' </summary>
    Private Sub TO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim Answer As MsgBoxResult

        If PFileName <> "" Then
            ' A CheckFileStatus result of 1 is the changed-file case; every other value is treated
            ' as unchanged.
            If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                If GroupBoxSearch.Visible = True Then 'local search
                    Answer = MsgBox("File " & PFileName & " has changed." & vbCrLf & _
                    "Would you like to re-load this file?", MsgBoxStyle.YesNo)

                    If Answer = MsgBoxResult.Yes Then
                        ClearInputs()
                        GetSearchStr()
                        If FatalError Then Exit Sub
                        ' OldSearchStr is made equal to the new key before GoSearch, matching what
                        ' ComboBoxLibrary_SelectedIndexChanged does.
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dispatches on the button's position in ToolBar1.Buttons, so reordering the toolbar buttons
    ''' changes which case runs.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Dim CADFile As Object
        Dim DecalFile As Object
        Dim PartFile As Object
        Dim CADFso As Object
        Dim DecalFso As Object
        Dim PartFso As Object
        Dim CADStream As String
        Dim PartLine As String
        Dim DecalText As String
        Dim EncryptedPart As String
        Dim nm As String
        Dim ColumnIndex As Integer
        Dim NumSelected As Integer
        Dim LandNameColumn As Integer
        Dim ProcessColumn As Integer
        Dim ComponentColumn As Integer

        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 'Print
                On Error GoTo Errorhandler
                ' PrintDocument margins are in hundredths of an inch, so these give a 1.5 inch
                ' left margin and 0.25 inch on the other sides.
                With PrintDocument1.DefaultPageSettings.Margins
                    .Left = 150
                    .Top = 25
                    .Right = 25
                    .Bottom = 25
                End With
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1
                ' PageNumber is reset to 0 before each print run.
                PageNumber = 0

                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                If PageSetupDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

                PrintDocument1.Print()
' Reached both after a successful print and after an error, so Home() always runs. Err.Number is
' non-zero only when printing failed.
Errorhandler:
                If Err.Number <> 0 Then MsgBox("Printing failed: " & Err.Description, MsgBoxStyle.Exclamation)
                Home()
            Case 1 'Wizard
                'empty case
            Case 2 'Dry Run

                ' BuildBatch is true only when ListView1_SelectedIndexChanged last saw more than
                ' one selected row; otherwise the wizard just opens for the single part.
                If MainForm1.BuildBatch Then
                    ' The selection is captured before the wizard opens. The loop below then
                    ' exports this captured list.
                    LItems = ListView1.SelectedItems
                    ModuleMessages.Messages.MessageWizBatch()
                    Wiz1_IO.dfltAssyTextH = 0
                    RaiseEvent OpenTOWizard()
                    Me.Activate()
                    ' The batch proceeds only if the wizard left SaveBatch set. Otherwise nothing
                    ' is written.
                    If Not MainForm1.SaveBatch Then Exit Sub

                    ModuleWizard.Wizard.PartFileName = PFileName
                    ' From here on a failing statement, including file creation and writes, is
                    ' reported and skips to the cleanup.
                    On Error GoTo BatchError
                    ' Decal and part files are created, with overwrite, only when a target system
                    ' was chosen, and the CAD file only when a CAD file name was given. Each later
                    ' write checks the same condition.
                    If Wiz1_IO.TargetSystem <> "" Then
                        DecalFso = CreateObject("scripting.filesystemobject")
                        PartFso = CreateObject("scripting.filesystemobject")
                        PartFile = PartFso.createtextfile(Wiz1_IO.PartFilename, True)
                        DecalFile = DecalFso.createtextfile(Wiz1_IO.DecalFilename, True)
                        DecalFile.write(ModuleWizard.Wizard.DecalFileHeader)
                        PartFile.write(ModuleWizard.Wizard.PartTypeFileHeader)
                    End If
                    If Wiz1_IO.CADFilename <> "" Then
                        CADFso = CreateObject("scripting.filesystemobject")
                        CADFile = CADFso.createtextfile(Wiz1_IO.CADFilename, True)
                        CADFile.writeline(ModuleWizard.Wizard.CADDataFileHeader4)
                    End If

                    Cursor = Cursors.WaitCursor
                    ProgressBar1.Visible = True

                    NumSelected = LItems.Count
                    Wiz1_IO.NumberOfParts = 0


                    ' Finds the columns by header text. A value of -1 means the header is absent.
                    LandNameColumn = -1
                    ComponentColumn = -1
                    ProcessColumn = -1
                    For ColumnIndex = 0 To ListView1.Columns.Count - 1 Step 1
                        nm = ListView1.Columns(ColumnIndex).Text
                        If nm.ToUpper = ".COMPONENT" Then
                            ComponentColumn = ColumnIndex
                        ElseIf nm.ToUpper = ".PROCESS" Then
                            ProcessColumn = ColumnIndex
                        ElseIf nm.ToUpper = "LAND PATTERN" Then
                            LandNameColumn = ColumnIndex
                        End If
                    Next
                    ' Builds the CAD header row. Example: columns .Component, Land Pattern and
                    ' Pitch give ".Component<tab>.Process<tab>.Land<tab>Land Pattern<tab>Pitch".
                    ' The Land Pattern column is kept, because only .Component, .Process and .Land
                    ' are excluded.
                    If ComponentColumn > -1 Then
                        CADStream = ".Component" & vbTab
                    End If
                    ' .Process and .Land are always named, as every row writes them.
                    CADStream = CADStream & ".Process" & vbTab
                    CADStream = CADStream & ".Land" & vbTab

                    For ColumnIndex = 0 To ListView1.Columns.Count - 1 Step 1
                        nm = ListView1.Columns(ColumnIndex).Text
                        If Not (nm.ToUpper = ".COMPONENT") And Not (nm.ToUpper = ".PROCESS") And Not (nm.ToUpper = ".LAND") Then
                            CADStream = CADStream & nm & vbTab
                        End If
                    Next
                    ' Each name was appended with a trailing tab, so the last tab is dropped
                    ' before the line end.
                    ColumnIndex = CADStream.LastIndexOf(ControlChars.Tab)      ' find last tab in stream
                    CADStream = CADStream.Remove(ColumnIndex, 1)

                    CADStream = CADStream & vbCrLf


                    If Wiz1_IO.CADFilename <> "" Then
                        CADFile.write(CADStream)
                    End If

                    ' Process data is parsed once before the loop, and AssignProcess applies it to
                    ' each part.
                    ParseProcess()
                    For Each LItem In LItems
                        Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1
                        ' Progress is a percentage of the parts that can still succeed. Example:
                        ' with 4 selected and the 2nd failing, the count and total drop to 1 and
                        ' 3, so the bar reads 25, 50, 66 and then 100.
                        ProgressBar1.Value = 100 * (Wiz1_IO.NumberOfParts / NumSelected)
                        ZENVEREXComponent = LItem.SubItems(ComponentColumn).Text
                        ExtractZENVEREXPart()
                        If FatalError Then
                            NumSelected = NumSelected - 1
                            Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
                        Else
                            AssignProcess()
                            SetEnvironment()
                            CalculateEnabled = True
                            Calculate()
                            DecalText = LItem.SubItems(LandNameColumn).Text
                            ' The last character of the row's land pattern name is replaced by the
                            ' current TOCalc.Environment. For example, "SOIC8N" with environment
                            ' "M" becomes "SOIC8M". The same name is used for the part.
                            ModuleWizard.Wizard.AsciiDecalName = DecalText.Remove(DecalText.Length - 1, 1) & ModuleTOCalc.TOCalc.Environment
                            ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
                            ' txtDecal is cleared before TOWizard, so each write below holds only
                            ' this part's decal text.
                            ModuleWizard.Wizard.txtDecal = ""
                            ModuleWizard.Wizard.TOWizard()
                            If Wiz1_IO.TargetSystem <> "" Then
                                DecalFile.write(ModuleWizard.Wizard.txtDecal)
                            End If
                            EncryptedPart = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
                            ' The row starts with the encrypted component, the process and the
                            ' land, followed by every other column in header order. The Land
                            ' Pattern column carries the new decal name instead of the listed one.
                            PartLine = EncryptedPart & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & _
                                ModuleWizard.Wizard.ZENVEREXLand & vbTab
                            For ColumnIndex = 0 To ListView1.Columns.Count - 1 Step 1
                                nm = ListView1.Columns(ColumnIndex).Text.Trim
                                If Not (nm.ToUpper = ".COMPONENT") And Not (nm.ToUpper = ".PROCESS") And Not (nm.ToUpper = ".LAND") Then
                                    If ColumnIndex = LandNameColumn Then
                                        PartLine = PartLine & ModuleWizard.Wizard.AsciiDecalName & vbTab
                                    Else
                                        PartLine = PartLine & LItem.SubItems(ColumnIndex).Text & vbTab
                                    End If
                                End If

                            Next


                            If Wiz1_IO.TargetSystem <> "" Then
                                ' Updates the part with NoAttributes set to 1, then appends its
                                ' part-type text.
                                ModuleWizard.Wizard.NoAttributes = 1
                                ModuleWizard.Wizard.UpdatePart()
                                PartFile.write(ModuleWizard.Wizard.txtPartType)
                            End If
                            If Wiz1_IO.CADFilename <> "" Then
                                ' As in the header row, the trailing tab is removed and a line end
                                ' added before writing.
                                ColumnIndex = PartLine.LastIndexOf(ControlChars.Tab)      ' find last tab in stream
                                PartLine = PartLine.Remove(ColumnIndex, 1)
                                PartLine = PartLine & vbCrLf
                                CADFile.write(PartLine)
                            End If
                        End If
                    Next
                    ProgressBar1.Visible = False
                    Me.Refresh()
                    If Wiz1_IO.CADFilename <> "" Then
                        CADFile.close()
                    End If
                    If Wiz1_IO.TargetSystem <> "" Then
                        ' Both files end with "*END*" and are closed before Translate is called.
                        DecalFile.write("*END*")
                        PartFile.write("*END*")
                        DecalFile.close()
                        PartFile.close()
                        Wiz1_IO.Translate()
                    End If
                    ' Skips the error handler on success.
                    GoTo BatchDone
BatchError:
                    ModuleMessages.Messages.MessageErrorFileSave()
                    ' Resume leaves the error state and continues at the cleanup, so a failed
                    ' write still restores the form.
                    Resume BatchDone
BatchDone:

                    ' From here, errors are ignored so that every cleanup step still runs.
                    On Error Resume Next
                    SetUpForSearch()
                    ListView1.Select()
                    Cursor = Cursors.Default
                    ProgressBar1.Visible = False
                    ToolBarButtonWizard.Enabled = True
                Else
                    RaiseEvent OpenTOWizard()
                End If
            Case 3 'Help
                RaiseEvent TOWeb()

            Case 4 'Web
                'empty
            Case 5 'Preferences
                ' After preferences change, the library list and process data are reloaded.
                RaiseEvent OpenTOPref()
                SelectLibrary()
                ParseProcess()
                If FatalError Then Exit Sub
        End Select

    End Sub
    ''' <summary>
    ''' Fills ComboBoxLibrary from the session library list and preselects the library named in
    ''' TOlib, without triggering a search.
    ''' </summary>
    Public Sub SelectLibrary()

        Dim TokenDelimiters() As Char
        Dim n As Integer
        Dim TokenFile As Object
        Dim i As Integer
        Dim SearchStrArray() As String
        Dim SearchString As String
        Dim TOSearchString As String

        ' Every occurrence of the key prefix is stripped, leaving the plain ";"-separated paths.
        SearchString = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        TOSearchString = MainForm1.TOlib.Replace("TOLib=", "")

        ReDim TokenDelimiters(0)
        TokenDelimiters(0) = ";"
        n = 0
        i = n

        ' Splitting on ";" gives one token a library. Empty tokens are not added to the list.
        SearchStrArray = SearchString.Split(TokenDelimiters)
        ComboBoxLibrary.Items.Clear()
        ' Index 0 is always the placeholder, so library k sits at index k. Other handlers rely on
        ' SelectedIndex > 0 meaning a real library.
        ComboBoxLibrary.Items.Add("Select a library")
        For Each TokenFile In SearchStrArray
            SearchString = TokenFile.ToString
            If SearchString <> "" Then
                n = n + 1
                ComboBoxLibrary.Items.Add(TokenFile)
                ' Example: "LibFile=a.lib;;b.lib" with "TOLib=b.lib" lists a.lib and b.lib and
                ' selects index 2. If TOlib matches nothing, the placeholder stays selected; if it
                ' matches more than once, the last match wins.
                If SearchString = TOSearchString Then
                    i = n
                    OldSearchStr = "@"

                End If
            End If

        Next

        ' Enableload is false during this assignment, so ComboBoxLibrary_SelectedIndexChanged
        ' returns without searching.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = i
        Enableload = True

    End Sub
    ''' <summary>
    ''' Switches the top view to match the tab: component view for the component tab, land view for
    ''' any other tab.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Each dimension box routes to ComponentChanged, so any edit invalidates the current land
    ''' pattern.
    ''' </summary>
    Private Sub TextBoxPins_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPins.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxPitch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPitch.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxLmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLmin.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxLmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxW1min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1min.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxW1max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1max.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxT1min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT1min.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxT1max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT1max.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxT2min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT2min.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxT2max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT2max.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxW2min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW2min.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxW2max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW2max.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxT3min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT3min.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxAmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ComponentChanged()
    End Sub
    Private Sub TextBoxAmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxBmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxHmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHmax.TextChanged
        ComponentChanged()
    End Sub
    ''' <summary>
    ''' Called after any component input edit. It clears the land pattern and marks the input as
    ''' manual rather than from a local search. It then locks settings, environment and Calculate,
    ''' so the input must be confirmed again before recalculating.
    ''' </summary>
    Public Sub ComponentChanged()
        ResetLandPattern()
        ButtonReset.Enabled = True
        InputFromLocalSearch = False
        ' With the component panel enabled, OK is enabled only in calculator mode. With the panel
        ' disabled, OK is always enabled.
        If PanelComponent.Enabled Then
            If MainForm1.OptionCalculator Then ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = True
        End If
        'Make this not jump around
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False

        ButtonCalculate.Enabled = False
    End Sub
    ''' <summary>
    ''' Switches to the view layout before running the demo.
    ''' </summary>
    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        SetUpForView()
        Demo()

    End Sub
    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub
    ''' <summary>
    ''' Searches the selected library with the current inputs. It reuses the loaded list when
    ''' nothing relevant has changed. Enableload stays false throughout, so selection changes made
    ''' here do not reach ListView1_SelectedIndexChanged.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim ItemNum As Integer
        Dim NumItems As Integer
        Enableload = False

        SetUpForSearch()

        ResetProcess()

        'Give initial condition for search
        If Not MainForm1.OptionCalculator Then
            PanelComponent.Enabled = False
        End If

        ' Index 0 is the placeholder, so no search runs without a real library.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            OldSearchStr = NewSearchStr
            GetSearchStr()
            ' Enableload must be restored before leaving, or later list and combo events would be
            ' ignored.
            If FatalError Then Enableload = True : Exit Sub
            ' The list is reused only if the search key, the library index and the file on disk
            ' are all unchanged. Then the row whose land name matches SearchLandName is reselected
            ' (only the first match), and LItem is set before GetOnePart.
            If OldSearchStr = NewSearchStr And
            LastLibIndex = ComboBoxLibrary.SelectedIndex And LastLibIndex <> -1 And
                ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) <> 1 Then
                NumItems = ListView1.Items.Count
                For ItemNum = 0 To NumItems - 1
                    If ListView1.Items.Item(ItemNum).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items(ItemNum).Selected = True
                        LItem = ListView1.Items(ItemNum)
                        GetOnePart()

                        Exit For
                    End If
                Next
            Else
                ' Anything changed, so the list is cleared and rebuilt by a fresh search.
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch() 'local search for component

            End If
            ListView1.Select()
        End If

        ' The preview shows "Nothing Selected" when no row is selected and draws the selected part
        ' otherwise.
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If
        Enableload = True
    End Sub

    Private Sub ComboBoxLibrary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
        'Makes sure that library is checked even if it is same index as before
        FatalError = False

    End Sub

    ''' <summary>
    ''' Runs a search as soon as a real library is picked, unless Enableload is false. Choosing the
    ''' placeholder clears the list view and PFileName, which also stops TO_Activated from checking
    ''' for file changes.
    ''' </summary>
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        'Search
        If Not Enableload Then Exit Sub
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ' ListView.Clear removes the columns as well as the items.
            ListView1.Clear()

            PFileName = ""
        Else
            GetSearchStr()
            If FatalError Then Exit Sub
            OldSearchStr = NewSearchStr
            GoSearch()
        End If
    End Sub
    ''' <summary>
    ''' Checks that the selected library file exists and builds the search key NewSearchStr. Callers
    ''' check FatalError afterwards.
    ''' </summary>
    Public Sub GetSearchStr()
        Dim FilePath As String
        ' While FatalError is set, this returns at once. That is why ComboBoxLibrary_Click clears
        ' it before a new choice.
        If FatalError Then Exit Sub
        FatalError = False
        FilePath = ComboBoxLibrary.SelectedItem.ToString
        If Not System.IO.File.Exists(FilePath) Then
            ModuleMessages.Messages.MessageFileNotFound(FilePath)
            FatalError = True
            ' Reverting the combo raises SelectedIndexChanged again. That nested call returns
            ' immediately because FatalError is already true.
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If
        ' The key joins 13 inputs with tabs: pitch, pins, L, T1, W1, T2 (min and max), then Amax,
        ' Bmax and Hmax. W2, T3 and Amin are not part of it, so editing them alone does not force
        ' ButtonSearch to search again.
        NewSearchStr = TextBoxPitch.Text & vbTab & TextBoxPins.Text & vbTab & TextBoxLmin.Text & vbTab & _
                TextBoxLmax.Text & vbTab & TextBoxT1min.Text & vbTab & TextBoxT1max.Text & vbTab & _
                 TextBoxW1min.Text & vbTab & _
                    TextBoxW1max.Text & vbTab & TextBoxT2min.Text & vbTab & TextBoxT2max.Text & vbTab & TextBoxAmax.Text & vbTab & TextBoxBmax.Text & vbTab & _
                    TextBoxHmax.Text

    End Sub
    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()

    End Sub
    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub
    ''' <summary>
    ''' Updates the preview and batch state from the selection. The Web button is disabled on every
    ''' change, even while Enableload is false.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim SelectCount As Integer

        ToolBarButtonWeb.Enabled = False
        If Not Enableload Then Exit Sub

        LItems = ListView1.SelectedItems
        SelectCount = 0
        ' The loop counts the selected rows and leaves the shared LItem on the selected row, which
        ' GetOnePart uses when exactly one row is selected.
        For Each LItem In LItems
            SelectCount = SelectCount + 1
        Next

        ' BuildBatch is true only for a multi-row selection; it is cleared again when zero or one
        ' row is selected.
        MainForm1.BuildBatch = False
        If SelectCount = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf SelectCount > 1 Then
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True

            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If

    End Sub
End Class
