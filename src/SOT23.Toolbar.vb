' Drives the SOT23 form's load, activation, toolbar, library and search handlers. Load sets up the
' view and copies the list columns into the Attributes and ColumnText arrays. It then fills the
' library combo and enables panels by input mode. Library choice and dimension edits feed
' GetSearchStr, which builds a tab-joined key that ButtonSearch compares with OldSearchStr to
' choose between a fresh GoSearch and reselecting an existing row. The toolbar prints, opens the
' wizard or, for a multi-row selection, exports each row to decal, part and CAD text files.
' Enableload and FatalError are shared flags: Enableload False makes the selection handlers ignore
' programmatic changes, and FatalError stops later steps after a failed library lookup.
Imports System.Drawing.Printing

Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

    Private Sub SOT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CalculateEnabled = False

        SetUpForView()
        ' Show runs inside Load, so the form is already on screen while the rest of the setup
        ' below runs.
        Me.Show()
        ProgressBar1.Visible = False

        CalculateEnabled = False
        ' Multi-selection is what later lets ListView1_SelectedIndexChanged switch the form into
        ' batch export, so without this flag only single-row work is possible.
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If
        LabelOutside.Text = "Toe"
        LabelInside.Text = "Heel"
        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False

        'dim an array with the number of columns +1
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)

        Dim I As Integer

        NumberofAttributes = ListView1.Columns.Count
        For I = 0 To ListView1.Columns.Count - 1
            Attributes(I + 1) = ListView1.Columns(I).Text.ToUpper()
            ColumnText(I + 1) = ListView1.Columns(I).Text
        Next

        ' SelectLibrary sets the combo index with Enableload held False, so
        ' ComboBoxLibrary_SelectedIndexChanged returns at once and no search starts during load.
        SelectLibrary()

        ' PlotEnabled stays False while the view check boxes and the radio button are given their
        ' start values, and it is set True only after all of them are set.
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

        ' With search input every input group is locked. A non-empty result from VerifySOT is
        ' shown as a message. On FatalError the form is hidden but the rest of this branch still
        ' runs.
        If MainForm1.InputFromSearch Then
            If FatalError Then
                Me.Hide()
            End If

            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False

            Dim Temp As String
            Temp = ModuleDualCalc.DualCalc.VerifySOT()

            If Temp <> "" Then
                ModuleMessages.Messages.MessageLandDifference(ModuleDualCalc.DualCalc.SWVersion, ModuleDualCalc.DualCalc.BuildDate, Temp)
            End If
        Else
            ' Both branches enable the component panel and lock settings and environment;
            ' calculator mode also enables the preferences button and shows the demo button.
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
    Private Sub SOT23_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' An empty PFileName, set when the placeholder library is chosen, skips the check.
        ' Otherwise a status of 1 from CheckFileStatus, with the search panel visible, offers to
        ' reload the list. On Yes the key is rebuilt and GoSearch runs again, unless GetSearchStr
        ' raised FatalError.
        If PFileName <> "" Then
            If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                If GroupBoxSearch.Visible Then
                    Dim Response As MsgBoxResult
                    Response = MsgBox("File " & PFileName & " has changed." & ControlChars.CrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If Response = MsgBoxResult.Yes Then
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
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' The button's position in the toolbar picks the action. Positions 1 and 4 do nothing.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                ' Any error in the print steps jumps to Err_Print. The normal path also falls
                ' through to that label, where Err.Number is 0, so only Home runs. A cancelled
                ' page setup leaves before Home.
                On Error GoTo Err_Print
                'initialize the page margins for this print job before start it 
                'because (MSDN)the PrintPreviewControl and PrintPreviewDialog controls do not support 
                'the PrintDocument.PrintPage event, so they will not report bounds larger than 
                'the printable area of the page if the document's page margins are smaller 
                'than the printer's printable area.
                Dim mg As Margins
                mg = PrintDocument1.DefaultPageSettings.Margins()
                ' Margins are in hundredths of an inch, so this gives a 1.5 inch left margin and
                ' 0.25 inch on the other sides.
                mg.Left = 150
                mg.Top = 25
                mg.Right = 25
                mg.Bottom = 25
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1

                'Set page number back to 0
                PageNumber = 0

                ' The dialog edits the document's page settings, and on OK the result is written
                ' back before Print, so the user's choices apply to this job.
                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                Dim result As DialogResult = PageSetupDialog1.ShowDialog()

                If result = DialogResult.Cancel Then Exit Sub

                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings

                PrintDocument1.Print()

Err_Print:
                If Err.Number <> 0 Then MsgBox("Printing failed: " & Err.Description)
                Home()
            Case 1
                Exit Sub
            Case 2
                ' BuildBatch is set only by ListView1_SelectedIndexChanged when more than one row
                ' is selected, so this branch always works on a multi-row selection.
                If MainForm1.BuildBatch Then
                    LItems = ListView1.SelectedItems

                    ModuleMessages.Messages.MessageWizBatch()

                    Wiz1_IO.dfltAssyTextH = 0
                    RaiseEvent OpenSOTWizard()

                    Me.Activate()
                    'the cancel button was selected.
                    If MainForm1.SaveBatch = False Then
                        Exit Sub
                    End If

                    ModuleWizard.Wizard.PartFileName = PFileName
                    ' From here on a failing statement stops the batch; the error is reported and
                    ' the cleanup below runs.
                    On Error GoTo BatchErrorHandler
                    Dim DecalFile, PartFile, CADFile As Object
                    ' Decal and part files are created only when TargetSystem is set, and the CAD
                    ' file only when CADFilename is set. Every later write is guarded by the same
                    ' test. The True argument makes CreateTextFile overwrite an existing file.
                    If Wiz1_IO.TargetSystem <> "" Then

                        Dim fs, FileList
                        fs = CreateObject("scripting.filesystemobject")
                        FileList = CreateObject("scripting.filesystemobject")
                        PartFile = FileList.CreateTextFile(Wiz1_IO.PartFilename, True)

                        DecalFile = fs.CreateTextFile(Wiz1_IO.DecalFilename, True)
                        DecalFile.write(ModuleWizard.Wizard.DecalFileHeader)

                        PartFile.write(ModuleWizard.Wizard.PartTypeFileHeader)
                    End If

                    If Wiz1_IO.CADFilename <> "" Then
                        Dim fs
                        fs = CreateObject("scripting.filesystemobject")
                        CADFile = fs.CreateTextFile(Wiz1_IO.CADFilename, True)
                        CADFile.writeline(ModuleWizard.Wizard.CADDataFileHeader4)
                    End If

                    Me.Cursor = Cursors.WaitCursor
                    Me.ProgressBar1.Visible = True
                    ' NumberOfParts counts the rows exported so far and drives the progress bar
                    ' together with TotalParts.
                    Wiz1_IO.NumberOfParts = 0
                    Dim TotalParts As Integer
                    TotalParts = LItems.Count

                    Dim CADDataHeader As String

                    Dim bLandPatternCol, bComponentCol, bProcessCol, i, J As Integer

                    ' A value of -1 marks a column whose header was not found.
                    bLandPatternCol = -1
                    bComponentCol = -1
                    bProcessCol = -1

                    ' Headers are matched without regard to case. The GoTo skips the remaining
                    ' tests once a header has matched.
                    For i = 0 To ListView1.Columns.Count - 1
                        Dim HeaderText As String = ListView1.Columns(i).Text()
                        If HeaderText.ToUpper = ".COMPONENT" Then
                            bComponentCol = i
                            GoTo NextColumn
                        End If

                        If HeaderText.ToUpper = ".PROCESS" Then
                            bProcessCol = i
                            GoTo NextColumn
                        End If

                        If HeaderText.ToUpper = "LAND PATTERN" Then
                            bLandPatternCol = i
                            GoTo NextColumn
                        End If

NextColumn:
                    Next i

                    'Write the header line
                    CADDataHeader = ".Component" & ControlChars.Tab

                    CADDataHeader = CADDataHeader + ".Process" & ControlChars.Tab

                    ' Header order is .Component and .Process, as every row writes them, then
                    ' .Land, then every other column in list order, the Land Pattern column
                    ' included. Example: columns .Component, Pitch and Land Pattern give
                    ' ".Component<Tab>.Process<Tab>.Land<Tab>Pitch<Tab>Land Pattern".
                    CADDataHeader = CADDataHeader + ".Land" & ControlChars.Tab

                    For J = 0 To ListView1.Columns.Count - 1
                        Dim HeaderText As String = ListView1.Columns(J).Text()
                        If (HeaderText.ToUpper <> ".COMPONENT") And (HeaderText.ToUpper <> ".PROCESS") And (HeaderText.ToUpper <> ".LAND") Then
                            CADDataHeader += HeaderText + ControlChars.Tab
                        End If
                    Next J

                    ' Removes the trailing tab before the line end, so "A<Tab>B<Tab>" becomes
                    ' "A<Tab>B" followed by CrLf.
                    Dim Location As Integer = CADDataHeader.LastIndexOf(ControlChars.Tab)
                    CADDataHeader = CADDataHeader.Remove(Location, 1)
                    CADDataHeader += ControlChars.CrLf

                    If Wiz1_IO.CADFilename <> "" Then CADFile.write(CADDataHeader)

                    ParseProcess()

                    For Each LItem In LItems
                        Wiz1_IO.NumberOfParts += 1
                        ' Gives the percent done. For example, the third of four rows gives
                        ' 100*(3/4) = 75, and the first of three gives 33.33, stored as 33.
                        ProgressBar1.Value = 100 * (Wiz1_IO.NumberOfParts / TotalParts)

                        ' The list needs a .Component column. With bComponentCol still -1,
                        ' SubItems raises an error and BatchErrorHandler stops the batch.
                        ZENVEREXComponent = LItem.SubItems(bComponentCol).Text
                        ExtractZENVEREXPart()
                        ' A row that fails extraction is skipped with no output. Both counts drop
                        ' by one so the bar stays in step: with four rows and the second failing,
                        ' TotalParts becomes 3 and NumberOfParts goes back to 1.
                        If FatalError Then
                            TotalParts -= 1
                            Wiz1_IO.NumberOfParts -= 1
                            GoTo NotanLP
                        End If

                        AssignProcess()

                        SetEnvironment()
                        CalculateEnabled = True

                        Calculate()

                        Dim Name As String
                        Name = LItem.SubItems(bLandPatternCol).Text

                        ' Drops the last character of the list's land pattern name and appends the
                        ' current environment. For example, "SOT23N" with environment "M" gives
                        ' "SOT23M".
                        ModuleWizard.Wizard.AsciiDecalName = Name.Remove(Name.Length - 1, 1) & ModuleDualCalc.DualCalc.Environment

                        ' The part takes the same name as the decal. txtDecal is cleared so that
                        ' SOTWizard's output holds only this row's decal.
                        ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
                        ModuleWizard.Wizard.txtDecal = ""

                        ModuleWizard.Wizard.SOTWizard()

                        If Wiz1_IO.TargetSystem <> "" Then
                            DecalFile.write(ModuleWizard.Wizard.txtDecal)
                        End If


                        ' The CAD row starts with the wizard's component value passed through
                        ' EncryptComponent, not the plain text read from the list.
                        Name = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
                        Dim CADDataComponent As String = Name + ControlChars.Tab + _
                            ModuleWizard.Wizard.ZENVEREXProcess + ControlChars.Tab + _
                            ModuleWizard.Wizard.ZENVEREXLand + ControlChars.Tab
                        ' Uses the same skip set as the header loop, so each value lines up under
                        ' its header. The Land Pattern cell is replaced by the generated decal
                        ' name.
                        For J = 0 To ListView1.Columns.Count - 1
                            Dim HeaderText As String
                            HeaderText = ListView1.Columns(J).Text.Trim
                            If HeaderText.ToUpper <> ".COMPONENT" And HeaderText.ToUpper <> ".PROCESS" And HeaderText.ToUpper <> ".LAND" Then
                                If J = bLandPatternCol Then
                                    CADDataComponent = CADDataComponent + ModuleWizard.Wizard.AsciiDecalName + ControlChars.Tab
                                Else
                                    CADDataComponent = CADDataComponent + LItem.SubItems(J).Text + ControlChars.Tab
                                End If
                            End If
                        Next J

                        If Wiz1_IO.TargetSystem <> "" Then
                            ModuleWizard.Wizard.NoAttributes = 1
                            ModuleWizard.Wizard.UpdatePart()
                            PartFile.write(ModuleWizard.Wizard.txtPartType)
                        End If

                        If Not (Wiz1_IO.CADFilename = "") Then
                            ' Same trailing-tab trim as the header, so each row ends in CrLf with
                            ' no empty last field.
                            Location = CADDataComponent.LastIndexOf(ControlChars.Tab)
                            CADDataComponent = CADDataComponent.Remove(Location, 1)
                            CADDataComponent += ControlChars.CrLf
                            CADFile.write(CADDataComponent)
                        End If
' Skipped rows jump here and continue with the next selected item.
NotanLP:
                    Next
                    ProgressBar1.Visible = False
                    Me.Refresh()

                    If Wiz1_IO.CADFilename <> "" Then CADFile.close()

                    ' Both files end with *END* and are closed before Translate runs.
                    If Wiz1_IO.TargetSystem <> "" Then
                        DecalFile.write("*END*")
                        PartFile.write("*END*")
                        DecalFile.close()
                        PartFile.close()

                        Wiz1_IO.Translate()
                    End If
                    ' The success path bypasses the error handler and goes straight to the shared
                    ' cleanup.
                    GoTo BatchCleanup

BatchErrorHandler:
                    MsgBox("Batch export stopped: " & Err.Description)
                    ' Resume clears the error and continues at the cleanup, so the cursor,
                    ' progress bar and wizard button are restored on both paths.
                    Resume BatchCleanup

BatchCleanup:
                    ' From here on a failing step is ignored, so every restore step below still
                    ' runs.
                    On Error Resume Next

                    SetUpForSearch()

                    'restore default wait mouse pointer
                    ListView1.Select()
                    Me.Cursor = Cursors.Default
                    Me.ProgressBar1.Visible = False

                    ToolBarButtonWizard.Enabled = True
                Else
                    ' With a single selection the wizard is opened with no batch export.
                    RaiseEvent OpenSOTWizard()
                End If
            Case 3
                RaiseEvent SOTWeb()
            Case 4
                Exit Sub
            Case 5
                ' After preferences change, the library list is rebuilt and ParseProcess runs
                ' again, so the new settings take effect.
                RaiseEvent OpenSOTPref()
                SelectLibrary()
                ParseProcess()
                If FatalError Then Exit Sub
        End Select
    End Sub
    Sub SelectLibrary()
        Dim SStr1 As String

        ' Replace removes the prefix text wherever it occurs, not only at the start.
        SStr1 = MainForm1.SessionLibFiles.Replace("LibFile=", "")

        Dim SStr2 As String

        SStr2 = MainForm1.SOTlib.Replace("SOTLib=", "")

        Dim Del(0) As Char
        Del(0) = ";"

        Dim I As Integer = 0
        Dim J As Integer
        Dim N As Integer

        ' Splitting on ';' makes every piece a candidate; empty pieces are not added.
        Dim Tokens() As String = SStr1.Split(Del)
        Dim Token As Object

        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")

        For Each Token In Tokens
            With Me.ComboBoxLibrary
                SStr1 = Token.ToString()
                If SStr1 = "" Then
                Else
                    I += 1
                    .Items.Add(Token)
                    If SStr1 = SStr2 Then
                        J = I
                        ' "@" can never equal a key from GetSearchStr, which always holds tab
                        ' separators, so the next search comparison sees a change.
                        OldSearchStr = "@"
                    End If
                End If
            End With
        Next

        ' Holding Enableload False makes the SelectedIndexChanged raised by this assignment return
        ' without searching.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = J
        Enableload = True
    End Sub
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        ' The component tab selects the component-top radio button, and any other tab selects the
        ' land-top one.
        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If
    End Sub
    Private Sub ComboBoxPins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxPins.SelectedIndexChanged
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
    Private Sub TextBoxWmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWmin.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxWmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxWmax.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxTmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTmin.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxTmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTmax.TextChanged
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
    ''' Every dimension or pin edit comes here. The edit resets the land pattern, marks the input as
    ''' no longer from a local search, and turns calculation off. The settings, environment and
    ''' calculate controls stay locked until later code reopens them.
    ''' </summary>
    Sub ComponentChanged()

        ResetLandPattern()

        ButtonReset.Enabled = True
        InputFromLocalSearch = False

        CalculateEnabled = False
        ' OK is enabled when the component panel is disabled, or when it is enabled in calculator
        ' mode.
        If PanelComponent.Enabled Then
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

    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        SetUpForView()
        Demo()
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        ' Enableload stays False for the whole search so list selection changes made here do not
        ' trigger GetOnePart twice. Every exit path sets it True again.
        Enableload = False
        SetUpForSearch()
        ResetProcess()
        If MainForm1.OptionCalculator = False Then PanelComponent.Enabled = False

        ' With the placeholder selected, no search runs and only the preview below is updated.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' The previous key is saved before GetSearchStr builds the new one, so the test below
            ' compares the old and new keys.
            OldSearchStr = NewSearchStr
            GetSearchStr()
            If FatalError Then Enableload = True : Exit Sub
            ' The list is rebuilt when the key, the library index or the file has changed, or when
            ' no library was searched yet. Otherwise the loaded rows are reused.
            If OldSearchStr <> NewSearchStr Or ComboBoxLibrary.SelectedIndex <> LastLibIndex Or LastLibIndex = -1 _
            Or ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then

                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else
                'scan through the listview1 items list looking for the search land name
                Dim I As Integer
                For I = 0 To ListView1.Items.Count - 1
                    ' Selects the first row whose land name column equals SearchLandName and loads
                    ' that part.
                    If ListView1.Items(I).SubItems(LandNameColumn).Text = SearchLandName Then
                        'found the Land name 
                        ListView1.Items(I).Selected = True
                        LItem = ListView1.Items(I)
                        GetOnePart()
                        Exit For
                    End If
                Next
            End If
            ListView1.Select()
        End If
        ' The preview shows a message when nothing is selected and draws the part otherwise.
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
        ' GetSearchStr returns at once while FatalError is True, so clicking the combo clears it
        ' to allow a new attempt.
        FatalError = False
    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Enableload False marks programmatic index changes, which must not start a search.
        If Enableload = False Then Exit Sub
        ' Index 0 clears the list and forgets the library file, so SOT23_Activated no longer
        ' checks it.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
        Else
            FatalError = False
            GetSearchStr()

            If FatalError Then Exit Sub

            OldSearchStr = NewSearchStr

            GoSearch()
        End If
    End Sub
    Sub GetSearchStr()
        ' A FatalError left set by an earlier step makes this a no-op. Callers that want a fresh
        ' attempt clear it first.
        If FatalError = True Then Exit Sub
        FatalError = False
        txtMsg = ComboBoxLibrary.SelectedItem.ToString
        ' The combo item text is the library file path, so a missing file stops the search here.
        If Not System.IO.File.Exists(txtMsg) Then
            'file was not found - Library no longer exists 
            ModuleMessages.Messages.MessageFileNotFound(txtMsg)
            FatalError = True

            ' Restoring the previous index raises SelectedIndexChanged again, but Enableload is
            ' held False meanwhile, so the handler returns at once and this does not recurse.
            Dim KeepLoad As Boolean = Enableload
            Enableload = False
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Enableload = KeepLoad
            Exit Sub
        End If

        ' The key joins eleven fields with ten tabs, in this order: pitch, pin index, Lmin, Lmax,
        ' Tmin, Tmax, Wmin, Wmax, Amax, Bmax, Hmax. Pitch "0.95" with pin index 0 and the other
        ' boxes empty gives "0.95<Tab>0" followed by nine more tabs.
        NewSearchStr = TextBoxPitch.Text + vbTab + ComboBoxPins.SelectedIndex.ToString + vbTab + TextBoxLmin.Text + vbTab + TextBoxLmax.Text _
            + vbTab + TextBoxTmin.Text + vbTab + TextBoxTmax.Text + vbTab + TextBoxWmin.Text _
            + vbTab + TextBoxWmax.Text + vbTab + TextBoxAmax.Text + vbTab + TextBoxBmax.Text + vbTab + TextBoxHmax.Text
    End Sub
    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub

    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-click and the Enter key (below) both confirm through OK.
        OK()
    End Sub


    Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then OK()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' The web button is disabled on every selection change, including programmatic changes
        ' made while Enableload is False.
        ToolBarButtonWeb.Enabled = False
        If Enableload = False Then Exit Sub
        LItems = ListView1.SelectedItems
        Dim count As Integer = 0
        For Each LItem In LItems
            count += 1
        Next LItem

        ' BuildBatch is cleared first, so it ends True only for a multi-row selection. With no
        ' rows selected only this flag changes.
        MainForm1.BuildBatch = False
        If count = 1 Then
            txtPreview = ""
            GetOnePart()
        ElseIf count > 1 Then
            ButtonOK.Enabled = False

            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True
            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If
    End Sub
End Class
