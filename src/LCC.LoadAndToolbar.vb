' Drives the component land-pattern form: startup, toolbar actions, library selection, search
' input and list selection. Load sets up display defaults, column attribute arrays and the library
' list, then enables control groups according to how the form was opened. Every edit to a
' component dimension goes through ComponentChanged, which drops the current land pattern and
' disables calculation until it is redone. Selecting a library or pressing Search builds a
' tab-joined search string with GetSearchStr and runs GoSearch only when the search, library or
' file has changed. The shared flags Enableload and FatalError gate the handlers: Enableload is
' cleared while code changes selections itself, and FatalError stops later steps once a step
' fails.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.IO
Partial Public Class LCC
	Inherits System.Windows.Forms.Form

    Private Sub LCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' CalculateEnabled is set False again after Show, so calculation starts disabled whatever
        ' runs while the form is first shown.
        CalculateEnabled = False
        SetUpForView()
        Me.Show()
        ProgressBar1.Visible = False
        CalculateEnabled = False
        ' Multiple selection, and with it batch export, is only offered in the ZENVEREX version.
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If

        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False

        ' The arrays are sized Count, giving indices 0 to Count, and the loop fills 1 to Count, so
        ' index 0 stays unused. With 5 columns, Attributes(1) gets the upper-cased header of
        ' column 0 and ColumnText(1) keeps its original case.
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)

        NumberofAttributes = ListView1.Columns.Count
        Dim I As Integer
        For I = 0 To ListView1.Columns.Count - 1
            Attributes(I + 1) = ListView1.Columns(I).Text.ToUpper
            ColumnText(I + 1) = ListView1.Columns(I).Text
        Next I

        ' SelectLibrary clears Enableload around its own SelectedIndex change, so filling the
        ' library list here starts no search.
        SelectLibrary()

        ' PlotEnabled is held False while the display check boxes and the top-view radio button
        ' take their defaults. It is set True before the single Reset and Redraw below.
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
        Redraw()

        ' There are three start modes. Opened from a search, every input and settings group is
        ' locked and the land check runs. Without the calculator option, only component entry is
        ' open. With the calculator option, component entry is open and the preferences button and
        ' demo button are also offered.
        If MainForm1.InputFromSearch Then
            If FatalError Then
                Me.Hide()
            End If
            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            ComboBoxEnvironment.Enabled = False
            GroupBoxEnvironment.Enabled = False

            Dim strMessage As String

            ' VerifyLCC returns an empty string when there is nothing to report. Any other text is
            ' shown together with the version and build date.
            strMessage = ModuleQuadCalc.QuadCalc.VerifyLCC()
            If strMessage <> "" Then
                ModuleMessages.Messages.MessageLandDifference(ModuleQuadCalc.QuadCalc.SWVersion, ModuleQuadCalc.QuadCalc.BuildDate, strMessage)
            End If

        ElseIf MainForm1.OptionCalculator = False Then

            GroupBoxComponent.Enabled = True
            PanelComponent1.Enabled = True
            PanelComponent2.Enabled = True
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False

        Else

            GroupBoxComponent.Enabled = True
            PanelComponent1.Enabled = True
            PanelComponent2.Enabled = True
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
            ToolBarButtonPref.Enabled = True
            ButtonDemo.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' A reload is offered only when a library file is loaded, CheckFileStatus returns 1 for the
    ''' stored write time, and the search panel is showing. Setting OldSearchStr to the fresh string
    ''' before GoSearch records that this search has been run.
    ''' </summary>
    Private Sub LCC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If PFileName <> "" Then
            If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                If GroupBoxSearch.Visible Then
                    Dim I As MsgBoxResult
                    I = MsgBox("File " & PFileName & " has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If I = vbYes Then
                        ClearInputs()
                        GetSearchStr()
                        If FatalError Then
                            Exit Sub
                        End If
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The branch is chosen by button position: 0 prints, 1 and 4 do nothing, 2 runs the wizard or
    ''' batch export, 3 raises the web event, and 5 opens preferences. Reordering ToolBar1.Buttons
    ''' changes which action each button runs.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Dim strComponentString As String

        ' These are late-bound text streams from the scripting FileSystemObject. This works
        ' because Option Strict is Off.
        Dim DecalFileNumber, PartTypeFileNumber, CADFileNumber As Object
        Dim Counter As Integer
        Dim CommaPosition As Integer
        Dim strHeaderString As String

        Select Case ToolBar1.Buttons.IndexOf(e.Button)


            Case 0


                ' Success and errors both fall through to ErrHandlerr, which reports an error, so Home
                ' runs after every print attempt. Only a cancelled page setup returns without it.
                On Error GoTo ErrHandlerr

                ' PrintDocument margins are in hundredths of an inch, so the left margin is 1.5
                ' inches and the others are 0.25 inch.
                PrintDocument1.DefaultPageSettings.Margins.Left = 150
                PrintDocument1.DefaultPageSettings.Margins.Top = 25
                PrintDocument1.DefaultPageSettings.Margins.Right = 25
                PrintDocument1.DefaultPageSettings.Margins.Bottom = 25


                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1
                ' PageNumber restarts at 0 for each print job.
                PageNumber = 0
                ' The page setup dialog edits the document's default settings, and its result is
                ' copied back only when the dialog is not cancelled.
                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                Dim DR As DialogResult = PageSetupDialog1.ShowDialog()
                If (DR = Windows.Forms.DialogResult.Cancel) Then
                    Exit Sub
                End If
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                PrintDocument1.Print()


ErrHandlerr:
                If Err.Number <> 0 Then MsgBox("Printing failed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
                Call Home()

            Case 1
                'Preview


            Case 2

                ' BuildBatch is set by ListView1_SelectedIndexChanged only when more than one row
                ' is selected. Otherwise the wizard event is raised for the current part alone.
                If MainForm1.BuildBatch Then

                    ' LItems keeps the selected rows that the batch loop below walks through.
                    LItems = ListView1.SelectedItems
                    Call ModuleMessages.Messages.MessageWizBatch()

                    Wiz1_IO.dfltAssyTextH = 0.0

                    RaiseEvent OpenLCCWizard()

                    ' The wizard event handler returns before this point. If SaveBatch is False,
                    ' the batch ends here and no output file has been created.
                    Me.Activate()
                    If MainForm1.SaveBatch = False Then
                        Exit Sub
                    End If

                    ModuleWizard.Wizard.PartFileName = PFileName


                    ' From here on, a runtime error in this handler is reported and ends the batch
                    ' at the cleanup below.
                    On Error GoTo SaveErrors
                    ' A non-empty TargetSystem creates the decal file and the part-type file, and
                    ' a non-empty CADFilename creates the CAD data file. Either group, both or
                    ' neither may be written.
                    If Wiz1_IO.TargetSystem <> "" Then
                        Dim fso, FileNumber As Object
                        fso = CreateObject("scripting.filesystemobject")
                        FileNumber = CreateObject("scripting.filesystemobject")
                        ' Passing True to createtextfile overwrites any existing file of that
                        ' name.
                        PartTypeFileNumber = FileNumber.createtextfile(Wiz1_IO.PartFilename, True)
                        DecalFileNumber = fso.createtextfile(Wiz1_IO.DecalFilename, True)

                        DecalFileNumber.write(ModuleWizard.Wizard.DecalFileHeader)
                        PartTypeFileNumber.write(ModuleWizard.Wizard.PartTypeFileHeader)

                    End If

                    If Wiz1_IO.CADFilename <> "" Then
                        Dim fso As Object
                        fso = CreateObject("scripting.filesystemobject")
                        CADFileNumber = fso.createtextfile(Wiz1_IO.CADFilename, True)
                        CADFileNumber.writeline(ModuleWizard.Wizard.CADDataFileHeader4)

                    End If

                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ProgressBar1.Visible = True
                    Dim TotalNumberofParts As Integer
                    TotalNumberofParts = LItems.Count
                    Wiz1_IO.NumberOfParts = 0
                    ' Column indices stay -1 until a header matches case-insensitively. The land
                    ' column is found by the header "LAND PATTERN", not ".LAND".
                    Dim LandColumn As Integer = -1
                    Dim ComponentColumn As Integer = -1
                    Dim ProcessColumn As Integer = -1

                    Dim ColumnCheck As String

                    For Counter = 0 To ListView1.Columns.Count - 1

                        ColumnCheck = ListView1.Columns(Counter).Text

                        If ColumnCheck.ToUpper = ".COMPONENT" Then
                            ComponentColumn = Counter
                        ElseIf ColumnCheck.ToUpper = ".PROCESS" Then
                            ProcessColumn = Counter
                        ElseIf ColumnCheck.ToUpper = "LAND PATTERN" Then
                            LandColumn = Counter
                        End If
                    Next Counter

                    ' The header is ".Component" (only when that column exists), then ".Process"
                    ' and ".Land", then every other header. Columns ".Component", "Land Pattern"
                    ' and "Pitch" give ".Component", ".Process", ".Land", "Land Pattern" and
                    ' "Pitch", joined by tabs.
                    If ComponentColumn > -1 Then
                        strHeaderString = ".Component" & vbTab
                    End If
                    strHeaderString = strHeaderString & ".Process" & vbTab

                    strHeaderString = strHeaderString & ".Land" & vbTab

                    For Counter = 0 To ListView1.Columns.Count - 1

                        ColumnCheck = ListView1.Columns(Counter).Text

                        If ColumnCheck.ToUpper = ".COMPONENT" Or ColumnCheck.ToUpper = ".PROCESS" Or ColumnCheck.ToUpper = ".LAND" Then
                        Else
                            strHeaderString = strHeaderString & ColumnCheck & vbTab
                        End If
                    Next Counter

                    ' The header always ends with the tab added after ".Land" or a later column.
                    ' Removing the last tab leaves no trailing separator before the line break.
                    CommaPosition = strHeaderString.LastIndexOf(ControlChars.Tab)
                    strHeaderString = strHeaderString.Remove(CommaPosition, 1)
                    strHeaderString = strHeaderString & vbCrLf

                    If Wiz1_IO.CADFilename <> "" Then
                        CADFileNumber.write(strHeaderString)
                    End If

                    ' ParseProcess runs once, before any part is processed.
                    ParseProcess()

                    For Each LItem In LItems

                        Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1
                        ' The percentage is converted implicitly to an integer. The 3rd of 4 parts
                        ' gives 75, and the 1st of 3 gives 33.
                        ProgressBar1.Value = 100 * (Wiz1_IO.NumberOfParts / TotalNumberofParts)
                        ZENVEREXComponent = LItem.SubItems(ComponentColumn).Text
                        ExtractZENVEREXPart()

                        ' A part that ExtractZENVEREXPart cannot load is skipped. Both counts drop
                        ' by one, so NumberOfParts counts only parts that were written and the
                        ' progress stays proportional. With 4 parts and the 2nd failing, the next
                        ' part shows 2 of 3, which is 67.
                        If FatalError Then
                            TotalNumberofParts = TotalNumberofParts - 1
                            Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
                        Else

                            ' For each part, the process and environment are applied before
                            ' Calculate, and the wizard below works from that calculated result.
                            AssignProcess()
                            SetEnvironment()
                            CalculateEnabled = True
                            Calculate()

                            Dim Land As String
                            Land = LItem.SubItems(LandColumn).Text

                            ' The decal name drops the last character of the list's land text and
                            ' appends the environment. Land text "ABC123N" with Environment "M"
                            ' becomes "ABC123M". The part uses the same name.
                            ModuleWizard.Wizard.AsciiDecalName = Land.Remove(Land.Length - 1, 1) & ModuleQuadCalc.QuadCalc.Environment
                            ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName

                            ' txtDecal is emptied so that LCCWizard leaves only this part's decal
                            ' text to append to the decal file.
                            ModuleWizard.Wizard.txtDecal = ""


                            ModuleWizard.Wizard.LCCWizard()

                            If Wiz1_IO.TargetSystem <> "" Then
                                DecalFileNumber.write(ModuleWizard.Wizard.txtDecal)
                            End If

                            Dim PartFileHeader As String

                            ' The first field of each data row is the component encrypted with
                            ' ComponentPW, followed by the wizard's process and land.
                            PartFileHeader = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)

                            'this section starts the data file 
                            strComponentString = PartFileHeader & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab


                            ' Row fields skip the same three headers as the header line, so the
                            ' columns line up. The land pattern column carries the rebuilt decal
                            ' name instead of the list text.
                            For Counter = 0 To ListView1.Columns.Count - 1
                                ColumnCheck = ListView1.Columns(Counter).Text.Trim

                                If ColumnCheck.ToUpper = ".COMPONENT" Or ColumnCheck.ToUpper = ".PROCESS" Or ColumnCheck.ToUpper = ".LAND" Then
                                Else
                                    If Counter = LandColumn Then
                                        strComponentString = strComponentString & ModuleWizard.Wizard.AsciiDecalName & vbTab
                                    Else
                                        strComponentString = strComponentString & LItem.SubItems(Counter).Text & vbTab
                                    End If
                                End If
                            Next Counter

                            If Wiz1_IO.TargetSystem <> "" Then

                                ' NoAttributes is set to 1 before UpdatePart builds txtPartType
                                ' for this part.
                                ModuleWizard.Wizard.NoAttributes = 1
                                ModuleWizard.Wizard.UpdatePart()

                                PartTypeFileNumber.write(ModuleWizard.Wizard.txtPartType)

                            End If

                            ' As with the header, the trailing tab is removed and the row is ended
                            ' with a line break.
                            If Wiz1_IO.CADFilename <> "" Then
                                CommaPosition = strComponentString.LastIndexOf(ControlChars.Tab)
                                strComponentString = strComponentString.Remove(CommaPosition, 1)
                                strComponentString = strComponentString & vbCrLf
                                CADFileNumber.write(strComponentString)
                            End If
                        End If

                    Next

                    ProgressBar1.Visible = False
                    Me.Refresh()

                    ' The decal and part-type files each get an "*END*" marker and are closed
                    ' before Translate runs on them.
                    If Wiz1_IO.CADFilename <> "" Then
                        CADFileNumber.close()
                    End If
                    If Wiz1_IO.TargetSystem <> "" Then
                        DecalFileNumber.write("*END*")
                        PartTypeFileNumber.write("*END*")
                        DecalFileNumber.close()
                        PartTypeFileNumber.close()
                        Wiz1_IO.Translate()
                    End If
                    ' The normal path jumps past the error label. An error shows the save message,
                    ' and Resume SaveDone clears the error and continues at the cleanup.
                    GoTo SaveDone
SaveErrors:
                    ModuleMessages.Messages.MessageErrorFileSave()
                    Resume SaveDone

SaveDone:
                    ' Errors are ignored during cleanup, so the cursor, progress bar and wizard
                    ' button are restored even if an earlier step fails.
                    On Error Resume Next

                    Call SetUpForSearch()
                    ListView1.Select()

                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    ProgressBar1.Visible = False
                    ToolBarButtonWizard.Enabled = True

                Else
                    RaiseEvent OpenLCCWizard()
                End If

            Case 3

                RaiseEvent LCCWeb()


            Case 4
                'zenverex Help


            Case 5

                ' After preferences, the library list and process data are read again.
                ' ParseProcess can set FatalError.
                RaiseEvent OpenLCCPref()

                Call SelectLibrary()

                Call ParseProcess()
                If FatalError = True Then
                    Exit Sub
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Builds the library combo from the ";"-separated SessionLibFiles list. Replace removes every
    ''' "LibFile=" and "LCCLib=" prefix. With "LibFile=a.txt;b.txt" and "LCCLib=b.txt", the items
    ''' are the prompt, a.txt and b.txt, and item 2 is selected.
    ''' </summary>
    Sub SelectLibrary()

        Dim Delimiters() As Char
        Dim Temp As String
        Dim I As Integer
        Dim ActiveItem As Integer
        Dim libs() As String
        Dim ActiveLib As String

        Temp = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        ActiveLib = MainForm1.LCClib.Replace("LCCLib=", "")

        ReDim Delimiters(0)
        Delimiters(0) = ";"
        I = 0
        ActiveItem = I

        ' ";" splits entries, and empty tokens are skipped. Index 0 is the "Select a
        ' library" prompt, which stays selected when no entry equals the active library.
        libs = Temp.Split(Delimiters)
        Dim enumLibs As System.Collections.IEnumerator = libs.GetEnumerator()

        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")


        While enumLibs.MoveNext()
            Temp = enumLibs.Current.ToString()

            If Temp <> "" Then
                I = I + 1
                ComboBoxLibrary.Items.Add(enumLibs.Current)
                If Temp = ActiveLib Then
                    ActiveItem = I
                    ' The search string always contains tabs, so "@" never equals it, and the next
                    ' Search press for the active library runs a fresh search.
                    OldSearchStr = "@"
                End If
            End If

        End While

        ' With Enableload False, SelectedIndexChanged returns at once, so choosing the active
        ' library here loads nothing.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = ActiveItem
        Enableload = True

    End Sub

    ''' <summary>
    ''' The component tab switches to the component-top view, and any other tab switches to the
    ''' land-top view.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedTab Is TabPageComp Then
            Me.RadioButtonCompTop.Checked = True
        Else
            Me.RadioButtonLandTop.Checked = True
        End If
    End Sub

    Private Sub TextBoxPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPitch.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxPinsL1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsL1.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxPinsL2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsL2.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxPinsTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsTotal.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub RadioButtonPin1Top_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonPin1Top.CheckedChanged

        ' The second pad dimension is shown for pin 1 on top and hidden for pin 1 on the side. In
        ' both cases the component is then marked as changed.
        If RadioButtonPin1Top.Checked = True Then
            LabelPadY2.Visible = True
            txtY2.Visible = True
        End If

        Call ComponentChanged()

    End Sub

    Private Sub RadioButtonPin1Side_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonPin1Side.CheckedChanged

        If RadioButtonPin1Side.Checked = True Then
            LabelPadY2.Visible = False
            txtY2.Visible = False
        End If

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxL1min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxL1min.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxL1max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxL1max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxL2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxL2min.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxL2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxL2max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxW1min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW1min.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxW1max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW1max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxW2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxW2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxT1min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT1min.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxT1max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT1max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxT2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxT2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxHmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHmax.TextChanged

        Call ComponentChanged()

    End Sub

    ''' <summary>
    ''' Called after any component input changes. It clears the current land pattern and turns off
    ''' calculation, settings and environment until the part is set up again. OK is enabled when the
    ''' component panel is locked, or when it is open and the calculator option is on.
    ''' </summary>
    Sub ComponentChanged()

        Call ResetLandPattern()

        ButtonReset.Enabled = True
        InputFromLocalSearch = False
        CalculateEnabled = False
        If PanelComponent1.Enabled Then
            If MainForm1.OptionCalculator Then
                ButtonOK.Enabled = True
            End If
        Else
            ButtonOK.Enabled = True
        End If

        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False

    End Sub

    Private Sub ButtonDemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click

        Call SetUpForView()

        Call Demo()

    End Sub

    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReset.Click

        Call Reset()

    End Sub

    ''' <summary>
    ''' Enableload is set True again on every exit path here. A search or reselect happens only when
    ''' a real library (index above 0) is chosen. Afterwards the preview shows either "Nothing
    ''' Selected" or the drawn part.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click

        Enableload = False
        Call SetUpForSearch()
        Call ResetProcess()

        If MainForm1.OptionCalculator = False Then
            PanelComponent1.Enabled = False
            PanelComponent2.Enabled = False
        End If

        If ComboBoxLibrary.SelectedIndex > 0 Then

            ' OldSearchStr takes the previous NewSearchStr before GetSearchStr replaces it, so the
            ' test below compares the previous search with the current one.
            OldSearchStr = NewSearchStr
            GetSearchStr()
            If FatalError Then
                Enableload = True
                Exit Sub
            End If

            ' A search reruns when the inputs differ, the library index changed, no library was
            ' searched yet (LastLibIndex -1), or the file changed on disk. Otherwise the row whose
            ' land name equals SearchLandName is reselected and loaded with GetOnePart.
            If OldSearchStr <> NewSearchStr Or Not LastLibIndex = ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 Or ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then

                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()

                Call GoSearch()

            Else
                ' the search strings are not changed, 
                'also, make sure the same library has been selected,
                ' if not go search again


                Dim I As Integer
                For I = 0 To ListView1.Items.Count - 1
                    'If library name is seleted one more
                    'find the name and select it and get one part to set it up
                    If ListView1.Items(I).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items(I).Selected = True
                        LItem = ListView1.Items(I)
                        GetOnePart()
                        Exit For
                    End If

                Next I
            End If
            ListView1.Select()
        End If

        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            Call PreviewGraphic()
        Else
            txtPreview = ""
            Call DrawObject()

        End If

        Enableload = True

    End Sub

    Private Sub ComboBoxLibrary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click

        ' GetSearchStr returns at once while FatalError is set, so clicking the combo clears it
        ' and lets a new selection be tried.
        FatalError = False

    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged

        If Not Enableload Then
            Exit Sub
        End If

        ' Index 0 is the prompt. Clearing PFileName also stops the reload check in LCC_Activated.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
        Else
            Call GetSearchStr()
            If FatalError Then
                Exit Sub
            End If

            OldSearchStr = NewSearchStr
            GoSearch()

        End If

    End Sub

    ''' <summary>
    ''' FatalError must be cleared by the caller before this runs. The selected item's text is used
    ''' as the library file path.
    ''' </summary>
    Sub GetSearchStr()

        If FatalError = True Then
            Exit Sub
        End If
        FatalError = False
        Dim MatchlibFile As String
        MatchlibFile = ComboBoxLibrary.SelectedItem.ToString

        If File.Exists(MatchlibFile) = False Then
            Call ModuleMessages.Messages.MessageFileNotFound(MatchlibFile)
            FatalError = True
            ' Setting SelectedIndex fires SelectedIndexChanged again. That handler stops at its
            ' FatalError check because GetSearchStr returns immediately.
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If

        ' Thirteen inputs are joined by tabs in a fixed order. The string is compared as a whole
        ' with OldSearchStr, so a change in any one field triggers a new search.
        NewSearchStr = TextBoxPitch.Text & vbTab & TextBoxPinsL1.Text & vbTab & TextBoxPinsL2.Text & vbTab & _
                    TextBoxPinsTotal.Text & vbTab & TextBoxL1min.Text & vbTab & TextBoxL1max.Text & vbTab & _
                    TextBoxL2min.Text & vbTab & TextBoxL2max.Text & vbTab & TextBoxT1min.Text & vbTab & _
                    TextBoxT1max.Text & vbTab & TextBoxW1min.Text & vbTab & TextBoxW1max.Text & vbTab & _
                    TextBoxHmax.Text

    End Sub

    Private Sub ButtonCloseSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click

        Call SetUpForView()

    End Sub

    ''' <summary>
    ''' A double-click or Enter on a row both run OK.
    ''' </summary>
    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

        OK()

    End Sub

    Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown

        If e.KeyCode = Keys.Enter Then
            OK()
        End If

    End Sub

    ''' <summary>
    ''' The web button is disabled on every selection change, even when Enableload is False. The
    ''' loop counts the selected rows and leaves LItem on the last one.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        Dim ItemCounter As Integer
        Dim ItemEnumerator As System.Collections.IEnumerator

        ToolBarButtonWeb.Enabled = False

        If Not Enableload Then
            Exit Sub
        End If

        LItems = ListView1.SelectedItems

        ItemCounter = 0
        Try

            ItemEnumerator = LItems.GetEnumerator()

            While ItemEnumerator.MoveNext()
                LItem = ItemEnumerator.Current
                ItemCounter = ItemCounter + 1
            End While

        Finally
            ' If GetEnumerator failed, ItemEnumerator is Nothing. The TypeOf test is then False,
            ' so there is nothing to dispose.
            If TypeOf ItemEnumerator Is IDisposable Then
                DirectCast(ItemEnumerator, IDisposable).Dispose()
            End If
        End Try

        ' BuildBatch is reset on every selection change. One row loads that part. More than one
        ' switches to batch mode, with OK disabled and the wizard button enabled. No selection
        ' changes nothing further.
        MainForm1.BuildBatch = False
        If ItemCounter = 1 Then
            'one item selected typical
            txtPreview = ""
            Call GetOnePart()

        ElseIf ItemCounter > 1 Then

            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            Call PreviewGraphic()

        End If

    End Sub

End Class
