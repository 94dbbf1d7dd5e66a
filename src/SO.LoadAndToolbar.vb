' Sets up a land-pattern calculator form for one of four package kinds (SOJ, CFP, SOD, SOIC),
' chosen by MainForm1.UseCalculator, and dispatches its toolbar. The toolbar covers printing,
' opening the wizard, and a batch mode that runs each selected list row through extraction,
' calculation and a wizard to write decal, part-type and tab-separated CAD data files. Load must
' run first, because it sets the Draw flags that later pick the wizard and the preferences dialog,
' and it fills the 1-based Attributes and ColumnText arrays from the list columns. Activation
' offers to reload a changed search file, and each component dimension box funnels its edits into
' ComponentChanged. Option Strict Off is what lets the CreateObject file objects be called
' late-bound.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math
Partial Public Class SO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the shared defaults first and then lets the UseCalculator branch override them. Any
    ''' UseCalculator value other than the four listed keeps the defaults, with every Draw flag
    ''' False and TitleType not assigned here.
    ''' </summary>
    Private Sub SO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        DrawSOJ = False
        DrawCFP = False
        DrawSOD = False
        CalculateEnabled = False
        SetUpForView()
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If
        ' Setting True and then False leaves the box unchecked and raises CheckedChanged whatever
        ' the designer state was. This means any handler runs last with the unchecked state.
        CheckBoxTab.Checked = True
        CheckBoxTab.Checked = False
        CheckBoxTab.Enabled = False
        TextBoxT2min.Text = ""
        TextBoxT2max.Text = ""
        TextBoxW2min.Text = ""
        TextBoxW2max.Text = ""
        TextBoxT2min.Enabled = False
        TextBoxT2max.Enabled = False
        TextBoxW2min.Enabled = False
        TextBoxW2max.Enabled = False
        TextBoxPins.Enabled = True
        'Batch Start
        TextBoxMinGx.Visible = True
        LabelMinGx.Visible = True
        TextBoxPitch.Enabled = True
        'Batch End
        'Search
        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False
        'Process
        PictureBoxleadStyle.Visible = False
        LabelLeadStyle.Visible = False
        ' By default Toe is the outside lead label and Heel the inside one. Only the SOJ branch
        ' swaps the pair, so CFP, SOD and SOIC keep these labels.
        LabelOutside.Text = "Toe"
        LabelOutsideGoal.Text = "Toe Goal"
        LabelOutsideMin.Text = "Toe Min"
        LabelOutsideMax.Text = "Toe Max"
        LabelInside.Text = "Heel"
        LabelInsideGoal.Text = "Heel Goal"
        LabelInsideMin.Text = "Heel Min"
        LabelInsideMax.Text = "Heel Max"
        LabelPitch.Visible = True
        TextBoxPitch.Visible = True
        If MainForm1.UseCalculator = "SOJ" Then
            TitleType = "Small Outline J-Lead (SOJ) Integrated Circuit - "
            DrawSOJ = True
            LabelOutside.Text = "Heel"
            LabelOutsideGoal.Text = "Heel Goal"
            LabelOutsideMin.Text = "Heel Min"
            LabelOutsideMax.Text = "Heel Max"
            LabelInside.Text = "Toe"
            LabelInsideGoal.Text = "Toe Goal"
            LabelInsideMin.Text = "Toe Min"
            LabelInsideMax.Text = "Toe Max"
            RadioButtonOval.Checked = True
        ElseIf MainForm1.UseCalculator = "CFP" Then
            TitleType = "Ceramic Flat Pack Integrated Circuit - "
            DrawCFP = True
            RadioButtonOval.Checked = True
        ElseIf MainForm1.UseCalculator = "SOD" Then
            TitleType = "Small Outline Diode (SOD) - "
            DrawSOD = True
            ' SOD hides pitch and minimum Gx and fixes the pin count at 2 (2.ToString("0") gives
            ' "2"). Setting the text also fires TextBoxPins_TextChanged and so ComponentChanged.
            TextBoxMinGx.Visible = False
            LabelMinGx.Visible = False
            LabelPitch.Visible = False
            TextBoxPitch.Visible = False
            TextBoxPins.Text = 2.ToString("0")
            TextBoxPins.Enabled = False
            RadioButtonRect.Checked = True
        ElseIf MainForm1.UseCalculator = "SOIC" Then
            ' Only SOIC enables the tab check box and the T2/W2 limit boxes, which the defaults
            ' above cleared and disabled.
            CheckBoxTab.Enabled = True
            TextBoxT2min.Enabled = True
            TextBoxT2max.Enabled = True
            TextBoxW2min.Enabled = True
            TextBoxW2max.Enabled = True
            TitleType = "Small Outline (SO) Integrated Circuit - "
            RadioButtonOval.Checked = True
        End If
        ' ReDim takes an upper bound, so each array gets Count + 1 slots. Slot 0 stays unused and
        ' the loop fills 1 to Count: with 5 columns the arrays run 0 to 5, and column 0 lands in
        ' slot 1.
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)
        NumberofAttributes = ListView1.Columns.Count
        Dim index As Integer
        For index = 0 To ListView1.Columns.Count - 1
            Attributes(index + 1) = ListView1.Columns(index).Text.ToUpper
            ColumnText(index + 1) = ListView1.Columns(index).Text
        Next
        ' Only SOJ reads its own saved library. CFP, SOD and SOIC all share the SO library
        ' selection.
        If MainForm1.UseCalculator = "SOJ" Then
            SelectSOJLibrary()
        Else
            SelectSOLibrary()
        End If

        ' PlotEnabled stays False for the whole group of view check box and radio button
        ' assignments and becomes True only after the last one.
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
        ' There are three modes. Input from search locks the component, settings and environment
        ' groups and verifies the loaded land data. A plain calculator leaves only the component
        ' inputs open. The option calculator also enables the preferences button and the demo
        ' button.
        If MainForm1.InputFromSearch = True Then
            If FatalError = True Then Me.Hide()
            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
            Dim ErrorMsg As String
            If MainForm1.UseCalculator = "SOJ" Then
                ErrorMsg = ModuleDualCalc.DualCalc.VerifySOJ()
            Else
                ErrorMsg = ModuleDualCalc.DualCalc.VerifySO()
            End If
            ' An empty string from the verify call means no difference was found. Any other text
            ' is shown together with the calculator's version and build date.
            If Not ErrorMsg = "" Then
                ModuleMessages.Messages.MessageLandDifference(ModuleDualCalc.DualCalc.SWVersion, ModuleDualCalc.DualCalc.BuildDate, ErrorMsg)
            End If
        ElseIf MainForm1.OptionCalculator = False Then
            GroupBoxComponent.Enabled = True
            PanelComponent.Enabled = True
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        Else
            GroupBoxComponent.Enabled = True
            PanelComponent.Enabled = True
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
            ToolBarButtonPref.Enabled = True
            ButtonDemo.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Runs every time the form gains focus. It does nothing without a loaded file or when the
    ''' search group is hidden.
    ''' </summary>
    Private Sub SO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim ReturnValue As Short
        If PFileName = "" Then Exit Sub
        If GroupBoxSearch.Visible = True Then
            ' A CheckFileStatus result of 1 is the changed-file case. The reload clears inputs and
            ' rebuilds the search string, and it stops before searching if that step sets
            ' FatalError.
            If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                ReturnValue = MsgBox("File " & PFileName & " has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                If ReturnValue = MsgBoxResult.Yes Then
                    ClearInputs()
                    GetSearchStr()
                    If FatalError = True Then
                        Exit Sub
                    End If
                    ' OldSearchStr is set to the new string before GoSearch, so the two match when
                    ' the search runs.
                    OldSearchStr = NewSearchStr
                    GoSearch()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Cases follow each button's position in ToolBar1.Buttons, so reordering the buttons changes
    ''' which action runs. Positions 1 and 4 do nothing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)

            Case 0 'Printer Setup and Print
                ' On success, execution falls through into PrintError with Err.Number 0, so no
                ' message shows and Home runs on both the success and failure paths. Only Cancel
                ' in the setup dialog leaves without calling Home.
                On Error GoTo PrintError
                Dim result As DialogResult
                'Setup Margins
                With PrintDocument1.DefaultPageSettings.Margins
                    ' Margins are in hundredths of an inch, so the right and bottom margins are
                    ' 1/4 inch like the top.
                    .Left = 150 ' 1.5 inches
                    .Top = 25 ' 1/4 inch
                    .Right = 25
                    .Bottom = 25
                End With

                'Setup Orientation
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1
                ' PageNumber restarts at 0 for each print job.
                PageNumber = 0

                ' The dialog edits the document's default settings, and they are copied back only
                ' when it returns without Cancel.
                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                result = PageSetupDialog1.ShowDialog()

                ' See if you opened the setup dialog and clicked
                ' Cancel. If so then exit. Otherwise, print.
                If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

                ' Print the project.
                Me.PrintDocument1.DefaultPageSettings = Me.PageSetupDialog1.PageSettings
                Me.PrintDocument1.Print()
PrintError:
                If Err.Number <> 0 Then MsgBox("Printing failed: " & Err.Description, MsgBoxStyle.Exclamation)
                Home()
            Case 1 ' Load User Data Sets
            Case 2
                ' Without BuildBatch the toolbar simply opens the wizard. In batch mode the wizard
                ' collects output settings and, if SaveBatch comes back True, every selected row
                ' is generated.
                If MainForm1.BuildBatch = False Then
                    RaiseEvent OpenSOWizard()
                Else
                    ' The selection is stored in LItems before the wizard event. RaiseEvent runs
                    ' its handlers synchronously, so SaveBatch is read only after they return.
                    LItems = ListView1.SelectedItems
                    MsgBox("New parts will be created using current preferences for Settings and Environment.")
                    Wiz1_IO.dfltAssyTextH = 0.0
                    RaiseEvent OpenSOWizard()
                    If MainForm1.SaveBatch = True Then

                        Dim DecalFileObject As Object
                        Dim PartFileObject As Object
                        Dim MyFile As Object
                        Dim fs As Object
                        Dim PartTypefs As Object
                        Dim PCBLMDFFile As Object
                        ModuleWizard.Wizard.PartFileName = PFileName
                        ' From here on, a failing file or wizard call is reported and skips to the
                        ' cleanup.
                        On Error GoTo BatchError

                        ' A non-empty TargetSystem opens the decal and part-type files, and a
                        ' non-empty CADFilename opens the CAD data file. Passing True to
                        ' createtextfile overwrites an existing file, and each file gets its
                        ' header before any part is written.
                        If Wiz1_IO.TargetSystem <> "" Then
                            fs = CreateObject("scripting.filesystemobject")
                            PartTypefs = CreateObject("scripting.filesystemobject")
                            PartFileObject = PartTypefs.createtextfile(Wiz1_IO.PartFilename, True)
                            DecalFileObject = fs.createtextfile(Wiz1_IO.DecalFilename, True)
                            DecalFileObject.write(ModuleWizard.Wizard.DecalFileHeader)
                            PartFileObject.write(ModuleWizard.Wizard.PartTypeFileHeader)
                        End If
                        If Wiz1_IO.CADFilename <> "" Then
                            MyFile = CreateObject("scripting.filesystemobject")
                            PCBLMDFFile = MyFile.createtextfile(Wiz1_IO.CADFilename, True)
                            PCBLMDFFile.writeline(ModuleWizard.Wizard.CADDataFileHeader4)
                        End If

                        'Save File
                        Me.Cursor = Cursors.WaitCursor
                        ProgressBar1.Visible = True
                        Dim LandPatternColumn As Integer
                        Dim ComponentColumn As Integer
                        Dim AsyColumn As Integer
                        Dim AttribHeader As String = ""
                        Dim CADDataString As String = ""
                        Dim CADRecord As String
                        Dim Index As Integer
                        Dim PartName As String
                        Dim CurrentColumn As Integer
                        Dim ColText As String
                        Dim ItemCount As Integer
                        ' ItemCount is the progress denominator and shrinks when a part is thrown
                        ' out. For example, with 4 items where the first is bad, the next good
                        ' part gives 100 * (1 / 3), which becomes 33 when stored in the integer
                        ' Value.
                        ItemCount = LItems.Count
                        Wiz1_IO.NumberOfParts = 0
                        ' -1 marks a column that was not found. The header below adds .Component
                        ' only when ComponentColumn was found.
                        LandPatternColumn = -1
                        ComponentColumn = -1
                        AsyColumn = -1
                        ' Column headers are matched case-insensitively. The .PROCESS column index
                        ' is kept in AsyColumn.
                        For CurrentColumn = 0 To ListView1.Columns.Count - 1
                            ColText = ListView1.Columns(CurrentColumn).Text
                            If ColText.ToUpper = ".COMPONENT" Then
                                ComponentColumn = CurrentColumn
                            ElseIf ColText.ToUpper = ".PROCESS" Then
                                AsyColumn = CurrentColumn
                            ElseIf ColText.ToUpper = "LAND PATTERN" Then
                                LandPatternColumn = CurrentColumn
                            End If
                        Next CurrentColumn
                        ' Header order is .Component (only if that column exists), then .Process
                        ' and .Land always, as every row writes them, then every other column in
                        ' list order.
                        If ComponentColumn > -1 Then AttribHeader = ".Component" & vbTab
                        AttribHeader = AttribHeader & ".Process" & vbTab
                        AttribHeader = AttribHeader & ".Land" & vbTab
                        ' Land Pattern is not excluded, so it stays among the other columns, and
                        ' each row writes the generated decal name in its place.
                        For CurrentColumn = 0 To ListView1.Columns.Count - 1
                            ColText = ListView1.Columns(CurrentColumn).Text
                            If Not ColText.ToUpper = ".COMPONENT" And Not ColText.ToUpper = ".PROCESS" And _
                                    Not ColText.ToUpper = ".LAND" Then
                                AttribHeader = AttribHeader & ColText & vbTab
                            End If
                        Next CurrentColumn
                        'Remove Last Tab
                        Index = AttribHeader.LastIndexOf(ControlChars.Tab)
                        AttribHeader = AttribHeader.Remove(Index, 1)
                        AttribHeader = AttribHeader & vbCrLf
                        If Wiz1_IO.CADFilename <> "" Then
                            PCBLMDFFile.write(AttribHeader)
                        End If

                        ' ParseProcess runs once for the whole batch. AssignProcess,
                        ' SetEnvironment and Calculate then run per part, in that order, before
                        ' the wizard uses their results.
                        ParseProcess()
                        For Each LItem In LItems
                            Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1
                            ProgressBar1.Value = 100 * (Wiz1_IO.NumberOfParts / ItemCount)
                            'Component
                            ZENVEREXComponent = LItem.SubItems(ComponentColumn).Text
                            ExtractZENVEREXPart()
                            If FatalError = True Then
                                ItemCount = ItemCount - 1 'Throw out bad part
                                Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
                                GoTo NextItem
                            End If
                            AssignProcess()
                            SetEnvironment()

                            ' CalculateEnabled was cleared on load, so it is set True here before
                            ' every Calculate.
                            CalculateEnabled = True
                            Calculate()
                            PartName = LItem.SubItems(LandPatternColumn).Text
                            ' The decal name drops the last character of the Land Pattern cell and
                            ' appends the environment. For example, cell "ABC1X" with Environment
                            ' "Y" gives "ABC1Y". The part name reuses the same string.
                            ModuleWizard.Wizard.AsciiDecalName = PartName.Remove(PartName.Length - 1, 1) & ModuleDualCalc.DualCalc.Environment
                            ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName

                            'Make Decal File Here
                            ModuleWizard.Wizard.txtDecal = ""
                            If DrawSOD = True Then
                                ModuleWizard.Wizard.SODWizard()
                            ElseIf DrawSOJ = True Then
                                ModuleWizard.Wizard.SOJWizard()
                            Else
                                ModuleWizard.Wizard.SOWizard()
                            End If

                            If Wiz1_IO.TargetSystem <> "" Then DecalFileObject.write(ModuleWizard.Wizard.txtDecal)
                            'Encrypt Component
                            PartName = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
                            CADRecord = PartName & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab
                            ' Columns are visited in the same order and with the same exclusions
                            ' as the header, so each value sits under its own header field.
                            For CurrentColumn = 0 To ListView1.Columns.Count - 1
                                ColText = ListView1.Columns(CurrentColumn).Text.Trim
                                If Not ColText.ToUpper = ".COMPONENT" And Not ColText.ToUpper = ".PROCESS" And _
                                        Not ColText.ToUpper = ".LAND" Then
                                    If CurrentColumn = LandPatternColumn Then
                                        CADRecord = CADRecord & ModuleWizard.Wizard.AsciiDecalName & vbTab
                                    Else
                                        CADRecord = CADRecord & LItem.SubItems(CurrentColumn).Text & vbTab
                                    End If
                                End If
                            Next CurrentColumn


                            If Wiz1_IO.TargetSystem <> "" Then
                                ' NoAttributes is set to 1 before UpdatePart builds txtPartType
                                ' for this part.
                                ModuleWizard.Wizard.NoAttributes = 1
                                ModuleWizard.Wizard.UpdatePart()
                                PartFileObject.write(ModuleWizard.Wizard.txtPartType)
                            End If
                            If Wiz1_IO.CADFilename <> "" Then
                                CADDataString = CADRecord
                                ' The trailing tab is removed the same way as in the header. For
                                ' example, "C<tab>P<tab>L<tab>Pat<tab>" becomes
                                ' "C<tab>P<tab>L<tab>Pat" plus CRLF.
                                Index = CADDataString.LastIndexOf(ControlChars.Tab)
                                CADDataString = CADDataString.Remove(Index, 1)
                                CADDataString = CADDataString & vbCrLf
                                PCBLMDFFile.write(CADDataString)
                            End If
' Target of the skip for a bad part; nothing is written for that row.
NextItem:
                        Next LItem
                        ProgressBar1.Visible = False
                        Me.Refresh()

                        ' The CAD file gets no end marker. The decal and part-type files get *END*
                        ' and are closed before Translate runs.
                        If Wiz1_IO.CADFilename <> "" Then PCBLMDFFile.close()

                        If Wiz1_IO.TargetSystem <> "" Then
                            DecalFileObject.write("*END*")
                            PartFileObject.write("*END*")
                            DecalFileObject.close()
                            PartFileObject.close()
                            Wiz1_IO.Translate()
                        End If
                        ' On success the GoTo skips the error handler. On failure the handler
                        ' reports the save error, and Resume BatchDone clears the error and jumps
                        ' to the same cleanup.
                        GoTo BatchDone
BatchError:
                        ModuleMessages.Messages.MessageErrorFileSave()
                        Resume BatchDone
BatchDone:
                        ' On Error Resume Next keeps a failing cleanup step from stopping the
                        ' rest. The search view, list focus, cursor, progress bar and wizard
                        ' button are therefore restored on both paths.
                        On Error Resume Next
                        SetUpForSearch()
                        ListView1.Select()
                        Me.Cursor = Cursors.Default
                        ProgressBar1.Visible = False
                        ToolBarButtonWizard.Enabled = True
                    End If
                End If
            Case 3
                RaiseEvent SOWeb()
            Case 4 'Preferences

            Case 5
                ' DrawSOJ picks the SOJ preferences and library; every other calculator uses the
                ' SOIC ones. The library list is rebuilt after the dialog, and ParseProcess runs
                ' again.
                If DrawSOJ Then
                    RaiseEvent OpenSOJPref()
                    SelectSOJLibrary()
                Else
                    RaiseEvent OpenSOICPref()
                    SelectSOLibrary()
                End If
                ParseProcess()
                If FatalError = True Then Exit Sub
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Fills the library combo from the session list and preselects the saved SO library. Replace
    ''' strips the "LibFile=" and "SOLib=" prefixes wherever they occur. For example,
    ''' "LibFile=a.lib;;b.lib" with "SOLib=b.lib" gives the items prompt, a.lib, b.lib and selects
    ''' index 2. If a name repeats, the last match wins.
    ''' </summary>
    Sub SelectSOLibrary()
        Dim LibraryString As String
        Dim LibFiles As String
        Dim SOLib As String
        LibFiles = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        SOLib = MainForm1.SOlib.Replace("SOLib=", "")

        Dim delimiterChars() As Char = {";"}
        Dim lines As String
        Dim words() As String
        Dim SelectIndex As Integer
        Dim i As Integer
        i = 0
        SelectIndex = 0
        lines = LibFiles

        ' Tokens come from splitting the session library list on ';'. Empty tokens
        ' are neither counted by i nor added to the list.
        words = lines.Split(delimiterChars)
        Dim word
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        For Each word In words
            LibraryString = word.ToString
            If LibraryString <> "" Then
                i += 1
                ComboBoxLibrary.Items.Add(word)
                ' SelectIndex relies on item 0 being the "Select a library" prompt. If the saved
                ' library is not found, the prompt stays selected.
                If LibraryString = SOLib Then
                    SelectIndex = i
                    ' Setting OldSearchStr to "@" happens only when the saved library is found in
                    ' the list.
                    OldSearchStr = "@"
                End If
            End If
        Next
        ' Enableload is False while SelectedIndex is assigned and True again right after. Anything
        ' reading the flag during that selection change sees False.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = SelectIndex
        Enableload = True
    End Sub
    ''' <summary>
    ''' Same steps as SelectSOLibrary, but it matches the saved SOJ library after stripping
    ''' "SOJLib=". Empty tokens are skipped, and index 0 is the prompt.
    ''' </summary>
    Sub SelectSOJLibrary()
        Dim LibraryString As String
        Dim LibFiles As String
        Dim SOJlib As String
        LibFiles = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        SOJlib = MainForm1.SOJlib.Replace("SOJLib=", "")
        Dim delimiterChars() As Char = {";"}
        Dim lines As String
        Dim words() As String
        Dim SelectIndex As Integer
        Dim i As Integer
        i = 0
        SelectIndex = 0
        lines = LibFiles

        words = lines.Split(delimiterChars)
        Dim word
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        For Each word In words
            LibraryString = word.ToString
            If LibraryString <> "" Then
                i += 1
                ComboBoxLibrary.Items.Add(word)
                If LibraryString = SOJlib Then
                    SelectIndex = i
                    OldSearchStr = "@"
                End If
            End If
        Next
        Enableload = False
        ComboBoxLibrary.SelectedIndex = SelectIndex
        Enableload = True
    End Sub
    ''' <summary>
    ''' Clicking the component tab shows the component top view; clicking any other tab switches to
    ''' the land top view.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If
    End Sub
#Region "Wizard"
    ''' <summary>
    ''' Each component dimension box forwards its edits to ComponentChanged, including text set by
    ''' code, such as the SOD pin count. The Wmin, Wmax, Tmin and Tmax handlers are bound to the W1
    ''' and T1 boxes through their Handles clauses.
    ''' </summary>
    Private Sub TextBoxPitch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPitch.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxPins_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPins.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxLmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLmin.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxLmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLmax.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxWmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxWmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1max.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxTmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT1min.TextChanged
        ComponentChanged()
    End Sub

    Private Sub TextBoxTmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT1max.TextChanged
        ComponentChanged()
    End Sub
#End Region

End Class
