' Drives the SOT223 land-pattern form: on load it sets up the view and loads the session's library
' files into a combo box. It searches the chosen library for parts that match the component
' dimension text boxes, and loads a selected list row into the component and process values for
' drawing. The toolbar prints, opens the wizard, and in batch mode writes decal, part type and CAD
' data files for every selected row, running the calculation and the wizard once per part. Shared
' form state links the handlers. Enableload stops handlers from searching again while code changes
' a selection, and FatalError stops a chain of steps once one step fails. OldSearchStr,
' NewSearchStr, LastLibIndex, PFileName and its last write time decide whether a search must run
' again.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class SOT223
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    '******************************************************************************
    'Handles Loading Form
    '******************************************************************************
    Private Sub SOT223_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Calculation stays off until a component has been loaded and accepted, so nothing is
        ' computed from empty inputs during setup.
        CalculateEnabled = False

        SetUpForView()

        Me.Show()    'needed for error msgs.

        ProgressBar1.Visible = False

        CalculateEnabled = False

        'Set alternate Users values
        If MainForm1.ZENVEREXVersion = True Then
            ' Several list rows can be selected at once only when the version flag on MainForm1 is
            ' set, and only multiple selections put the form into batch mode.
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If

        'Toe heel - outside - inside
        LabelOutside.Text = "Toe"
        LabelInside.Text = "Heel"

        'Disable Selections depending on Program Version
        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False

        ' The library combo box must be filled before Reset and before any search, because
        ' GetSearchStr reads its selected item as the file path.
        SelectLibrary()

        ' PlotEnabled is held False while the view check boxes and radio button get their starting
        ' values, and is set True only after all of them are set.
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

        ' There are three setups. Input from search locks the component, settings and environment
        ' groups. Otherwise the component panel is editable, and only the calculator option also
        ' enables preferences and the demo button.
        If MainForm1.InputFromSearch = True Then 'load form with component values from EIA


            If FatalError = True Then Me.Hide()

            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
            Dim tempLandNote As String
            ' VerifySOT returns an empty string when there is nothing to report, and any other
            ' text is shown as a land difference note.
            tempLandNote = DualCalc.VerifySOT()

            If tempLandNote <> "" Then

                Messages.MessageLandDifference(DualCalc.SWVersion, DualCalc.BuildDate, tempLandNote)

            End If
        ElseIf MainForm1.OptionCalculator = False Then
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


    '******************************************************************************
    'Handles the problem of what happens if the user models the file outside ZENVEREX
    '******************************************************************************
    Private Sub SOT223_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim response As MsgBoxResult
        'perform check each time form is activated.
        If PFileName <> "" Then
            ' A result of 1 from CheckFileStatus means the file no longer matches the stored last
            ' write time. The user is asked to reload only while the search panel is showing.
            If Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then 'error with file
                If GroupBoxSearch.Visible = True Then
                    response = MsgBox("File " & PFileName & " has changed." & vbNewLine & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If response = MsgBoxResult.Yes Then
                        ClearInputs()
                        GetSearchStr()
                        If FatalError = True Then Exit Sub
                        ' The two search strings are made equal before GoSearch so that a later
                        ' ButtonSearch_Click with unchanged inputs sees no change and does not run
                        ' the search again.
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If
                End If
            End If
        End If
    End Sub

    '******************************************************************************
    'Toolbar handler
    '******************************************************************************
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim CADLibrary As Object
        Dim CADPartNames As String = ""
        Dim ButtonIndex As Integer
        Dim LandLib As Object
        Dim DecalLib As Object
        Dim FileSystem As Object
        Dim PartFileSystem As Object
        Dim titleField As String
        Dim tmpName As String
        Dim InLen As Integer
        Dim LibNum As Integer
        Dim i As Integer
        Dim LandCol As Integer
        Dim ProcessCol As Integer

        Dim tmpIn As String

        Dim resp As DialogResult

        ' The button's position in the toolbar's Buttons collection picks the case, so reordering
        ' the buttons changes which action each one runs.
        ButtonIndex = ToolBar1.Buttons.IndexOf(e.Button)

        Select Case ButtonIndex
            Case 0 'Print
                On Error GoTo Err_PrintSOT

                ' PrintDocument margins are in hundredths of an inch, so the left margin of 150 is
                ' 1.5 inches and the others are 0.25 inch each.
                PrintDocument1.DefaultPageSettings.Margins.Left = 150
                PrintDocument1.DefaultPageSettings.Margins.Top = 25
                PrintDocument1.DefaultPageSettings.Margins.Right = 25
                PrintDocument1.DefaultPageSettings.Margins.Bottom = 25

                'set default printer orientation
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1
                PageNumber = 0

                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                resp = PageSetupDialog1.ShowDialog

                ' Cancel leaves before printing and before Home is called.
                If resp = DialogResult.Cancel Then Exit Sub

                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                PrintDocument1.Print()
' A successful print also runs through this label. Err.Number is then 0, so no message appears and
' Home still runs.
Err_PrintSOT:
                If Err.Number <> 0 Then MsgBox("Printing failed: " & Err.Description)

                Home()

            Case 1 'Hit

            Case 2 'Wizard

                If MainForm1.BuildBatch = True Then

                    ' The current selection is captured before the wizard event is raised. The
                    ' batch loop then processes exactly these rows, and later changes to the list
                    ' do not affect it.
                    LItems = ListView1.SelectedItems
                    Messages.MessageWizBatch()
                    Wiz1_IO.dfltAssyTextH = 0
                    RaiseEvent OpenSOTWizard()

                    ' If the form is not already active, this raises Activated, which reruns the
                    ' file-changed check in SOT223_Activated.
                    Me.Activate()

                    ' If the wizard did not confirm saving the batch, the method returns before
                    ' any output file is created.
                    If MainForm1.SaveBatch = False Then
                        Exit Sub
                    End If

                    ModuleWizard.Wizard.PartFileName = PFileName
                    ' From here on a failing call or file write stops the batch; the error is
                    ' reported and the cleanup below runs.
                    On Error GoTo BatchErrorHandler

                    If Wiz1_IO.TargetSystem <> "" Then

                        ' The Windows Scripting FileSystemObject creates each output with
                        ' overwrite set to True, so an existing file with the same name is
                        ' replaced. Decal and part type files exist only when a target system is
                        ' set.
                        FileSystem = CreateObject("scripting.filesystemobject")
                        PartFileSystem = CreateObject("scripting.filesystemobject")
                        LandLib = PartFileSystem.createtextfile(Wiz1_IO.PartFilename, True)
                        DecalLib = FileSystem.createtextfile(Wiz1_IO.DecalFilename, True)

                        DecalLib.write(ModuleWizard.Wizard.DecalFileHeader)
                        LandLib.write(ModuleWizard.Wizard.PartTypeFileHeader)
                    End If

                    If Wiz1_IO.CADFilename <> "" Then
                        FileSystem = CreateObject("scripting.filesystemobject")
                        ' The CAD data file is opened only when a CAD file name was given. Every
                        ' later write and close for it is guarded by the same test.
                        CADLibrary = FileSystem.createtextfile(Wiz1_IO.CADFilename, True)

                        CADLibrary.writeline(ModuleWizard.Wizard.CADDataFileHeader4)
                    End If
                    Cursor = Cursors.WaitCursor
                    ProgressBar1.Visible = True
                    'number of parts to model
                    InLen = LItems.Count

                    ' NumberOfParts counts only the parts that are written. A column index of -1
                    ' means a title was not found.
                    Wiz1_IO.NumberOfParts = 0
                    LandCol = -1
                    LibNum = -1
                    ProcessCol = -1
                    ' Column titles are matched without regard to case through ToUpper, so
                    ' ".component" and ".COMPONENT" both set LibNum.
                    For i = 0 To ListView1.Columns.Count - 1
                        titleField = ListView1.Columns(i).Text

                        'first get title field
                        If titleField.ToUpper = ".COMPONENT" Then
                            LibNum = i    'for data acquisition
                        ElseIf titleField.ToUpper = ".PROCESS" Then
                            ProcessCol = i
                        ElseIf titleField.ToUpper = "LAND PATTERN" Then
                            LandCol = i
                        End If
                    Next i

                    ' Header order is .Component, .Process, .Land, as every row writes them, then
                    ' every other column by title. Columns ".Component", "Land Pattern", "Height"
                    ' give ".Component<tab>.Process<tab>.Land<tab>Land Pattern<tab>Height".
                    CADPartNames = ".Component" & vbTab
                    CADPartNames = CADPartNames & ".Process" & vbTab
                    CADPartNames = CADPartNames & ".Land" & vbTab

                    ' write the Parttype library title fields
                    For i = 0 To ListView1.Columns.Count - 1
                        titleField = ListView1.Columns(i).Text

                        If titleField.ToUpper <> ".COMPONENT" And titleField.ToUpper <> ".PROCESS" And titleField.ToUpper <> ".LAND" Then
                            CADPartNames = CADPartNames & titleField & vbTab
                        End If
                    Next i

                    ' The header ends with a tab added by the loop, and removing the last tab
                    ' leaves one tab between each pair of fields.
                    i = CADPartNames.LastIndexOf(ControlChars.Tab)
                    CADPartNames = CADPartNames.Remove(i, 1) 'remove last tab
                    CADPartNames = CADPartNames & vbCrLf 'add a carriage return

                    If Wiz1_IO.CADFilename <> "" Then CADLibrary.write(CADPartNames)

                    ' Processes are loaded once here, before the loop, because AssignProcess for
                    ' every part depends on them.
                    ParseProcess() 'basically serves the purpose of loading up the processes.

                    For Each LItem In LItems

                        Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1

                        ' InLen can shrink inside the loop, so the percentage is always taken over
                        ' the parts still expected. With Option Strict Off the Double is rounded
                        ' into the Integer value: 1 of 3 gives 33.33, shown as 33.
                        ProgressBar1.Value = 100 * (Wiz1_IO.NumberOfParts / InLen)

                        'get component ID
                        ZENVEREXComponent = LItem.SubItems(LibNum).Text
                        'get part parameters
                        ExtractZENVEREXPart()

                        ' A failed part is removed from both counts. With 4 rows where the second
                        ' fails, the bar shows 25 and 50, the counts become 1 of 3, and the next
                        ' two rows show 67 and 100.
                        If FatalError Then
                            InLen = InLen - 1
                            Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
                        Else
                            'get process code
                            AssignProcess()
                            'get default environment
                            SetEnvironment()
                            'perform calculations

                            CalculateEnabled = True
                            Calculate()

                            ' The Land Pattern cell gives the decal name: its last character is
                            ' dropped and DualCalc.Environment is added, so "PAT_N" with "M" gives
                            ' "PAT_M". The part name is set to the same value.
                            tmpIn = LItem.SubItems(LandCol).Text

                            ModuleWizard.Wizard.AsciiDecalName = tmpIn.Remove(tmpIn.Length - 1, 1) & DualCalc.Environment
                            ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
                            ModuleWizard.Wizard.txtDecal = ""

                            ModuleWizard.Wizard.SOT223Wizard()

                            If Wiz1_IO.TargetSystem <> "" Then
                                DecalLib.write(ModuleWizard.Wizard.txtDecal)
                            End If

                            ' In the CAD line the component name is replaced by its encrypted
                            ' form, followed by the wizard's process and land values, in the same
                            ' order as the header.
                            tmpName = Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, Utilities.ComponentPW)
                            CADPartNames = tmpName & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab

                            For i = 0 To ListView1.Columns.Count - 1
                                titleField = ListView1.Columns(i).Text.Trim

                                'first get title field
                                If titleField.ToUpper <> ".COMPONENT" And titleField.ToUpper <> ".PROCESS" And titleField.ToUpper <> ".LAND" Then
                                    ' The Land Pattern column holds the computed decal name, not
                                    ' the cell's own text, so the CAD row names the land pattern
                                    ' that was just generated.
                                    If i = LandCol Then
                                        CADPartNames = CADPartNames & ModuleWizard.Wizard.AsciiDecalName & vbTab
                                    Else
                                        CADPartNames = CADPartNames & LItem.SubItems(i).Text & vbTab
                                    End If
                                End If
                            Next i

                            ' UpdatePart builds the part type text from the wizard state of the
                            ' current part, so it must run after SOT223Wizard and before the next
                            ' row changes that state.
                            If Wiz1_IO.TargetSystem <> "" Then
                                ModuleWizard.Wizard.NoAttributes = 1
                                ModuleWizard.Wizard.UpdatePart()
                                LandLib.write(ModuleWizard.Wizard.txtPartType)
                            End If

                            If Wiz1_IO.CADFilename <> "" Then
                                'remove last tab to create the line to write
                                i = CADPartNames.LastIndexOf(ControlChars.Tab)
                                CADPartNames = CADPartNames.Remove(i, 1)
                                'add a carriage return
                                CADPartNames = CADPartNames & vbCrLf
                                CADLibrary.write(CADPartNames)
                            End If

                        End If
                    Next LItem
                    ProgressBar1.Visible = False
                    Me.Refresh()

                    ' The CAD file needs no terminator. The decal and part type files each end
                    ' with "*END*" and are closed before Translate runs, so Translate sees the
                    ' finished files.
                    If Wiz1_IO.CADFilename <> "" Then CADLibrary.close()

                    If Wiz1_IO.TargetSystem <> "" Then
                        DecalLib.write("*END*")
                        LandLib.write("*END*")
                        DecalLib.close()
                        LandLib.close()
                        Wiz1_IO.Translate()
                    End If
                    ' A batch that ran to the end jumps over the error handler and goes straight
                    ' to the shared cleanup.
                    GoTo BatchCleanup

BatchErrorHandler:
                    MsgBox("Batch export stopped: " & Err.Description)
                    ' Resume clears the error and continues at the cleanup, so the form is reset
                    ' after a failure just as it is after success.
                    Resume BatchCleanup

BatchCleanup:
                    ' Errors during cleanup are ignored, so the cursor, progress bar and wizard
                    ' button are always restored even if a step fails.
                    On Error Resume Next
                    SetUpForSearch()
                    ListView1.Select() 'select list
                    Cursor = Cursors.Default
                    ProgressBar1.Visible = False

                    ToolBarButtonWizard.Enabled = True

                Else
                    ' With a single selection the wizard is only opened, and no batch files are
                    ' written.
                    RaiseEvent OpenSOTWizard()
                End If

            Case 3 'Web
                RaiseEvent SOT223Web()

            Case 4 'Wiz1_error help

            Case 5 'User Prefs
                'if prefs are selected then process toolbar
                RaiseEvent OpenSOTPref()
                SelectLibrary()
                ParseProcess()

                If FatalError Then Exit Sub
        End Select

    End Sub

    '******************************************************************************
    'Initial library on startup
    '******************************************************************************
    Public Sub SelectLibrary()
        'load the libraries into selection Combobox
        Dim ParseString As String
        ' Semicolon is the separator between library file entries in the session string.
        Dim SOTCode As Char() = New Char(0) {";"}
        Dim LibCount As Integer = 0
        Dim Pos As Integer = 0
        Dim PCBString() As String
        Dim strEnumerator As System.Collections.IEnumerator
        Dim StartupLibString As String

        'set selected library to last used by reading the start up library variable in mainform1
        ParseString = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        StartupLibString = MainForm1.SOTlib.Replace("SOTLib=", "")

        ' Entries are split on ";", e.g. "LibFile=a.lib;b.lib" becomes "a.lib" and "b.lib";
        ' empty entries are not added.
        PCBString = ParseString.Split(SOTCode)
        strEnumerator = PCBString.GetEnumerator()

        ComboBoxLibrary.Items.Clear()
        ' Index 0 is always the placeholder entry, so the first library gets index 1. LibCount is
        ' increased before each Add, which keeps Pos equal to the combo index of the matching
        ' entry.
        ComboBoxLibrary.Items.Add("Select a library")

        While strEnumerator.MoveNext()
            ParseString = strEnumerator.Current.ToString
            If ParseString <> "" Then
                LibCount += 1
                ComboBoxLibrary.Items.Add(strEnumerator.Current)

                ' If no entry matches the start-up library, Pos stays 0 and the placeholder is
                ' selected.
                If ParseString = StartupLibString Then
                    Pos = LibCount 'Position.
                    ' A search string built by GetSearchStr always contains tab separators, so "@"
                    ' can never equal one.
                    OldSearchStr = "@"
                End If
            End If

        End While

        ' Setting SelectedIndex raises SelectedIndexChanged. With Enableload False that handler
        ' returns at once, so filling the list never starts a search.
        Enableload = False

        ComboBoxLibrary.SelectedIndex = Pos

        Enableload = True
    End Sub

    '*********************************************************************************
    'This changes the Rb by clicking on the tab
    '*********************************************************************************
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.Click
        ' The radio button follows the tab the user clicked: the component tab checks
        ' component-top, and any other tab checks land-top.
        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If

    End Sub


    '**********************************************************************************
    'Enable search comand when anything in the component is changed (i.e. L, W ...)
    '**********************************************************************************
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
    Private Sub TextBoxWmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1min.TextChanged, TextBoxW2min.TextChanged
        ComponentChanged()
    End Sub
    Private Sub TextBoxWmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1max.TextChanged, TextBoxW2max.TextChanged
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
    ''' Any edit to a component dimension clears the computed land pattern and locks the settings,
    ''' the environment and calculation until the component is accepted again through OK.
    ''' </summary>
    Public Sub ComponentChanged()
        ResetLandPattern()
        ButtonReset.Enabled = True
        ' The component is no longer the one loaded from the search list, so it counts as
        ' hand-entered input.
        InputFromLocalSearch = False

        'Enable OK button so that this component can be selected from the list box
        CalculateEnabled = False

        ' OK is enabled in two cases: the component panel is disabled, or the panel is enabled and
        ' the calculator option is on. An editable panel without the calculator option leaves OK
        ' as it was.
        If PanelComponent.Enabled = True Then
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

    '********************************************************************************
    'Handle Buttons
    '********************************************************************************
    Private Sub ButtonDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDemo.Click
        SetUpForView()
        Demo()
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub

    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Dim i As Integer

        ' Enableload stays False for the whole search, so ListView1_SelectedIndexChanged returns
        ' at once while rows are added or selected here. GetOnePart is therefore called directly
        ' when an existing row is selected again.
        Enableload = False

        SetUpForSearch()
        ResetProcess()

        If MainForm1.OptionCalculator = False Then PanelComponent.Enabled = False

        If ComboBoxLibrary.SelectedIndex > 0 Then

            'reconstruct library and search string

            OldSearchStr = NewSearchStr
            GetSearchStr()

            If FatalError = True Then
                Enableload = True
                Exit Sub
            End If

            ' The search runs again if the dimension string changed, a different library is
            ' selected, no library was searched before (LastLibIndex of -1), or the file changed
            ' on disk.
            If OldSearchStr <> NewSearchStr Or LastLibIndex <> ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 Or Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then 'error with file
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else
                'if this is a batch input then the above code will clear the list box!!!
                'got to make it look like something is clicked in the list box
                For i = 0 To ListView1.Items.Count - 1
                    ' With nothing to search again, the row whose land name was last loaded is
                    ' found through the remembered column and loaded as if it had been clicked.
                    If ListView1.Items.Item(i).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items.Item(i).Selected = True
                        LItem = ListView1.Items.Item(i)
                        GetOnePart()
                        Exit For
                    End If
                Next
            End If

            ListView1.Select()   'changed to <Enter> key workaround
        End If

        ' The preview shows "Nothing Selected" when no row is selected, and otherwise draws the
        ' current part.
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If

        Enableload = True

    End Sub


    Private Sub ComboBoxLibrary_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxLibrary.Click
        ' Clicking the combo clears any earlier failure, so that GetSearchStr, which returns at
        ' once while FatalError is set, can run for the new choice.
        FatalError = False
    End Sub

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        If Enableload = False Then Exit Sub
        ' Choosing the placeholder clears the list and the file name, which also turns off the
        ' file-changed check in SOT223_Activated.
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
            Exit Sub
        End If

        FatalError = False
        GetSearchStr()
        If FatalError = True Then Exit Sub
        OldSearchStr = NewSearchStr

        GoSearch()

    End Sub

    Public Sub GetSearchStr()
        ' Callers must clear FatalError first, because with a failure still set this returns at
        ' once and leaves NewSearchStr unchanged.
        If FatalError = True Then Exit Sub

        FatalError = False

        txtMsg = ComboBoxLibrary.SelectedItem.ToString

        ' The selected combo text is used directly as the file path. A missing file shows a
        ' message and moves the combo back to the last library used.
        If Not File.Exists(txtMsg) Then
            Messages.MessageFileNotFound(txtMsg)
            FatalError = True

            ' Enableload is held False meanwhile, so if this raises SelectedIndexChanged, the
            ' handler exits at once instead of searching again.
            Dim KeepLoad As Boolean = Enableload
            Enableload = False
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Enableload = KeepLoad
            Exit Sub
        End If

        ' The thirteen text box values are joined with tabs in a fixed order. Pitch "2.3", pins
        ' "4" and all others empty give "2.3", a tab, "4", then 11 more tabs. Any change to any
        ' field makes the string differ from OldSearchStr.
        NewSearchStr = TextBoxPitch.Text & vbTab & TextBoxPins.Text & vbTab & TextBoxLmin.Text & vbTab & TextBoxLmax.Text & vbTab & TextBoxTmin.Text & vbTab & TextBoxTmax.Text & vbTab & TextBoxW1min.Text & vbTab & TextBoxW1max.Text & vbTab & TextBoxW2min.Text & vbTab & TextBoxW2max.Text & vbTab & TextBoxAmax.Text & vbTab & TextBoxBmax.Text & vbTab & TextBoxHmax.Text

    End Sub

    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub

    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub

    Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown

        If e.KeyCode = Keys.Enter Then OK()

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        'turn on/off local search
        Dim LandCol As Integer
        ' The web button is turned off first. GetOnePart turns it back on only when the loaded row
        ' has a non-empty on-line link.
        ToolBarButtonWeb.Enabled = False

        If Enableload = False Then Exit Sub

        ' The selection is counted by walking through it. One row loads that part, two or more
        ' switch to batch mode for the wizard, and zero only clears BuildBatch.
        LItems = ListView1.SelectedItems
        LandCol = 0

        For Each LItem In LItems
            LandCol = LandCol + 1
        Next

        MainForm1.BuildBatch = False

        If LandCol = 1 Then
            txtPreview = ""
            GetOnePart() 'this will overwrite the land name with the new one.
        ElseIf LandCol > 1 Then
            ' In batch mode OK is disabled, because only the wizard can handle several parts at
            ' once.
            ButtonOK.Enabled = False
            ToolBarButtonWizard.Enabled = True
            MainForm1.BuildBatch = True

            txtPreview = "Multiple Selection"
            PreviewGraphic()
        End If
    End Sub

    Public Sub GetOnePart()
        Dim CNum As Integer
        Dim landData As String
        Dim TitleField As String

        'get values from list box and put into data fields for the SOT223 Component
        For CNum = 0 To ListView1.Columns.Count - 1
            TitleField = ListView1.Columns(CNum).Text 'first get title field

            If TitleField.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems(CNum).Text
            ElseIf TitleField.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems(CNum).Text
            ElseIf TitleField.ToUpper = ".LAND" Then
                landData = LItem.SubItems(CNum).Text
            ElseIf TitleField.ToUpper = "LAND PATTERN" Then
                SearchLandName = LItem.SubItems(CNum).Text
                LandNameColumn = CNum
            ElseIf TitleField.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems(CNum).Text
                If MainForm1.dataLink <> "" Then
                    ToolBarButtonWeb.Enabled = True
                End If
            End If
        Next CNum

        'Check Component dimensions if component dimensions are not consistent post error message and
        'avoid rest of calculation

        ExtractZENVEREXPart()

        If FatalError = True Then Exit Sub

        ExtractZENVEREXProcess()

        If FatalError = True Then Exit Sub

        ' These values are set only after both extraction steps succeed, so a failed row leaves
        ' the earlier land value and drawing in place.
        InputFromLocalSearch = True

        MainForm1.ZENVEREXLand = landData 'mobility class
        ' display the part
        FirstDraw()
        Me.Refresh()

    End Sub

#End Region
End Class
