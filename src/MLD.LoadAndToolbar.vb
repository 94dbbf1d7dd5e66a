' Sets up the land-pattern form on load and handles its toolbar, library list, search inputs and
' list selection. Picking a library or pressing Search turns the component fields into a
' tab-joined search string in GetSearchStr. A new search runs only when that string, the library
' or the file's write time has changed; otherwise the matching row is reselected. The flags
' Enableload, FatalError and MainForm1.BuildBatch pass state between handlers. Enableload silences
' the selection handlers while the code changes selections itself, and FatalError makes later
' steps stop. Choosing more than one row turns on batch mode, and the wizard button then writes
' part, decal and CAD data files for every selected row.
Partial Public Class MLD
    Inherits System.Windows.Forms.Form


    Private Sub MLD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Calculation stays off until a part is loaded or a batch row is processed;
        ' ComponentChanged turns it off again whenever an input is edited.
        CalculateEnabled = False

        SetUpForView()
        'reset progress bar
        Me.Show()
        ProgressBar1.Visible = False


        ' Only the ZENVEREX version allows several rows to be selected, which is the only way into
        ' batch mode.
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else : ListView1.MultiSelect = False
        End If

        ToolBarButtonPref.Enabled = False

        ButtonDemo.Visible = False

        ' The arrays are 1-based: with 5 columns each array gets 6 slots and indexes 1 to 5 are
        ' filled, so slot 0 is never set by this loop.
        ReDim Attributes(ListView1.Columns.Count), Values(ListView1.Columns.Count), ColumnText(ListView1.Columns.Count)
        NumberofAttributes = ListView1.Columns.Count
        For i As Integer = 0 To ListView1.Columns.Count - 1
            Attributes(i + 1) = ListView1.Columns(i).Text.ToUpper()
            ColumnText(i + 1) = ListView1.Columns(i).Text
        Next i

        ' Fills the library combo and selects the configured library, which can set OldSearchStr
        ' to force the first search.
        SelectLibrary()

        ' PlotEnabled stays False while the display check boxes and radio buttons are set, and is
        ' turned back on once all of them hold their start values.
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

        'Reset all parameters
        Reset()

        ' When the form is opened from a search, component, settings and environment inputs are
        ' locked, and the part is checked with VerifyMLD. A non-empty result is reported together
        ' with the version and build date.
        If MainForm1.InputFromSearch = True Then
            ' The form is hidden on a fatal error, but the rest of this branch still runs.
            If FatalError = True Then Me.Hide()
            GroupBoxComponent.Enabled = False      'disable component inputs

            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False

            Dim FoundError As String
            FoundError = ModuleTwoPinCalc.TwoPinCalc.VerifyMLD()

            If FoundError <> "" Then
                ModuleMessages.Messages.MessageLandDifference(ModuleTwoPinCalc.TwoPinCalc.SWVersion, ModuleTwoPinCalc.TwoPinCalc.BuildDate, FoundError)
            End If
        Else
            ' Both branches unlock the component inputs. Only the calculator option also enables
            ' preferences and shows the demo button, and only the other branch locks the
            ' environment combo.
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
                ToolBarButtonPref.Enabled = True
                ButtonDemo.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each time the form regains focus, the loaded library file is checked against its stored
    ''' write time. A result of 1 is treated as a changed file, and the user is offered a reload
    ''' only while the search panel is showing.
    ''' </summary>
    Private Sub MLD_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim x As MsgBoxResult
        If PFileName <> "" Then
            If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                If GroupBoxSearch.Visible = True Then
                    x = MsgBox("File " & PFileName & " has changed." & ControlChars.CrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If x = MsgBoxResult.Yes Then
                        ClearInputs()
                        GetSearchStr()
                        If FatalError = True Then Exit Sub
                        ' OldSearchStr is set to the rebuilt string before GoSearch, so a later
                        ' Search click with the same inputs finds nothing changed.
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub ToolBar1_ButtonClick( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
    Handles ToolBar1.ButtonClick
        ' Buttons are told apart by their position in the toolbar: 0 print, 2 wizard, 3 web, 5
        ' preferences, while 1 and 4 do nothing.
        Dim buttonIndex As Integer = ToolBar1.Buttons.IndexOf(e.Button)

        Select Case buttonIndex
            Case 0  'print
                ' An error anywhere in printing is reported, then Home runs, as it also does after a
                ' normal print; cancelling the page setup returns without it.
                On Error GoTo flag


                Dim mg As Drawing.Printing.Margins
                mg = PrintDocument1.DefaultPageSettings.Margins
                mg.Left = 150
                mg.Top = 25
                mg.Right = 25
                mg.Bottom = 25
                mg = Nothing

                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1
                ' PageNumber is reset so each print run starts counting pages from zero.
                PageNumber = 0

                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

                Dim printResult As DialogResult
                printResult = PageSetupDialog1.ShowDialog()
                ' A cancelled page setup leaves without printing and without running Home.
                If printResult = DialogResult.Cancel Then
                    Exit Sub
                Else
                    PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                End If

                PrintDocument1.Print()
flag:
                If Err.Number <> 0 Then MsgBox("Printing failed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
                Home()

            Case 1
            Case 2  'wizard
                ' BuildBatch is set by ListView1_SelectedIndexChanged only when more than one row
                ' is selected; with a single row the wizard just opens.
                If MainForm1.BuildBatch = True Then

                    ' The selection is captured before the wizard opens, so the batch works on the
                    ' rows chosen now.
                    LItems = ListView1.SelectedItems
                    ModuleMessages.Messages.MessageWizBatch()


                    Dim BatchWizard As Object
                    Dim DecalWizard As Object
                    Dim fs As Object
                    Dim da As Object
                    Wiz1_IO.dfltAssyTextH = 0

                    ' Handlers of the event run before this line returns, so SaveBatch and the
                    ' Wiz1_IO file names are read after the wizard has set them.
                    RaiseEvent OpenMLDWizard()
                    Activate()

                    If MainForm1.SaveBatch = False Then Exit Sub

                    ModuleWizard.Wizard.PartFileName = PFileName

                    ' BatchWizard of .part file
                    On Error GoTo batchError
                    ' An empty TargetSystem means no part or decal files are written. An empty
                    ' CADFilename means no CAD data file is written. Each output is used only when
                    ' its name is set. Existing files are overwritten because CreateTextFile is
                    ' called with overwrite True.
                    If Wiz1_IO.TargetSystem <> "" Then
                        fs = CreateObject("scripting.filesystemobject")

                        Dim fo As Object = CreateObject("scripting.filesystemobject")

                        BatchWizard = fo.createtextfile(Wiz1_IO.PartFilename, True)
                        DecalWizard = fs.createtextfile(Wiz1_IO.DecalFilename, True)
                        DecalWizard.write(ModuleWizard.Wizard.DecalFileHeader)
                        BatchWizard.write(ModuleWizard.Wizard.PartTypeFileHeader)
                    End If
                    'BatchWizard of .des file
                    If Wiz1_IO.CADFilename <> "" Then
                        fs = CreateObject("scripting.filesystemobject")
                        da = fs.createtextfile(Wiz1_IO.CADFilename, True)
                        da.writeline(ModuleWizard.Wizard.CADDataFileHeader4)
                    End If

                    Cursor = Cursors.WaitCursor

                    ProgressBar1.Visible = True

                    Dim NoParts As Integer

                    NoParts = LItems.Count
                    Wiz1_IO.NumberOfParts = 0

                    ' The indexes start at -1. If a column is missing, reading SubItems(-1) later
                    ' raises an error, which lands in batchError.
                    Dim land As Integer = -1
                    Dim comp As Integer = -1
                    Dim proc As Integer = -1

                    Dim i As Integer
                    Dim ColumnName As String
                    Dim Heading As String
                    For i = 0 To ListView1.Columns.Count - 1    'need to put in order
                        ColumnName = ListView1.Columns(i).Text
                        If ColumnName.ToUpper = ".COMPONENT" Then  'Default title
                            comp = i
                        ElseIf ColumnName.ToUpper = ".PROCESS" Then
                            proc = i
                        ElseIf ColumnName.ToUpper = "LAND PATTERN" Then    'Default title
                            land = i
                        End If
                    Next i
                    ' The data file header always starts .Component, .Process, then .Land, as every
                    ' row does, followed by the other columns in list order.
                    Heading = ".Component" & vbTab & ".Process" & vbTab
                    Heading = Heading & ".Land" & vbTab

                    For i = 0 To ListView1.Columns.Count - 1    'need to put in order
                        ColumnName = ListView1.Columns(i).Text
                        If ColumnName.ToUpper <> ".COMPONENT" And ColumnName.ToUpper <> ".PROCESS" And ColumnName.ToUpper <> ".LAND" Then
                            Heading = Heading & ColumnName & vbTab
                        End If
                    Next i

                    ' Drops the trailing tab and ends the line. For example
                    ' ".Component<tab>.Process<tab>.Land<tab>Size<tab>" becomes
                    ' ".Component<tab>.Process<tab>.Land<tab>Size" plus CrLf.
                    i = Heading.LastIndexOf(ControlChars.Tab)
                    Heading = Heading.Remove(i, 1) & vbCrLf

                    If Wiz1_IO.CADFilename <> "" Then
                        ' CADDataFlielHeader4 keeps extracted parts from library (3) and header (1)

                        da.write(Heading)

                    End If

                    ' Process data is parsed once here, before the loop, and AssignProcess applies
                    ' it to each row.
                    ParseProcess()  'get the associated process pw's

                    For Each LItem In LItems        'go through each row selected
                        Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1
                        ' The percentage is taken from the running count over the remaining total.
                        ' With 4 rows the bar shows 25, 50, 75 and 100. If the first row fails,
                        ' the total drops to 3 and the next good row shows 33.
                        ProgressBar1.Value = 100 * (Wiz1_IO.NumberOfParts / NoParts)

                        ZENVEREXComponent = LItem.SubItems(comp).Text
                        ExtractZENVEREXPart()    'Fill in Comp Search Str, if OK (found in library)
                        ' A row whose component is not found in the library is skipped. It is also
                        ' taken out of both the total and the count, so it writes nothing to any
                        ' file.
                        If FatalError = True Then
                            NoParts = NoParts - 1
                            Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1

                        Else
                            AssignProcess()
                            SetEnvironment()
                            CalculateEnabled = True
                            ' Each row goes through the same steps as a single part: assign
                            ' process, set environment, enable and run Calculate, and only then
                            ' build the wizard output.
                            Calculate()

                            Dim ns As String = LItem.SubItems(land).Text
                            ' The last character of the land name is replaced by the current
                            ' environment value. For example "ABC1" with environment "L" gives
                            ' "ABCL". This name is used as both the decal and the part name.
                            ModuleWizard.Wizard.AsciiDecalName = ns.Remove(ns.Length - 1, 1) & ModuleTwoPinCalc.TwoPinCalc.Environment
                            ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
                            ModuleWizard.Wizard.txtDecal = ""   'needs to be cleared first
                            ModuleWizard.Wizard.MLDWizard()

                            If Wiz1_IO.TargetSystem <> "" Then DecalWizard.write(ModuleWizard.Wizard.txtDecal) 'print decal command string


                            Dim ss1 As String
                            ' Each data line starts with the component passed through
                            ' EncryptComponent with ComponentPW, then process and land, in the
                            ' same order as the header line.
                            ss1 = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
                            Heading = ss1 & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab

                            For i = 0 To ListView1.Columns.Count - 1    'need to put in order
                                ColumnName = ListView1.Columns(i).Text.Trim()
                                If ColumnName.ToUpper <> ".COMPONENT" And ColumnName.ToUpper <> ".PROCESS" And ColumnName.ToUpper <> ".LAND" Then
                                    ' In the land column the row's own text is replaced by the new
                                    ' decal name, so the data file points at the generated decal.
                                    If i = land Then
                                        Heading = Heading & ModuleWizard.Wizard.AsciiDecalName & vbTab
                                    Else
                                        Heading = Heading & LItem.SubItems(i).Text & vbTab
                                    End If
                                End If
                            Next i

                            If Wiz1_IO.TargetSystem <> "" Then
                                ' NoAttributes is set to 1 before every UpdatePart call, so each
                                ' part type is written with the same attribute count.
                                ModuleWizard.Wizard.NoAttributes = 1
                                ModuleWizard.Wizard.UpdatePart()
                                BatchWizard.write(ModuleWizard.Wizard.txtPartType)      'print part type on that line
                            End If
                            If Wiz1_IO.CADFilename <> "" Then
                                i = Heading.LastIndexOf(ControlChars.Tab)
                                Heading = Heading.Remove(i, 1) & vbCrLf
                                da.write(Heading)
                            End If

                        End If
                    Next LItem

                    ProgressBar1.Visible = False
                    Refresh()


                    ' The "*END*" markers are written only after all rows are done, and Translate
                    ' runs only after both part and decal files are closed.
                    If Wiz1_IO.CADFilename <> "" Then da.close()
                    If Wiz1_IO.TargetSystem <> "" Then
                        DecalWizard.write("*END*")
                        BatchWizard.write("*END*")
                        DecalWizard.close()
                        BatchWizard.close()
                        Wiz1_IO.Translate()
                    End If
                    GoTo batchDone
' An error from any step of the batch stops it, shows the message, and Resume clears the error
' before cleanup.
batchError:
                    MsgBox("Batch export stopped: " & Err.Description)
                    Resume batchDone
batchDone:
                    ' Errors are ignored from here on, so the cleanup steps still run when a file
                    ' was never opened or the wizard was cancelled.
                    On Error Resume Next    'if cancel
                    SetUpForSearch()
                    ListView1.Select()
                    Cursor = Cursors.Default
                    ProgressBar1.Visible = False
                    ToolBarButtonWizard.Enabled = True
                Else

                    RaiseEvent OpenMLDWizard()
                End If
            Case 3  'web info
                RaiseEvent MLDWeb()
            Case 4
            Case 5  'preferences
                RaiseEvent OpenMLDPref()
                ' After preferences close, the library list and process data are reloaded, since
                ' either may have changed.
                SelectLibrary()
                ParseProcess()
                If FatalError = True Then Exit Sub


        End Select
    End Sub

    ''' <summary>
    ''' Builds the library combo from the session's library list and selects the configured library.
    ''' Entry 0 is always the "Select a library" placeholder.
    ''' </summary>
    Sub SelectLibrary()

        Dim Separators() As Char = {";"c}
        Dim Splts() As String
        ' For example "LibFile=a.lib;b.lib;" with "MLDLib=b.lib" gives placeholder, a.lib, b.lib.
        ' The empty piece after the last ";" is skipped, and index 2 is selected.
        Dim buf As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        Dim slib As String = MainForm1.MLDlib.Replace("MLDLib=", "")
        Dim number As Integer = 0
        Dim curIndex As Integer = 0
        Splts = buf.Split(Separators)
        Dim myEnumerator As System.Collections.IEnumerator = Splts.GetEnumerator()
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        While myEnumerator.MoveNext()
            buf = myEnumerator.Current.ToString()
            If buf <> "" Then
                number = number + 1
                ComboBoxLibrary.Items.Add(myEnumerator.Current)
                If buf = slib Then
                    curIndex = number
                    ' "@" can never equal a string built by GetSearchStr, because that string
                    ' always contains tabs, so the next search through the library always runs.
                    OldSearchStr = "@"
                End If
            End If
        End While
        ' Enableload is False while the index is set, so ComboBoxLibrary_SelectedIndexChanged
        ' exits at once and no search starts here. If no entry matches, index 0 is selected.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = curIndex
        Enableload = True
    End Sub

    ''' <summary>
    ''' Switching tabs brings the matching layer to the top: the component layer for the component
    ''' tab and the land layer for any other tab.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If
    End Sub

    Private Sub ComboBoxFamily_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFamily.SelectedIndexChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxLmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLmin.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxLmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxSmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ComponentChanged()
    End Sub
    Private Sub TextBoxSmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ComponentChanged()
    End Sub
    Private Sub TextBoxTmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTmin.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxTmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxWmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWmin.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxWmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxTWmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTWmin.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxTWmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTWmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxHmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHmax.TextChanged
        ComponentChanged()
    End Sub

    ''' <summary>
    ''' Runs on every edit to a component input. It clears the land pattern and disables
    ''' calculation, settings and environment, so results from the old inputs cannot be used.
    ''' </summary>
    Sub ComponentChanged()
        ResetLandPattern()
        ButtonReset.Enabled = True
        InputFromlocalSearch = False
        CalculateEnabled = False
        ' OK is enabled when the component panel is locked. When the panel is open, OK is enabled
        ' only under the calculator option.
        If PanelComponent.Enabled = True Then
            If MainForm1.OptionCalculator = True Then ButtonOK.Enabled = True
        Else : ButtonOK.Enabled = True
        End If
        GroupBoxSettings.Enabled = False      'disable component inputs

        GroupBoxEnvironment.Enabled = False      'disable component inputs
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub
    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        SetUpForView()
        Demo()
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' Enableload is held False so that selecting a row below does not start
        ' ListView1_SelectedIndexChanged; GetOnePart is called directly instead. It is restored on
        ' every exit path.
        Enableload = False
        SetUpForSearch()
        ResetProcess()
        If MainForm1.OptionCalculator = False Then PanelComponent.Enabled = False
        ' Index 0 is the placeholder, so nothing is searched until a real library is chosen.
        If ComboBoxLibrary.SelectedIndex > 0 Then

            OldSearchStr = NewSearchStr
            GetSearchStr()
            If FatalError = True Then Enableload = True : Exit Sub 'fatal error
            ' The search runs again if the inputs changed, another library is chosen, no library
            ' has been loaded yet (LastLibIndex -1), or the file changed on disk. Otherwise the
            ' current list is reused.
            If OldSearchStr <> NewSearchStr Or LastLibIndex <> ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 Or _
                ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                'clear previous list
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else        'don't need to search again, just select the part
                For i As Integer = 0 To ListView1.Items.Count - 1
                    ' Selects the first row whose land-name column equals SearchLandName; if none
                    ' matches, nothing is selected.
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

        ' The preview shows a "Nothing Selected" notice when no row is selected, and otherwise
        ' draws the selected part.
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else : txtPreview = ""
            DrawObject()
        End If
        Enableload = True
    End Sub

    Private Sub ComboBoxLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
        ' FatalError must be cleared here because GetSearchStr returns at once while it is still
        ' set.
        FatalError = False
    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If Enableload = False Then Exit Sub

        ' Picking the placeholder empties the list and clears PFileName, which also stops
        ' MLD_Activated from checking the file.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
        Else
            GetSearchStr()
            If FatalError = True Then Exit Sub
            OldSearchStr = NewSearchStr
            GoSearch()
        End If
    End Sub
    ''' <summary>
    ''' Checks that the selected library file exists and builds NewSearchStr from the family index
    ''' and the nine component fields, joined by tabs.
    ''' </summary>
    Sub GetSearchStr()
        If FatalError = True Then Exit Sub

        FatalError = False
        txtMsg = ComboBoxLibrary.SelectedItem.ToString()
        If System.IO.File.Exists(txtMsg) = False Then
            ModuleMessages.Messages.MessageFileNotFound(txtMsg)
            FatalError = True
            ' Setting the index starts SelectedIndexChanged again, but that call ends at once
            ' because FatalError is now True.
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If
        ' For example family index 2 with only Lmin "1.0" filled gives "2", "1.0" and eight empty
        ' fields joined by tabs. The Smin and Smax boxes are not part of the string.
        NewSearchStr = ComboBoxFamily.SelectedIndex.ToString + vbTab + _
                TextBoxLmin.Text + vbTab + _
                TextBoxLmax.Text + vbTab + _
                TextBoxTmin.Text + vbTab + _
                TextBoxTmax.Text + vbTab + _
                TextBoxWmin.Text + vbTab + _
                TextBoxWmax.Text + vbTab + _
                TextBoxTWmin.Text + vbTab + _
                TextBoxTWmax.Text + vbTab + _
                TextBoxHmax.Text
    End Sub
    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub


    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub

    Public Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        ' Close the dialog form when the "Enter" key is pressed.  
        If e.KeyCode = Keys.Enter Then OK()
    End Sub

    ''' <summary>
    ''' The web button is disabled on every selection change, even while Enableload is False.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ToolBarButtonWeb.Enabled = False    'no web

        If Enableload = False Then Exit Sub

        LItems = ListView1.SelectedItems
        Dim NoParts As Integer = 0   'ignore secondary for now
        For Each LItem In LItems        'go through each row selected
            NoParts += 1
        Next LItem
        MainForm1.BuildBatch = False
        ' One row loads that part. Several rows disable OK and turn on batch mode for the wizard.
        ' No selection leaves BuildBatch False and changes nothing else.
        If NoParts = 1 Then     'set output to warning when multiple selected
            txtPreview = ""
            GetOnePart()
        ElseIf NoParts > 1 Then
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If

    End Sub

End Class
