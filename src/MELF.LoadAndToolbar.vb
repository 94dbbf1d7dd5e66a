' Runs the MELF form: loading and setting it up, the toolbar, library choice, searching and list
' selection. On load, column headers fill the attribute arrays, the library combo is filled from
' the session list, the plot layers get their defaults, and group boxes are enabled according to
' how the form was opened. A search string is built from the family and six size boxes, and
' GoSearch runs again only when that string, the library or the file has changed. Selecting one
' row extracts that part through TwoPinCalc and draws it; selecting several sets BuildBatch, so
' the Wizard button writes decal, part-type and CAD library files row by row. Two shared flags tie
' the handlers together: Enableload makes selection handlers return while the code itself changes
' controls, and FatalError stops each chain at its next check.
Option Strict Off
Option Explicit On
Imports ELMEDEX.ModuleMessages
Imports ELMEDEX.ModuleTwoPinCalc
Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleWizard
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleWizard.Wizard
Imports ELMEDEX.Wiz1_IO
Partial Public Class MELF
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads: sets up the view, shows the form, builds the column arrays,
    ''' fills the library list and sets plot defaults, then enables controls according to how the
    ''' form was opened.
    ''' </summary>
    Private Sub MELF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Calculation stays off from load; the batch loop is the place in this code that turns it
        ' on, right before each Calculate.
        CalculateEnabled = False

        SetUpForView()

        Me.Show()
        ProgressBar1.Visible = False

        ' Multi-select is what makes a batch possible: with more than one row selected, the
        ' SelectedIndexChanged handler switches the Wizard button into batch mode.
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If

        ToolBarButtonPref.Enabled = False


        ButtonDemo.Visible = False


        ' The arrays get Count + 1 slots and are filled from index 1, so slot 0 stays unused; with
        ' 5 columns each array has indexes 0 to 5, and column 0's header lands at index 1.
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)
        NumberofAttributes = ListView1.Columns.Count

        Dim j, i As Integer
        For j = 0 To (ListView1.Columns.Count - 1)
            i = j + 1
            ' Attributes keeps the upper-cased header for case-free matching, and ColumnText keeps
            ' the header as shown.
            Attributes(i) = ListView1.Columns.Item(j).Text.ToUpper
            ColumnText(i) = ListView1.Columns.Item(j).Text
        Next j

        ' SelectLibrary sets the combo index with Enableload held False, so no search starts here
        ' even if a session library is preselected.
        SelectLibrary()

        ' The layer check boxes and radio buttons get their defaults between PlotEnabled False and
        ' True; component top is the only radio button left checked.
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

        ' Opened from a search: all input boxes are locked, and a non-empty text from VerifyMLF is
        ' shown as a land-difference message with the calculator's version and build date.
        If MainForm1.InputFromSearch Then
            If FatalError Then
                Me.Hide()
            End If

            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False

            Dim txtMsg As String = TwoPinCalc.VerifyMLF

            If txtMsg <> "" Then
                MessageLandDifference(TwoPinCalc.SWVersion, TwoPinCalc.BuildDate, txtMsg)

            End If
        Else
            ' Opened directly: the component box is usable; the calculator option also enables the
            ' preferences button and shows the demo button, and only the non-calculator branch
            ' disables the environment combo.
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
    ''' Each time the form regains focus, a loaded library file that CheckFileStatus reports as 1
    ''' (treated as changed, as the prompt says) can be reloaded, but only while the search box is
    ''' visible.
    ''' </summary>
    Private Sub MELF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated


        If PFileName <> "" Then
            If CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                If GroupBoxSearch.Visible = True Then
                    Dim ans As MsgBoxResult
                    ans = MsgBox("File " & PFileName & _
                        vbCrLf & "has changed." + vbCrLf + _
                        "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If ans = MsgBoxResult.Yes Then
                        ClearInputs()
                        GetSearchStr()
                        If FatalError Then
                            Exit Sub
                        End If
                        ' Old and new strings are made equal before GoSearch, so a later Search
                        ' click sees no change unless the user edits the inputs.
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button's position: 0 prints, 2 runs the wizard, 3 opens the web
    ''' link and 5 opens preferences; 1 and 4 do nothing here.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim cadFile, cadfso, fso, fileptr, filePTR1, fso1 As Object

        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0 ' Print
                'Print this screen
                On Error GoTo CancelPrint

                ' PrintDocument margins are in hundredths of an inch, so this gives a 1.5 inch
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


                ' PageNumber is reset before every print job, so each job starts counting from
                ' zero.
                PageNumber = 0

                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                Dim resp As DialogResult = PageSetupDialog1.ShowDialog

                ' Cancelling the page setup returns without calling Home(); any printing error
                ' jumps to CancelPrint, which reports it and calls Home().
                If resp = DialogResult.Cancel Then
                    Exit Sub
                End If

                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

                PrintDocument1.Print()

' Reached both after a normal print and on error; Err.Number is 0 on the normal path, so the
' message appears only on failure, and Home is called either way.
CancelPrint:
                If Err.Number <> 0 Then MsgBox("Printing failed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
                Home()

            Case 1 'Preview

            Case 2 'Wizard
                ' BuildBatch is true only when more than one row was selected; otherwise the
                ' wizard event opens for the single part already loaded.
                If MainForm1.BuildBatch Then 'Building a batch file option
                    LItems = ListView1.SelectedItems
                    MessageWizBatch()
                    dfltAssyTextH = 0
                    RaiseEvent OpenMLFWizard()
                    Me.Activate()
                    If MainForm1.SaveBatch = True Then
                        Wizard.PartFileName = PFileName ' Set the library name in the wizard from the library chosen with open mlf library
                        ' From here on, an error in file creation, a write or a part stops the batch
                        ' with a message.
                        On Error GoTo batchError
                        ' With a target system set, the decal and part-type text files are
                        ' created, overwriting any old ones, and their headers are written before
                        ' any part.
                        If TargetSystem <> "" Then
                            fso = CreateObject("scripting.filesystemobject")
                            fso1 = CreateObject("scripting.filesystemobject")

                            fileptr = fso.createtextfile(Wiz1_IO.PartFilename, True)
                            filePTR1 = fso1.createtextfile(DecalFilename, True)
                            ' These writes write the first wizard batch lines out to the ascii decal and type files
                            ' that were chipcap commands.
                            filePTR1.write(DecalFileHeader)
                            fileptr.write(PartTypeFileHeader)
                        End If
                        ' Open the library file for read write
                        If CADFilename <> "" Then
                            cadfso = CreateObject("scripting.filesystemobject")
                            cadFile = cadfso.createtextfile(CADFilename, True)
                            cadFile.writeline(CADDataFileHeader4)
                        End If
                        Cursor = Cursors.WaitCursor

                        ProgressBar1.Visible = True
                        'Extract component information from the part record construct the type, decal and library with Wizard record

                        Const CR As String = vbCrLf
                        Dim m As Integer, n As Integer, textTitle As String, libComp As String
                        Dim landColComp As Integer, numRecords As Integer
                        Dim proc As Integer
                        Dim modNameColComp As Integer

                        ' numRecords and NumberOfParts drive the progress bar; failed rows are
                        ' taken out of both counts.
                        numRecords = LItems.Count
                        NumberOfParts = 0
                        ' A value of -1 marks a column that was not found; the row loop reads the
                        ' component and land pattern columns through these indexes.
                        landColComp = -1
                        modNameColComp = -1
                        proc = -1

                        For m = 0 To (ListView1.Columns.Count - 1)
                            n = m
                            textTitle = ListView1.Columns.Item(n).Text
                            Select Case textTitle.ToUpper
                                Case ".COMPONENT" 'the libcomp record
                                    modNameColComp = n
                                Case ".PROCESS" 'the libcomp record
                                    proc = n
                                Case "LAND PATTERN"
                                    ' get the component records land name
                                    landColComp = n
                            End Select
                        Next m ' assign colummn numbers to land pattern and component record name

                        ' Every row writes component, process and land first, so the header
                        ' names all three.
                        libComp = ".Component" & Chr(9) & ".Process" & Chr(9)

                        'prep for decal and attribute file write
                        libComp = libComp & ".Land" & Chr(9)

                        ' Every column title other than .Component, .Process and .Land follows the
                        ' three fixed names, each ending in a tab; for columns ".Component", "Land
                        ' Pattern" and "Height" the header becomes ".Component", ".Process",
                        ' ".Land", "Land Pattern", "Height", tab-separated.
                        For m = 0 To (ListView1.Columns.Count - 1)
                            n = m
                            textTitle = ListView1.Columns.Item(n).Text
                            If textTitle.ToUpper <> ".COMPONENT" And _
                                textTitle.ToUpper <> ".PROCESS" And _
                                textTitle.ToUpper <> ".LAND" Then
                                libComp = libComp & textTitle & Chr(9)
                            End If
                        Next m

                        'remove trailing tab
                        n = libComp.LastIndexOf(Chr(9))
                        ' Dropping the last tab leaves one tab between fields and none at the end,
                        ' before the CRLF is added.
                        libComp = libComp.Remove(n, 1)

                        libComp = libComp & CR
                        ' Write the library component record for attributes
                        If CADFilename <> "" Then cadFile.write(libComp)

                        ' Process data is parsed once, before the loop, and AssignProcess then
                        ' uses it for each row.
                        ParseProcess()
                        Dim sliitem As ListViewItem

                        For Each sliitem In LItems
                            LItem = sliitem
                            NumberOfParts = NumberOfParts + 1
                            ' The percentage uses the current counts; with 4 rows and the second
                            ' failing, row 3 shows 100 * 2 / 3, which is stored as 67 in the
                            ' integer Value.
                            ProgressBar1.Value = 100 * (NumberOfParts / numRecords) ' plot  percentage
                            ZENVEREXComponent = LItem.SubItems(modNameColComp).Text ' Get libcomp name
                            ' The extract sets FatalError for a component it cannot parse, and
                            ' that row is skipped without writing anything.
                            ExtractZENVEREXPart()
                            If FatalError Then
                                numRecords = numRecords - 1
                                NumberOfParts = NumberOfParts - 1
                            Else
                                ' Each good row gets its process and environment, then Calculate
                                ' runs with CalculateEnabled set True so the wizard works on
                                ' freshly computed values.
                                AssignProcess()
                                SetEnvironment()
                                CalculateEnabled = True
                                Calculate()

                                Dim landName As String

                                landName = LItem.SubItems(landColComp).Text
                                ' The decal name is the land pattern text minus its last
                                ' character, plus TwoPinCalc.Environment; "ABC1N" with environment
                                ' "M" gives "ABC1M", and the part name is the same.
                                Wizard.AsciiDecalName = landName.Remove(landName.Length - 1, 1) + TwoPinCalc.Environment
                                Wizard.AsciiPartName = Wizard.AsciiDecalName
                                ' txtDecal is cleared first so that only this row's decal text
                                ' from MLFWizard is appended to the decal file.
                                Wizard.txtDecal = ""
                                Wizard.MLFWizard()
                                If TargetSystem <> "" Then
                                    filePTR1.write(Wizard.txtDecal)
                                End If
                                Dim encodedComp As String

                                ' The component text is encrypted with ComponentPW before it goes
                                ' into the library row; process and land come from the Wizard's
                                ' values.
                                encodedComp = EncryptComponent(Wizard.ZENVEREXComponent, ComponentPW)
                                libComp = encodedComp & Chr(9) & Wizard.ZENVEREXProcess & _
                                    Chr(9) & Wizard.ZENVEREXLand & Chr(9)
                                For m = 0 To (ListView1.Columns.Count - 1)
                                    n = m
                                    textTitle = ListView1.Columns.Item(n).Text.Trim
                                    If textTitle.ToUpper <> ".COMPONENT" And _
                                        textTitle.ToUpper <> ".PROCESS" And _
                                        textTitle.ToUpper <> ".LAND" Then
                                        ' In the land pattern column the row gets the newly built
                                        ' decal name in place of the listed text, so each library
                                        ' row names the decal written for it.
                                        If n = landColComp Then
                                            libComp = libComp & Wizard.AsciiDecalName & Chr(9)
                                        Else
                                            libComp = libComp & LItem.SubItems(n).Text & Chr(9)
                                        End If

                                    End If
                                Next m

                                ' UpdatePart is run with NoAttributes set to 1 and its part-type
                                ' text is appended for each row.
                                If TargetSystem <> "" Then
                                    Wizard.NoAttributes = 1 'No attributes
                                    Wizard.UpdatePart()
                                    fileptr.write(Wizard.txtPartType)
                                End If

                                ' The same trailing-tab trim as the header keeps the row and
                                ' header fields lined up.
                                If CADFilename <> "" Then
                                    n = libComp.LastIndexOf(Chr(9))
                                    libComp = libComp.Remove(n, 1)
                                    libComp = libComp + CR
                                    cadFile.write(libComp)
                                End If

                            End If
                        Next 'sliitem

                        ProgressBar1.Visible = False
                        Me.Refresh()
                        If CADFilename <> "" Then cadFile.close()

                        ' Both text files end with "*END*" and are closed before Translate runs;
                        ' the jump to buildexit skips the error message in the other branch.
                        If TargetSystem <> "" Then
                            filePTR1.write("*END*")
                            fileptr.write("*END*")
                            fileptr.close()
                            filePTR1.close()

                            Translate()

                            GoTo buildexit
                        End If
                    Else
                        'Not saving a batch file
                        If TargetSystem <> "" And Not fileptr Is Nothing Then
                            fileptr.close()
                            filePTR1.close()
                        End If

                        ' When SaveBatch is false, any open output file is closed and the
                        ' file-save error message is shown.
                        If CADFilename <> "" And Not cadFile Is Nothing Then
                            cadFile.close()
                        End If
                        Me.Refresh()
                        MessageErrorFileSave()
buildexit:
                    End If 'SaveBatchfile = yes
                Else
                    ' Call to twopincalc
                    RaiseEvent OpenMLFWizard()
                End If 'building a batch file option
                ' On success the error handler is stepped over; batchError shows the save message
                ' and Resume clears the error before the common cleanup.
                GoTo batchDone
batchError:
                MessageErrorFileSave()
                Resume batchDone
batchDone:

                ' Cleanup ignores further errors so that the view, cursor, progress bar and Wizard
                ' button are always put back.
                On Error Resume Next
                SetUpForSearch()
                ListView1.Select()

                Cursor = Cursors.Default
                ProgressBar1.Visible = False

                ToolBarButtonWizard.Enabled = True


            Case 3 'Web
                RaiseEvent MLFWeb()
            Case 4 'Help

            ' After the preferences event returns, the library list is rebuilt and the process
            ' data parsed again.
            Case 5 'Preference

                RaiseEvent OpenMLFPref()
                SelectLibrary()

                ParseProcess()

                If FatalError Then
                    Exit Sub
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Fills the library combo from the session's semicolon-separated list and preselects the entry
    ''' equal to MLFLib, or the placeholder when none matches.
    ''' </summary>
    Public Sub SelectLibrary()
        Dim LibFile As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        Dim selectLibFile As String = MainForm1.MLFlib.Replace("MLFLib=", "")
        ' ';' splits the list, and index 0 of the combo is the "Select a library"
        ' item, so the first piece counts as 1.
        Dim sepChars As Char() = New Char(0) {";"}
        ' Empty pieces are skipped and do not advance i; "LibFile=a;;b" with "MLFLib=b" yields a
        ' placeholder, "a" and "b", and selects index 2.
        Dim i As Integer = 0
        Dim SelectIndx As Integer = 0
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        For Each s As String In LibFile.Split(sepChars)
            LibFile = s.ToString
            If LibFile <> "" Then
                i += 1
                ComboBoxLibrary.Items.Add(s)
                If LibFile = selectLibFile Then
                    SelectIndx = i
                    ' A new search string always holds six tabs, so it can never equal "@", and
                    ' the next Search click is made to run GoSearch.
                    OldSearchStr = "@"
                End If
            End If
        Next
        ' With Enableload False, the SelectedIndexChanged handler returns at once, so choosing the
        ' entry here loads nothing.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = SelectIndx
        Enableload = True
    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        'grab selected tab
        If TabControl1.SelectedTab Is TabPageComp Then

            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If
    End Sub

    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click

        SetUpForView()
        Demo()

    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click


        Reset()


    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' Enableload stays False for the whole search and is set back True on both exit paths.
        Enableload = False ' Turn off updates
        SetUpForSearch()


        ResetProcess()


        If MainForm1.OptionCalculator = False Then
            PanelComponent.Enabled = False
        End If

        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' Keeping the previous string before GetSearchStr builds a new one lets the check
            ' below tell whether the inputs changed.
            OldSearchStr = NewSearchStr

            GetSearchStr()

            If FatalError Then
                Enableload = True
                Exit Sub
            End If

            ' A new search runs when the inputs, the library index or the file changed, or when no
            ' library has been loaded yet (LastLibIndex -1); otherwise the list is kept.
            If OldSearchStr <> NewSearchStr Or LastLibIndex <> ComboBoxLibrary.SelectedIndex _
                Or LastLibIndex = -1 _
                Or CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else
                'Select the last part that was plotted in the drawing
                Dim i As Integer
                ' Without a new search, the row whose land pattern matches the last part loaded is
                ' selected again, using the column that GetOnePart recorded.
                For i = 0 To (ListView1.Items.Count - 1)
                    If ListView1.Items(i).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items(i).Selected = True
                        LItem = ListView1.Items(i)
                        GetOnePart()
                        Exit For ' found it
                    End If
                Next i
            End If
            ListView1.Select()
        End If

        ' With no selection the preview just shows "Nothing Selected"; otherwise the selected part
        ' is drawn.
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If


        Enableload = True
    End Sub

    Private Sub ComboBoxLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
        ' GetSearchStr returns at once while FatalError is set, so a click on the combo clears it
        ' first to let a new choice load.
        FatalError = False
    End Sub


    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If Enableload = False Then
            Exit Sub
        End If

        ' The placeholder entry empties the list and PFileName, which also turns off the reload
        ' prompt in the Activated handler.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
        Else
            GetSearchStr()

            If FatalError Then
                Exit Sub
            End If
            OldSearchStr = NewSearchStr
            GoSearch()
        End If


    End Sub

    ''' <summary>
    ''' Builds NewSearchStr from the family and size boxes after checking that the selected library
    ''' file exists.
    ''' </summary>
    Public Sub GetSearchStr()
        If FatalError Then
            Exit Sub
        End If
        FatalError = False
        txtMsg = ComboBoxLibrary.SelectedItem.ToString
        ' The combo text is used as a file path; when it is missing, the combo returns to
        ' LastLibIndex, and the change event this raises runs GetSearchStr, which now leaves at
        ' once because FatalError is set.
        If System.IO.File.Exists(txtMsg) = False Then
            MessageFileNotFound(txtMsg)
            FatalError = True
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If
        ' The library path is not in the string; family index 1 with L 1.00 to 2.00 gives "1",
        ' "1.00", "2.00" and then the T and W limits, tab-separated.
        NewSearchStr = ComboBoxFamily.SelectedIndex.ToString & vbTab & _
                TextBoxLmin.Text & vbTab & TextBoxLmax.Text & vbTab & _
               TextBoxTmin.Text & vbTab & TextBoxTmax.Text & vbTab & _
               TextBoxWmin.Text & vbTab & TextBoxWmax.Text
    End Sub

    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click

        SetUpForView()

    End Sub
    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged


        ' The Web button is turned off before the Enableload check, so it stays off while updates
        ' are suppressed; GetOnePart turns it on again when a link is present.
        ToolBarButtonWeb.Enabled = False


        If Enableload = False Then
            Exit Sub
        End If


        ' The count loop leaves LItem at the last selected item; when exactly one is selected,
        ' that is the part GetOnePart reads.
        LItems = ListView1.SelectedItems
        Dim sliitem As ListViewItem
        Dim NumItems As Integer = 0
        For Each sliitem In LItems
            LItem = sliitem
            NumItems = NumItems + 1
        Next

        ' BuildBatch is reset on every change, and only a selection of more than one row sets it
        ' again; with none selected nothing else is done.
        MainForm1.BuildBatch = False ' assume single selection for now

        If NumItems = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf NumItems > 1 Then
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True ' turn option buid a batchfile flag on
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected row by header name, then extracts the component and process and draws the
    ''' part, stopping if either extract sets FatalError.
    ''' </summary>
    Public Sub GetOnePart()
        Dim landName As String


        Dim m As Integer, n As Integer, textTitle As String
        For m = 0 To (ListView1.Columns.Count - 1)
            n = m
            textTitle = ListView1.Columns.Item(n).Text
            Select Case textTitle.ToUpper
                Case ".COMPONENT" 'the libcomp record
                    ZENVEREXComponent = LItem.SubItems(n).Text 'LibComp record
                Case ".PROCESS" 'the libcomp record
                    ZENVEREXProcess = LItem.SubItems(n).Text 'LibComp record
                Case ".LAND" 'the libcomp record
                    landName = LItem.SubItems(n).Text 'LibComp record
                Case "LAND PATTERN"
                    ' get the component records land name
                    SearchLandName = LItem.SubItems(n).Text
                    ' The land pattern column index is stored so that the Search button can find
                    ' and reselect this part later.
                    LandNameColumn = n
                Case "ON-LINE-LINK"
                    MainForm1.dataLink = LItem.SubItems(n).Text
                    If MainForm1.dataLink <> "" Then ToolBarButtonWeb.Enabled = True
            End Select
        Next m

        ExtractZENVEREXPart()

        If FatalError Then
            Exit Sub
        End If

        ExtractZENVEREXProcess()

        If FatalError Then
            Exit Sub
        End If
        ' The land name goes to MainForm1 before FirstDraw, and stays unset if the list has no
        ' .LAND column.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = landName
        FirstDraw()

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Hands the component text to TwoPinCalc; on success it fills the family combo and size boxes,
    ''' and on a parse error it sets FatalError and shows a message.
    ''' </summary>
    Public Sub ExtractZENVEREXPart()


        TwoPinCalc.txtComponent = ZENVEREXComponent

        TwoPinCalc.ExtractMELFComponent()

        If TwoPinCalc.ExtractError Then
            GoTo PinInfoExtractErr
        End If


        FatalError = False

        CalculateEnabled = False
        EnableFirstDraw = True

        ' Only the DioMELF and ResMELF prefixes change the family combo, to 1 and 2; any other
        ' prefix leaves it as it was.
        If TwoPinCalc.LandPrefix = TwoPinCalc.DioMELFFamily Then
            ComboBoxFamily.SelectedIndex = 1 'DIOM
        ElseIf TwoPinCalc.LandPrefix = TwoPinCalc.ResMELFFamily Then
            ComboBoxFamily.SelectedIndex = 2 ' RESM
        End If

        ' Limits are shown with two decimals, so 3.5 appears as "3.50"; these boxes then feed the
        ' next search string.
        TextBoxLmin.Text = TwoPinCalc.L1min.ToString("0.00")
        TextBoxLmax.Text = TwoPinCalc.L1max.ToString("0.00")
        TextBoxTmin.Text = TwoPinCalc.T1min.ToString("0.00")
        TextBoxTmax.Text = TwoPinCalc.T1max.ToString("0.00")
        TextBoxWmin.Text = TwoPinCalc.W1min.ToString("0.00")
        TextBoxWmax.Text = TwoPinCalc.W1max.ToString("0.00")

        Exit Sub

' A failed extract leaves the size boxes unchanged and reports the selected part together with the
' component text it could not parse.
PinInfoExtractErr:
        FatalError = True
        MessageErrCompParse(ListviewSelectedPart, TwoPinCalc.txtComponent)
        On Error Resume Next
        Exit Sub
    End Sub

End Class
