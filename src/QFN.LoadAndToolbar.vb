' Runs the QFN form's startup, reloads search results when the source file changes, and dispatches
' the toolbar to printing, batch export, help and preferences. It also fills the library combo box
' and handles the component dimension inputs. Load copies the ListView column names into the
' 1-based Attributes and ColumnText arrays and unlocks controls according to the MainForm1 mode
' flags. Batch export walks the selected ListView rows through extract, process, environment,
' calculate and wizard steps, and writes the decal, part-type and CAD table files as it goes. Each
' dimension text box here feeds ComponentChanged, and the PlotEnabled and Enableload flags stop
' redraws and reloads while controls are set from code.
Imports System.Text
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Math

Partial Public Class QFN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form is shown before most control state is set, and CalculateEnabled stays False during
    ''' setup; only the batch loop in this file sets it True.
    ''' </summary>
    Private Sub QFN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CalculateEnabled = False
        SetUpForView()
        Me.Show()
        ProgressBar1.Visible = False

        CalculateEnabled = False
        ' Multi-selection is allowed only in the ZENVEREX version; with single selection the batch
        ' export below processes at most one row.
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True

        Else
            ListView1.MultiSelect = False

        End If

        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False
        CheckBoxPullback.Checked = False
        CheckBoxTab.Checked = False
        ' Sizing each array to Count gives indexes 0..Count, so with 5 columns slots 1..5 hold the
        ' names and slot 0 stays unused.
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)

        'obtain number of attributes in the profile
        NumberOfAttributes = ListView1.Columns.Count
        'set column names to main variables
        Dim I As Integer
        For I = 0 To ListView1.Columns.Count - 1
            ' Attributes gets an upper-cased copy of each column header, while ColumnText keeps
            ' the header's original casing.
            Attributes(I + 1) = ListView1.Columns.Item(I).Text.ToUpper
            ColumnText(I + 1) = ListView1.Columns.Item(I).Text
        Next

        SelectLibrary()
        ' PlotEnabled stays False while the display checkboxes are set, so handlers that test it
        ' skip their redraw work during setup.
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


        ' Three modes: input from a search locks the editing groups and verifies the land pattern,
        ' non-calculator mode unlocks component entry, and calculator mode also enables
        ' Preferences and the Demo button.
        If MainForm1.InputFromSearch = True Then

            'if there were errors, then hide form
            If FatalError = True Then
                Me.Hide()
            End If

            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
            Dim TestMessage As String
            ' An empty result from VerifyQFN means no message; any other text is reported along
            ' with the software version and build date.
            TestMessage = ModuleQuadCalc.QuadCalc.VerifyQFN()

            If TestMessage <> "" Then ModuleMessages.Messages.MessageLandDifference(ModuleQuadCalc.QuadCalc.SWVersion, ModuleQuadCalc.QuadCalc.BuildDate, TestMessage)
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
    ''' Each time the form is activated, it checks whether the loaded file changed since
    ''' PFileLastWriteTime. The reload prompt appears only when CheckFileStatus returns 1 and the
    ''' search group is visible.
    ''' </summary>
    Private Sub QFN_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If PFileName <> Nothing Then
            If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                If GroupBoxSearch.Visible = True Then
                    Dim Response As MsgBoxResult
                    Response = MsgBox("File " & PFileName & " has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If Response = MsgBoxResult.Yes Then
                        ClearInputs()
                        GetSearchStr()
                        If FatalError = True Then Exit Sub
                        ' The rebuilt search string is recorded as current before searching, and a
                        ' FatalError from GetSearchStr leaves the form without running the search.
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatch is by button position, so reordering ToolBar1's buttons changes which action runs;
    ''' the key below lists the expected order.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            'KEY   - Functionality
            '0     - Print
            '1     - Search
            '2     - Build Batch
            '3     - Help
            '4     - About
            '5     - Options
            Case 0
                ' Any error during printing jumps to L0. On a normal run Err.Number is still 0
                ' there, so the message shows only on failure, and Home runs in both cases.
                On Error GoTo L0
                ' PageSettings margins are in hundredths of an inch, so the left margin is 1.5
                ' inches and the others are 0.25 inch.
                With PrintDocument1.DefaultPageSettings.Margins
                    .Left = 150
                    .Top = 25
                    .Right = 25
                    .Bottom = 25
                End With
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False

                PrintPreviewDialog1.Document = PrintDocument1
                ' The page counter restarts at 0 for every print job.
                PageNumber = 0
                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                ' Cancelling the setup dialog returns without printing and without calling Home.
                If PageSetupDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                PrintDocument1.Print()

L0:
                If Err.Number <> 0 Then MsgBox("Printing failed: " & Err.Description, MsgBoxStyle.Exclamation)
                Home()

            Case 1
                'Do Nothing
            Case 2
                Dim Temp As String
                ' In batch mode the selected rows are exported through the wizard; otherwise only
                ' the wizard event is raised (the Else branch).
                If MainForm1.BuildBatch = True Then

                    ' The selection is captured before the wizard opens, so the rows selected at
                    ' click time are the ones exported.
                    LItems = ListView1.SelectedItems

                    Dim fso As Object
                    Dim TempFile As Object
                    Dim DecalFile As Object
                    Dim CADFile As Object
                    ModuleMessages.Messages.MessageWizBatch()
                    Wiz1_IO.dfltAssyTextH = 0.0#

                    ' The wizard is opened through an event; when it returns, SaveBatch False
                    ' abandons the export before any file is created.
                    RaiseEvent OpenQFNWizard()
                    Activate()
                    If MainForm1.SaveBatch = False Then Exit Sub
                    'set the wizards PartFilename to the search result file
                    ModuleWizard.Wizard.PartFileName = PFileName

                    ' From here on, a failed file create or write stops the batch with a message.
                    On Error GoTo batchError
                    ' A non-empty target system creates, and overwrites, the decal and part-type
                    ' text files and writes their headers. Both stay open for the whole loop.
                    If Wiz1_IO.TargetSystem <> "" Then
                        fso = CreateObject("scripting.filesystemobject")
                        ' DecalFile first holds its own FileSystemObject, then is replaced by the
                        ' text stream that object creates.
                        DecalFile = CreateObject("scripting.filesystemobject")
                        TempFile = fso.createtextfile((Wiz1_IO.PartFilename), True)
                        DecalFile = DecalFile.createtextfile(Wiz1_IO.DecalFilename, True)
                        DecalFile.Write(ModuleWizard.Wizard.DecalFileHeader)
                        TempFile.write(ModuleWizard.Wizard.PartTypeFileHeader)
                    End If

                    ' The CAD table file exists only when CADFilename is set, and every later
                    ' CADFile write is guarded by the same test.
                    If Wiz1_IO.CADFilename <> "" Then
                        fso = CreateObject("scripting.filesystemobject")
                        CADFile = fso.createtextfile((Wiz1_IO.CADFilename), True)
                        CADFile.writeline(ModuleWizard.Wizard.CADDataFileHeader4)

                    End If

                    Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ProgressBar1.Visible = True
                    'put the header into the CAD table

                    Dim NumSelectedItems As Integer
                    NumSelectedItems = LItems.Count
                    Wiz1_IO.NumberOfParts = 0
                    ' -1 means the column was not found. The loop reads SubItems(LayoutCol) and
                    ' SubItems(MCol), so a missing .COMPONENT or LAND PATTERN column raises an
                    ' error that batchError reports.
                    Dim LayoutCol, MCol, BuildMethodCol As Integer
                    LayoutCol = -1
                    MCol = -1
                    BuildMethodCol = -1
                    'load attribute name row Note: process and Layout do not have table listings
                    Dim CurrCol As Integer
                    For CurrCol = 0 To ListView1.Columns.Count - 1
                        Dim ColVal As String
                        ColVal = ListView1.Columns(CurrCol).Text
                        If ColVal.ToUpper = ".COMPONENT" Then
                            LayoutCol = CurrCol
                        ElseIf ColVal.ToUpper = ".PROCESS" Then
                            BuildMethodCol = CurrCol
                        ElseIf ColVal.ToUpper = "LAND PATTERN" Then
                            MCol = CurrCol
                        End If
                    Next


                    ' The header puts .Component first only if that column exists, then always
                    ' .Process and .Land, then the other column names in order. For example,
                    ' columns .Component, .Process, Land Pattern, Pins give ".Component .Process
                    ' .Land Land Pattern Pins", tab-separated; Land Pattern stays because it is
                    ' not ".LAND".
                    If LayoutCol > -1 Then Temp = ".Component" & vbTab
                    Temp = Temp & ".Process" & vbTab
                    Temp = Temp & ".Land" & vbTab
                    For CurrCol = 0 To ListView1.Columns.Count - 1
                        Dim ColVal As String
                        ColVal = ListView1.Columns(CurrCol).Text
                        If ColVal.ToUpper <> ".COMPONENT" And ColVal.ToUpper <> ".PROCESS" And ColVal.ToUpper <> ".LAND" Then
                            Temp = Temp & ColVal & vbTab
                        End If
                    Next

                    ' Temp always ends with a tab at this point, so removing the last tab and
                    ' appending CRLF closes the header row.
                    CurrCol = Temp.LastIndexOf(CChar(vbTab))
                    Temp = Temp.Remove(CurrCol, 1) & vbCrLf

                    If Wiz1_IO.CADFilename <> "" Then
                        CADFile.write(Temp)
                    End If

                    ' The process settings are parsed once for the whole batch, before any row is
                    ' processed.
                    ParseProcess()
                    Dim Item As ListViewItem
                    For Each Item In LItems
                        LItem = Item
                        Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1
                        ' The bar shows processed parts as a share of the selection: the 3rd of 4
                        ' gives 75. After a skipped row both counts drop, so with 4 selected and
                        ' row 2 failing, row 3 shows 2 of 3, about 67.
                        ProgressBar1.Value = CInt(100 * (Wiz1_IO.NumberOfParts / NumSelectedItems))
                        Dim ViewCol As String
                        ZENVEREXComponent = LItem.SubItems(LayoutCol).Text


                        ExtractZENVEREXPart()


                        ' A FatalError from extraction skips the row, so NumberOfParts counts only
                        ' parts that reached the wizard.
                        If FatalError = True Then
                            NumSelectedItems = NumSelectedItems - 1
                            Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
                            GoTo NextQFNListItem
                        End If

                        ' The order matters: process and environment are assigned before
                        ' Calculate, and CalculateEnabled is set True just before it runs.
                        AssignProcess()
                        SetEnvironment()
                        CalculateEnabled = True
                        Calculate()

                        'get the land pattern name
                        ViewCol = LItem.SubItems(MCol).Text
                        'create the ascii decal file name 
                        ModuleWizard.Wizard.AsciiDecalName = ViewCol.Remove(ViewCol.Length - 1, 1) & ModuleQuadCalc.QuadCalc.Environment
                        'create the ascii part name 
                        ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
                        'reset decal and part type buffer
                        ModuleWizard.Wizard.txtDecal = ""
                        ' The decal name is the land pattern text minus its last character plus
                        ' the environment code, so "ABCN" with environment "M" becomes "ABCM".
                        ' txtDecal was cleared just above, so after QFNWizard it holds only this
                        ' part's decal.
                        ModuleWizard.Wizard.QFNWizard()

                        ' Each part's decal text is appended to the one open decal file.
                        If Wiz1_IO.TargetSystem <> "" Then DecalFile.Write(ModuleWizard.Wizard.txtDecal)


                        ' create the encrypted component entry
                        Dim EncryptedComponent As String
                        ' The first field of every CAD row is the component string passed through
                        ' EncryptComponent, followed by the process and land values the wizard
                        ' holds.
                        EncryptedComponent = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
                        Dim RecordStart() As String = {EncryptedComponent, vbTab, ModuleWizard.Wizard.ZENVEREXProcess, vbTab, ModuleWizard.Wizard.ZENVEREXLand, vbTab}
                        Temp = String.Concat(RecordStart)

                        'load part info
                        Dim CurrCol2 As Integer
                        ' The row columns follow the header: the same three names are skipped, and
                        ' the LAND PATTERN cell is replaced by the generated decal name.
                        For CurrCol2 = 0 To ListView1.Columns.Count - 1
                            Dim ColVal As String
                            ColVal = ListView1.Columns(CurrCol2).Text.Trim

                            If ColVal.ToUpper <> ".COMPONENT" And ColVal.ToUpper <> ".PROCESS" And ColVal.ToUpper <> ".LAND" Then
                                If CurrCol2 = MCol Then
                                    Temp = Temp & ModuleWizard.Wizard.AsciiDecalName & vbTab
                                Else
                                    Temp = Temp & LItem.SubItems(CurrCol2).Text & vbTab
                                End If
                            End If

                        Next

                        '================================================= Write out to Part Type File ========================
                        If Wiz1_IO.TargetSystem <> "" Then
                            ' NoAttributes is set to 1 before UpdatePart builds txtPartType for
                            ' this part.
                            ModuleWizard.Wizard.NoAttributes = 1
                            ModuleWizard.Wizard.UpdatePart()
                            TempFile.Write(ModuleWizard.Wizard.txtPartType)
                        End If
                        '================================================= End Write out to Part Type File ===================

                        'remove the last tab, add cr lf
                        If Wiz1_IO.CADFilename <> "" Then
                            'add part info to buffer
                            CurrCol = Temp.LastIndexOf(CChar(vbTab))
                            ' Every row ends in a tab from the column loop, so the last tab is
                            ' removed and CRLF appended, as with the header.
                            Temp = Temp.Remove(CurrCol, 1)
                            Temp = Temp & vbCrLf
                            CADFile.write(Temp)
                        End If


' Skipped rows jump here to continue with the next selected item.
NextQFNListItem:
                    Next Item

                    ProgressBar1.Visible = False
                    Me.Refresh()

                    ' The decal and part-type files each get an *END* terminator and are closed
                    ' before Translate runs.
                    If Wiz1_IO.CADFilename <> "" Then CADFile.close()
                    If Wiz1_IO.TargetSystem <> "" Then
                        DecalFile.Write("*END*")
                        TempFile.Write("*END*")
                        DecalFile.close()
                        TempFile.close()
                        Wiz1_IO.Translate()
                    End If
                    ' The normal path jumps over the error handler straight to cleanup.
                    GoTo batchDone
' Any runtime error after On Error GoTo batchError lands here. Resume clears the error and
' continues at batchDone, so the cleanup always runs.
batchError:
                    MsgBox("Batch export stopped: " & Err.Description)
                    Resume batchDone
batchDone:

                    ' From here each cleanup step runs even if an earlier one fails, so the
                    ' cursor, progress bar and wizard button are always restored.
                    On Error Resume Next
                    SetUpForSearch()
                    ListView1.Select()
                    Cursor = System.Windows.Forms.Cursors.Default
                    ProgressBar1.Visible = False
                    ToolBarButtonWizard.Enabled = True
                Else
                    RaiseEvent OpenQFNWizard()
                End If
            Case 3
                ' Case 4 has no action.
                RaiseEvent QFNWeb()
            Case 4
            Case 5
                ' After the preferences event returns, the library list and process settings are
                ' reloaded.
                RaiseEvent OpenQFNPref()

                SelectLibrary()
                ParseProcess()

                If FatalError = True Then
                    Exit Sub
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Strips the "LibFile=" and "QFNLib=" prefixes and lists each non-empty ';'-separated library
    ''' after the placeholder at index 0. It then selects the entry equal to QFNLib. With no match
    ''' the placeholder stays selected; with duplicates the last match wins.
    ''' </summary>
    Public Sub SelectLibrary()
        'add available libraries to combo box

        Dim SessionLib As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        Dim QFNLib As String = MainForm1.QFNlib.Replace("QFNLib=", "")

        ' Splitting on ';' turns "a.lib;b.lib" into "a.lib" and "b.lib", listed at
        ' indexes 1 and 2 after the placeholder.
        Dim Separate() As Char = {";"c}   'separators used to identify all areas that might need to be searched
        Dim Item As Integer = 0
        Dim ItemSelected As Integer
        Dim Line As String
        Dim Fields As String() = SessionLib.Split(Separate)  'break down into separate fields
        Dim FieldEnumerator As IEnumerator = Fields.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")

        While FieldEnumerator.MoveNext
            Line = FieldEnumerator.Current.ToString

            ' In Visual Basic a string compared with Nothing is treated as empty, so empty fields
            ' from ";;" or a trailing ';' are skipped without taking an index.
            If Line <> Nothing Then
                Item += 1
                ComboBoxLibrary.Items.Add(FieldEnumerator.Current)
                If Line = QFNLib Then
                    ItemSelected = Item
                    ' A match sets OldSearchStr to "@", so the next comparison with a new search
                    ' string finds them different.
                    OldSearchStr = "@"  'so that it is always different


                End If
            End If

        End While
        ' Enableload is False only while the index is set from code, so code that tests it can
        ' tell this selection from a user's.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = ItemSelected
        Enableload = True

    End Sub

    ''' <summary>
    ''' Clicking the component tab switches to the component-top view, and any other tab switches to
    ''' land-top.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Each dimension text box below calls ComponentChanged, so any edit invalidates the current
    ''' land pattern.
    ''' </summary>
    Private Sub TextBoxPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPitch.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxPinsA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsA.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxPinsB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsB.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxPinsTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsTotal.TextChanged
        ComponentChanged()
    End Sub

    ''' <summary>
    ''' Pullback moves its panel down 24 pixels, renames Side to Periphery and shows the toe/heel
    ''' and periphery panels. Once PlotEnabled is True, it also reruns Demo and Reset and clears
    ''' ListView1, removing its columns as well as its rows.
    ''' </summary>
    Private Sub CheckBoxPullback_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxPullback.CheckedChanged
        If CheckBoxPullback.Checked = True Then
            TextBoxPullback.TabStop = True
            PanelCompPullback.Location = New System.Drawing.Point(0, 24)
            LabelSide.Text = "Periphery"
            PanelEnvironToeHeel.Visible = True
            PanelSolderJointPeriphery.Visible = True
            PanelSolderJointToeHeel1.Visible = True
        Else
            TextBoxPullback.TabStop = False
            PanelCompPullback.Location = New System.Drawing.Point(0, 0)
            LabelSide.Text = "Side"
            PanelEnvironToeHeel.Visible = False
            PanelSolderJointPeriphery.Visible = False
            PanelSolderJointToeHeel1.Visible = False
        End If

        If PlotEnabled = False Then Exit Sub

        Demo()
        Reset()
        ListView1.Clear()
    End Sub

    Private Sub TextBoxPullback_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPullback.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxAmin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAmin.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxAmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxAmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxBmin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBmin.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxBmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxT1min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT1min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxT1max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT1max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW1min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW1min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW1max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW1max.TextChanged
        ComponentChanged()
    End Sub

    ''' <summary>
    ''' Shows or hides the second terminal, gap and X2/Y2 fields together, then invalidates the
    ''' component and redraws when plotting is enabled.
    ''' </summary>
    Private Sub CheckBoxTab_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxTab.CheckedChanged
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

            LabelMinG.Visible = True
            TextBoxMinG.Visible = True
            LabelGmin.Visible = True
            txtGmin.Visible = True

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

            LabelMinG.Visible = False
            TextBoxMinG.Visible = False
            LabelGmin.Visible = False
            txtGmin.Visible = False
        End If
        ComponentChanged()
        If PlotEnabled = True Then DrawObject()
    End Sub

    Private Sub TextBoxT2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT2min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxT2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT2max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxW2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxHmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHmax.TextChanged
        ComponentChanged()
    End Sub

    ''' <summary>
    ''' When both pin counts round to 1, the pitch is forced to "0". Math.Round rounds halves to
    ''' even, so 1.4 counts as 1 but 1.5 rounds to 2. Writing the pitch raises
    ''' TextBoxPitch_TextChanged, which calls this method again.
    ''' </summary>
    Public Sub ComponentChanged()
        If IsNumeric(TextBoxPinsA.Text) = True And IsNumeric(TextBoxPinsB.Text) = True Then
            If Math.Round(CDbl(TextBoxPinsA.Text)) = 1 And Math.Round(CDbl(TextBoxPinsB.Text)) = 1 Then
                TextBoxPitch.Text = "0"
            End If
        End If

        ResetLandPattern()
        ButtonReset.Enabled = True
        InputFromLocalSearch = False
        CalculateEnabled = False
        ' ButtonOK is enabled when the component panel is disabled, or in calculator mode;
        ' otherwise its state is left as it is. The settings, environment and Calculate controls
        ' are disabled here, and nothing in this method turns them back on.
        If PanelComponent1.Enabled = True Then

            If MainForm1.OptionCalculator = True Then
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

    ''' <summary>
    ''' The view is set up before Demo runs.
    ''' </summary>
    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        SetUpForView()
        Demo()
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub
End Class
