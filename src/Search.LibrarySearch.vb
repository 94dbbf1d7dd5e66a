' Lets the user pick a part library file, search its parts and act on the selected parts.
' UpdateLibList fills the library combo from MainForm1's settings. Choosing an entry sets
' PFileName, and LoadLibrary reads the file header to build the list columns, the category tree
' and the part count. SearchLibrary reuses those when it rereads the file and fills ListView1 with
' the matching rows. Selecting rows stores their hidden fields in form fields: View and Link copy
' them into MainForm1 before raising events, and Verify recomputes each selected part with the
' calculator for its type and writes a text report. Enableload must be False whenever code sets
' the combo index, or the selection handler would start its own load.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Diagnostics
Imports Microsoft.VisualBasic

Partial Public Class Search
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the form loads. The toolbar actions stay off until a part is selected, and
    ''' the library and cross-reference lists are rebuilt only when nothing is selected yet or when
    ''' MainForm1's data path or file differs from the values UpdateLibList last recorded.
    ''' </summary>
    Private Sub Search_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Disable Toolbar
        Me.ToolBarButtonView.Enabled = False
        Me.ToolBarButtonLink.Enabled = False
        Me.ToolBarButtonVerify.Enabled = False
        Me.EnableWizard = False

        ' Disable progress bars
        ProgressBar1.Visible = False
        ProgressBar2.Visible = False
        Me.LabelSearchResults.Text = "Search Results:"

        ' Hide xref tools
        ComboBoxLibrary.Select()
        ' DatPath and DatFile hold the MainForm1 values seen at the last rebuild, so a change of
        ' data location made elsewhere forces a fresh list here.
        If Me.ComboBoxLibrary.SelectedIndex = -1 Or DatPath <> MainForm1.DATPath Or DatFile <> MainForm1.DatFile Then UpdateLibList()
        HideXref()

        ' This check runs after UpdateLibList may have copied MainForm1's path and file into
        ' DatPath and DatFile; in that case only an unselected list triggers UpdateXrefList here.
        If Me.ComboBoxSearchList.SelectedIndex = -1 Or DatPath <> MainForm1.DATPath Or DatFile <> MainForm1.DatFile Then UpdateXrefList()
        ToolBarButtonListXRef.Enabled = False
        ToolBarButtonListLink.Enabled = False

        ' No automatic sort, so rows stay in file order until a column header is clicked.
        ListView1.Sorting = SortOrder.None

    End Sub

    Private Sub Search_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' When the form regains focus, the loaded library file is checked against the write time
        ' LoadLibrary recorded. A status of 1 offers a reload, which clears the current results.
        If PFileName <> "" Then
            If Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                Dim result As MsgBoxResult
                result = MsgBox("File " & PFileName & " has changed.".PadRight(1) & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                If result = MsgBoxResult.Yes Then
                    Call LoadLibrary()
                End If
            End If
        End If

    End Sub

    'UPGRADE_WARNING: Event ToolBar1.ButtonClick may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are told apart by their position in ToolBar1.Buttons, separators included, so
        ' reordering or inserting a button shifts every case below.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                'XRef?
                If Splitter2.Visible Then
                    ' Splitter2's visibility stands for whether the cross-reference panel is open.
                    HideXref()
                    ToolBarButtonOpenXRef.ToolTipText = "Open Cross Reference"
                Else
                    ShowXRef()
                    ToolBarButtonOpenXRef.ToolTipText = "Close Cross Reference"
                End If

            Case 1
                'Separator
            Case 2
                'View
                MainForm1.ZENVEREXComponent = ZENVEREXComponent
                ' The fields taken from the selected row by ListView1_SelectedIndexChanged are
                ' copied into MainForm1 before ViewSearch is raised, because that event's handlers
                ' read them from there.
                MainForm1.ZENVEREXProcess = ZENVEREXProcess
                MainForm1.ZENVEREXLand = ZENVEREXLand
                MainForm1.LandName = LandName
                MainForm1.dataLink = dataLink

                RaiseEvent ViewSearch()
            Case 3
                'Link?
                ToolBarButtonLink.Enabled = False
                ' The button stays off until another selection enables it again; dataLink is
                ' handed over through MainForm1, as in the View case.
                MainForm1.dataLink = dataLink
                RaiseEvent WebSearch()
            Case 4
                'Separator
            Case 5
                'Verify
                Verify()
            Case 6
                'Separator
            Case 7
                'Preferences
                RaiseEvent OpenSearchPref()
                ' RaiseEvent returns only after its handlers finish, so the library list is
                ' rebuilt from whatever preferences they saved.
                UpdateLibList()
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the library combo from MainForm1.usrLibFiles: the "LibFile=" tag is removed, the
    ''' rest is split on ';' and empty pieces are skipped. For "LibFile=a.plb;;b.plb" the items are
    ''' the prompt, "a.plb" and "b.plb". Files that ButtonlibList added only to SessionLibFiles are
    ''' not read here.
    ''' </summary>
    Public Sub UpdateLibList()
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.SelectedIndex = -1
        Dim textline As String

        textline = MainForm1.usrLibFiles.Replace("LibFile=", "")
        Dim delimiter As Char() = New Char() {";"c}
        Dim words As String() = textline.Split(delimiter)
        Dim listitem As System.Collections.IEnumerator
        listitem = words.GetEnumerator
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")
        While listitem.MoveNext
            If listitem.Current.ToString <> "" Then
                ComboBoxLibrary.Items.Add(listitem.Current)
            End If
        End While
        ' Enableload is cleared while the prompt is selected, so the selection handler does
        ' nothing. DatPath and DatFile then record the location this list was built for.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = 0
        Enableload = True
        DatPath = MainForm1.DATPath
        DatFile = MainForm1.DatFile
    End Sub

    ''' <summary>
    ''' Sorts the rows by the clicked column. Utilities.ListViewColumn tells the sorter which column
    ''' to compare, and the "Land Pattern" column gets its own comparer.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Me.Cursor = Cursors.WaitCursor
        Dim i As Integer
        Dim column_clicked As Integer

        ' Only the clicked index acts in this loop; the other columns pass through unchanged.
        For i = 0 To ListView1.Columns.Count - 1
            column_clicked = e.Column
            If column_clicked = i Then
                Utilities.ListViewColumn = i
                If ListView1.Columns.Item(i).Text.ToUpper = "LAND PATTERN" Then
                    ListView1.ListViewItemSorter = New Utilities.LandPatternSorter()
                    ListView1.Sorting = SortOrder.Ascending
                Else
                    ListView1.ListViewItemSorter = New Utilities.ListSorter()
                    ListView1.Sorting = SortOrder.Ascending
                End If
            End If
        Next i

        ' The sort takes place when the sorter and Sorting are assigned. Clearing both afterwards
        ' keeps that order but stops rows added by a later search from being re-sorted.
        ListView1.ListViewItemSorter = Nothing
        ListView1.Sorting = SortOrder.None
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes every selected part and writes one report for all of them. Each row's hidden
    ''' component and process text is fed to the calculator chosen by the component type, and that
    ''' calculator's verify member returns the differences, empty when the stored pattern still
    ''' matches. The report is saved as Report.txt in MainForm1.ProgramPath, replacing any earlier
    ''' one, and opened in Notepad.
    ''' </summary>
    Public Sub Verify()
        Dim Count As Integer
        Dim i As Integer
        Dim j As Integer
        Dim Report As String
        Try
            LItems = ListView1.SelectedItems
            Count = 0
            ' The selection is counted by walking it. Count later divides the progress, so the
            ' zero case must leave first.
            For Each LItem In LItems
                Count += 1
            Next
            If Count = 0 Then
                ToolBarButtonVerify.Enabled = False
                Exit Sub
            End If

            Dim sepArray() As Char = New Char() {"="c, ";"c}

            Dim LandCol As Integer = -1
            Dim LandPatternCol As Integer = -1
            Dim ComponentCol As Integer = -1
            Dim ProcessCol As Integer = -1
            Dim ColText As String = -1

            'Find the column headers:
            For i = 0 To ListView1.Columns.Count - 1
                ' Columns are found by header text, ignoring case, so their order in the file does
                ' not matter. Component and process are required; land and land pattern are
                ' optional.
                ColText = ListView1.Columns(i).Text
                If ColText.ToUpper = ".COMPONENT" Then
                    ComponentCol = i
                ElseIf ColText.ToUpper = ".PROCESS" Then
                    ProcessCol = i
                ElseIf ColText.ToUpper = ".LAND" Then
                    LandCol = i
                ElseIf ColText.ToUpper = "LAND PATTERN" Then
                    LandPatternCol = i
                End If
            Next i

            ' Without both the component and process columns no row can be recomputed, so no
            ' report is made.
            If ComponentCol = -1 Or _
            ProcessCol = -1 Then
                MsgBox("Nothing to Verify", MsgBoxStyle.Information)
                Exit Sub
            End If

            ' SelectedItem is the library path chosen in the combo, so the report names the file
            ' the parts came from.
            Report = "Verification Report for library:" & vbCrLf & ComboBoxLibrary.SelectedItem.ToString & vbCrLf & vbCrLf

            Me.Cursor = Cursors.WaitCursor
            ProgressBar1.Visible = True
            ' j counts report entries and i counts items processed for the progress
            ' bar. Both restart with each run.
            j = 0
            i = 0

            Dim PatternName As String
            For Each LItem In LItems
                i += 1
                ' A row with empty component text skips the calculators and is reported as having
                ' no reference data.
                ZENVEREXComponent = LItem.SubItems(ComponentCol).Text
                If LandCol <> -1 Then
                    MainForm1.ZENVEREXLand = LItem.SubItems(LandCol).Text
                Else
                    MainForm1.ZENVEREXLand = ""
                End If

                ' Without a Land Pattern column, the report lines name no pattern.
                PatternName = If(LandPatternCol <> -1, LItem.SubItems(LandPatternCol).Text, "")
                txtDifference = ""
                If ZENVEREXComponent <> "" Then

                    ' Progress is the share of selected rows reached: the third of four rows gives
                    ' CInt(100 * 0.75) = 75.
                    ProgressBar1.Value = CInt(100 * (i / Count))

                    Wizard.ZENVEREXComponent = ZENVEREXComponent
                    ' The component text is passed through Utilities.DecryptComponent and split on
                    ' both '=' and ';'. Its first field is the component type, which picks the
                    ' calculator below and is also handed to MainForm1.UseCalculator.
                    ZENVEREXComponents = Utilities.DecryptComponent(ZENVEREXComponent, Utilities.ComponentPW).Split(sepArray)
                    MainForm1.UseCalculator = ZENVEREXComponents(0)
                    ZENVEREXProcess = LItem.SubItems(ProcessCol).Text
                    ExtractError = False
                    ' CalculationFailed starts as True, so a part counts as failed unless the
                    ' calculator run clears it. Each branch follows one order: set the component
                    ' text and extract it, set the process text and extract it, then calculate,
                    ' with each later step running only while ExtractError stays False.
                    MainForm1.CalculationFailed = True
                    ' BGA and LGA share BGACalc but use their own extract and verify members. A
                    ' type that matches none of the branches leaves ExtractError False and
                    ' txtDifference empty, so such a part adds nothing to the report.
                    If ZENVEREXComponents(0) = "BGA" Then
                        BGACalc.txtComponent = ZENVEREXComponent
                        BGACalc.ExtractBGAComponent()
                        BGACalc.txtProcess = ZENVEREXProcess
                        If BGACalc.ExtractError = False Then BGACalc.ExtractBGAProcess()
                        If BGACalc.ExtractError = False Then BGACalc.CalculateIPC()
                        If BGACalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = BGACalc.VerifyBGA
                            SWVersion = BGACalc.SWVersion
                            BuildDate = BGACalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "CAE" Then
                        ' CAE, CHP, MELF and MLD all run through TwoPinCalc and differ only in the
                        ' extract and verify members used.
                        TwoPinCalc.txtComponent = ZENVEREXComponent
                        TwoPinCalc.ExtractCAEComponent()
                        TwoPinCalc.txtProcess = ZENVEREXProcess
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.ExtractProcess()
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.CalculateIPC()
                        If TwoPinCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = TwoPinCalc.VerifyCAE
                            SWVersion = TwoPinCalc.SWVersion
                            BuildDate = TwoPinCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "CHP" Then
                        TwoPinCalc.txtComponent = ZENVEREXComponent
                        TwoPinCalc.ExtractChipComponent()
                        TwoPinCalc.txtProcess = ZENVEREXProcess
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.ExtractProcess()
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.CalculateIPC()
                        If TwoPinCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = TwoPinCalc.VerifyChip
                            SWVersion = TwoPinCalc.SWVersion
                            BuildDate = TwoPinCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "CHPA" Then
                        CHPACalc.txtComponent = ZENVEREXComponent
                        CHPACalc.ExtractCHPAPart()
                        CHPACalc.txtProcess = ZENVEREXProcess
                        If CHPACalc.ExtractError = False Then CHPACalc.ExtractProcess()
                        If CHPACalc.ExtractError = False Then CHPACalc.CalculateIPC()
                        If CHPACalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = CHPACalc.VerifyCHPA
                            SWVersion = CHPACalc.SWVersion
                            BuildDate = CHPACalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "MELF" Then
                        TwoPinCalc.txtComponent = ZENVEREXComponent
                        TwoPinCalc.ExtractMELFComponent()
                        TwoPinCalc.txtProcess = ZENVEREXProcess
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.ExtractProcess()
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.CalculateIPC()
                        If TwoPinCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = TwoPinCalc.VerifyMLF
                            SWVersion = TwoPinCalc.SWVersion
                            BuildDate = TwoPinCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "MLD" Then
                        TwoPinCalc.txtComponent = ZENVEREXComponent
                        TwoPinCalc.ExtractMLDComponent()
                        TwoPinCalc.txtProcess = ZENVEREXProcess
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.ExtractProcess()
                        If TwoPinCalc.ExtractError = False Then TwoPinCalc.CalculateIPC()
                        If TwoPinCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = TwoPinCalc.VerifyMLD
                            SWVersion = TwoPinCalc.SWVersion
                            BuildDate = TwoPinCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "OSC" Then
                        OSCCalc.txtComponent = ZENVEREXComponent
                        OSCCalc.ExtractOSCComponent()
                        OSCCalc.txtProcess = ZENVEREXProcess
                        If OSCCalc.ExtractError = False Then OSCCalc.ExtractProcess()
                        If OSCCalc.ExtractError = False Then OSCCalc.CalculateIPC()
                        If OSCCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = OSCCalc.VerifyOSC
                            SWVersion = OSCCalc.SWVersion
                            BuildDate = OSCCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "LCC" Then
                        ' LCC, PLCC, QFP/CQFP and QFN share QuadCalc.
                        QuadCalc.txtComponent = ZENVEREXComponent
                        QuadCalc.ExtractLCCPart()
                        QuadCalc.txtProcess = ZENVEREXProcess
                        If QuadCalc.ExtractError = False Then QuadCalc.ExtractProcess()
                        If QuadCalc.ExtractError = False Then QuadCalc.CalculateIPC()
                        If QuadCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = QuadCalc.VerifyLCC
                            SWVersion = QuadCalc.SWVersion
                            BuildDate = QuadCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "LGA" Then
                        BGACalc.txtComponent = ZENVEREXComponent
                        BGACalc.ExtractLGAComponent()
                        BGACalc.txtProcess = ZENVEREXProcess
                        If BGACalc.ExtractError = False Then BGACalc.ExtractLGAProcess()
                        If BGACalc.ExtractError = False Then BGACalc.CalculateIPC()
                        If BGACalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = BGACalc.VerifyLGA
                            SWVersion = BGACalc.SWVersion
                            BuildDate = BGACalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "PLCC" Then
                        QuadCalc.txtComponent = ZENVEREXComponent
                        QuadCalc.ExtractPLCPart()
                        QuadCalc.txtProcess = ZENVEREXProcess
                        If QuadCalc.ExtractError = False Then QuadCalc.ExtractProcess()
                        If QuadCalc.ExtractError = False Then QuadCalc.CalculateIPC()
                        If QuadCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = QuadCalc.VerifyPLC
                            SWVersion = QuadCalc.SWVersion
                            BuildDate = QuadCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "CQFP" Or ZENVEREXComponents(0) = "QFP" Then
                        QuadCalc.txtComponent = ZENVEREXComponent
                        QuadCalc.ExtractQFPPart()
                        QuadCalc.txtProcess = ZENVEREXProcess
                        If QuadCalc.ExtractError = False Then QuadCalc.ExtractProcess()
                        If QuadCalc.ExtractError = False Then QuadCalc.CalculateIPC()
                        If QuadCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = QuadCalc.VerifyQFP
                            SWVersion = QuadCalc.SWVersion
                            BuildDate = QuadCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "QFN" Then
                        QuadCalc.txtComponent = ZENVEREXComponent
                        QuadCalc.ExtractQFNPart()
                        QuadCalc.txtProcess = ZENVEREXProcess
                        If QuadCalc.ExtractError = False Then QuadCalc.ExtractProcess()
                        If QuadCalc.ExtractError = False Then QuadCalc.CalculateIPC()
                        If QuadCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = QuadCalc.VerifyQFN
                            SWVersion = QuadCalc.SWVersion
                            BuildDate = QuadCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "SON" Then
                        ' SON, SOJ, SOT23/SOT223 and SOD/CFP/SOIC share DualCalc. In the combined
                        ' branches the type picks the extract member, while the verify member is
                        ' common to the branch.
                        DualCalc.txtComponent = ZENVEREXComponent
                        DualCalc.ExtractSONComponent()
                        DualCalc.txtProcess = ZENVEREXProcess
                        If DualCalc.ExtractError = False Then DualCalc.ExtractProcess()
                        If DualCalc.ExtractError = False Then DualCalc.CalculateIPC()
                        If DualCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = DualCalc.VerifySON
                            SWVersion = DualCalc.SWVersion
                            BuildDate = DualCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "SOJ" Then
                        DualCalc.txtComponent = ZENVEREXComponent
                        DualCalc.ExtractSOJComponent()
                        DualCalc.txtProcess = ZENVEREXProcess
                        If DualCalc.ExtractError = False Then DualCalc.ExtractProcess()
                        If DualCalc.ExtractError = False Then DualCalc.CalculateIPC()
                        If DualCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = DualCalc.VerifySOJ
                            SWVersion = DualCalc.SWVersion
                            BuildDate = DualCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "SOT23" Or ZENVEREXComponents(0) = "SOT223" Then
                        DualCalc.txtComponent = ZENVEREXComponent
                        If ZENVEREXComponents(0) = "SOT23" Then DualCalc.ExtractSOT23Component() Else DualCalc.ExtractSOT223Component()
                        DualCalc.txtProcess = ZENVEREXProcess
                        If DualCalc.ExtractError = False Then DualCalc.ExtractProcess()
                        If DualCalc.ExtractError = False Then DualCalc.CalculateIPC()
                        If DualCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = DualCalc.VerifySOT
                            SWVersion = DualCalc.SWVersion
                            BuildDate = DualCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "SOD" Or ZENVEREXComponents(0) = "CFP" Or ZENVEREXComponents(0) = "SOIC" Then
                        DualCalc.txtComponent = ZENVEREXComponent
                        If ZENVEREXComponents(0) = "SOD" Then DualCalc.ExtractSODComponent() Else DualCalc.ExtractSOComponent()
                        DualCalc.txtProcess = ZENVEREXProcess
                        If DualCalc.ExtractError = False Then DualCalc.ExtractProcess()
                        If DualCalc.ExtractError = False Then DualCalc.CalculateIPC()
                        If DualCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = DualCalc.VerifySO
                            SWVersion = DualCalc.SWVersion
                            BuildDate = DualCalc.BuildDate
                        End If
                    ElseIf ZENVEREXComponents(0) = "TO" Then
                        TOCalc.txtComponent = ZENVEREXComponent
                        TOCalc.ExtractTOComponent()
                        TOCalc.txtProcess = ZENVEREXProcess
                        If TOCalc.ExtractError = False Then TOCalc.ExtractProcess()
                        If TOCalc.ExtractError = False Then TOCalc.CalculateIPC()
                        If TOCalc.ExtractError Or MainForm1.CalculationFailed Then
                            ExtractError = True
                        Else
                            txtDifference = TOCalc.VerifyTO
                            SWVersion = TOCalc.SWVersion
                            BuildDate = TOCalc.BuildDate
                        End If
                    End If

                    ' j counts report entries. A failed run, a part with differences and a part
                    ' without component text each add one, and zero entries after the loop yields
                    ' "No discrepancies".
                    If ExtractError Then
                        j = j + 1
                        Report = Report & "Corrupted or incompatable reference data - unable to check " & PatternName & vbCrLf & vbCrLf
                    ElseIf txtDifference <> "" Then
                        j = j + 1
                        Report = Report & "Land Pattern " & PatternName & " "
                        ' The version and build date are printed only when the row has a .Land
                        ' value.
                        If MainForm1.ZENVEREXLand <> "" Then
                            Report = Report & "built with LP Calculator version " & SWVersion & " on "
                            Try
                                ' The stored date text is parsed as a date literal and shortened
                                ' to the local short date form. Text that cannot be parsed shows a
                                ' placeholder instead of ending the report.
                                BuildDate = CDate("#" & BuildDate & "#").ToShortDateString
                            Catch ex As Exception
                                BuildDate = "[missing date]"
                            End Try
                            Report = Report & BuildDate & vbCrLf
                        End If
                        Report = Report & "doesn't match current calculation:" & vbCrLf & _
                        txtDifference & vbCrLf

                    End If

                Else
                    j = j + 1
                    Report = Report & "Unable to check " & PatternName & " - no reference data." & vbCrLf & vbCrLf

                End If

            Next

            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False
            ToolBarButtonVerify.Enabled = False
            If j = 0 Then Report = Report & "No discrepancies" & vbCrLf & vbCrLf
            Report = Report & "END"
            Dim VerifyReport As String = Path.Combine(MainForm1.ProgramPath, "Report.txt")
            ' FileMode.Create replaces any earlier report. The writer is closed before Notepad
            ' starts, so the text is flushed to disk first.
            Dim stream As FileStream = New FileStream(VerifyReport, FileMode.Create)
            Dim writer As StreamWriter = New StreamWriter(stream)
            writer.Write(Report)
            writer.Close()
            stream.Close()
            System.Diagnostics.Process.Start("notepad.exe", VerifyReport)
            ListView1.Select()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False
            MsgBox("Unable to generate report", (MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly))
        End Try
    End Sub

#Region " Routines to Search the Library "

    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Index 0 is the prompt, and UpdateLibList selects it with Enableload False.
        If Enableload = False Or ComboBoxLibrary.SelectedIndex < 1 Then Exit Sub
        ' Picking a real library from the list sets PFileName and loads its header.
        PFileName = ComboBoxLibrary.SelectedItem.ToString
        LoadLibrary()
    End Sub

    Private Sub ButtonlibList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        Dim I As Integer
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Enableload stays False while the index is set, so the selection handler does not
            ' load the file; it is loaded once below.
            Enableload = False
            For I = 1 To ComboBoxLibrary.Items.Count - 1
                If ComboBoxLibrary.Items(I).ToString = OpenFileDialog1.FileName Then Exit For
            Next
            ' A library not in the list yet is added for this session.
            If I > ComboBoxLibrary.Items.Count - 1 Then
                ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
                ' The new file goes into MainForm1.SessionLibFiles, not usrLibFiles, so
                ' UpdateLibList drops it from the combo when it rebuilds.
                MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            End If
            ComboBoxLibrary.SelectedIndex = I
            Enableload = True
            PFileName = ComboBoxLibrary.SelectedItem.ToString
            LoadLibrary()
        End If
    End Sub

    ' Reads the header of PFileName: the columns, the search categories and the number of parts.
    Public Sub LoadLibrary()
        Dim varColName() As String
        Dim myColName As String
        Dim RootNode As TreeNode

        ' All earlier results, columns and categories are dropped and the action buttons turned
        ' off before the new file is opened.
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Sorting = SortOrder.None
        TreeView1.Nodes.Clear()
        NumberOfParts = 0
        LabelNoParts.Text = "Parts in library:"
        LabelSearchResults.Text = "Search Results:"
        Me.ToolBarButtonView.Enabled = False
        Me.ToolBarButtonLink.Enabled = False
        Me.ToolBarButtonVerify.Enabled = False
        Me.EnableWizard = False
        Me.Cursor = Cursors.WaitCursor
        Try
            ' If the file cannot be opened, the method stops with empty lists and the previous
            ' write time kept.
            TextFS = New FileStream(PFileName, FileMode.Open, FileAccess.Read)
        Catch ex As Exception
            Call ModuleMessages.Messages.MessageErrFileOpen(PFileName)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        TextStreamRead = New StreamReader(TextFS)
        Try
            ' Search_Activated compares against this write time to detect later changes.
            PFileLastWriteTime = File.GetLastWriteTimeUtc(PFileName)
            NewLine = TextStreamRead.ReadLine
            ' Only the two signature lines are accepted; any other file leaves the view empty. An
            ' empty file makes ReadLine return Nothing, and the StartsWith call then fails into
            ' the read-error message.
            If NewLine.StartsWith("PrivaRio V3 text Libfile") Or NewLine.StartsWith("PrivaRio V4 text Libfile") Then
                NewLine = TextStreamRead.ReadLine
                ' The second line holds the column names, separated by tabs, in the order the part
                ' lines use.
                varColName = NewLine.Split(ControlChars.Tab)
                RootNode = TreeView1.Nodes.Add("All Categories")
                For Each myColName In varColName
                    myColName = myColName.Trim
                    ' Columns whose names start with "." are kept at width 0 and are no category.
                    If myColName.StartsWith(".") Then
                        ListView1.Columns.Add(myColName, 0, HorizontalAlignment.Left)
                    Else
                        ListView1.Columns.Add(myColName, 140, HorizontalAlignment.Left)
                        RootNode.Nodes.Add(myColName)
                    End If
                Next
                RootNode.Expand()
                TreeView1.SelectedNode = RootNode
                NewLine = TextStreamRead.ReadLine
                While Not NewLine Is Nothing
                    ' Each non-empty line after the header counts as one part; NumberOfParts later
                    ' scales the search progress bar.
                    If NewLine <> "" Then NumberOfParts = NumberOfParts + 1
                    NewLine = TextStreamRead.ReadLine
                End While
                LabelNoParts.Text = "Parts in library: " & NumberOfParts
            Else
                Call ModuleMessages.Messages.MessageUnrFileFormat()
            End If
        Catch ex As Exception
            Call ModuleMessages.Messages.MessageErrFileRead()
        End Try
        ' After a successful open, the reader and stream are closed on every path, including
        ' format and read errors.
        TextStreamRead.Close()
        TextFS.Close()
        Me.Cursor = Cursors.Default
        TextBoxSearchWord.Select()
    End Sub

    ''' <summary>
    ''' Collects the search text and category from the form, then runs the search.
    ''' </summary>
    Private Sub ButtonGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonGo.Click
        ValueToMatch = TextBoxSearchWord.Text
        ' A category node searches its column only; the root node searches every column.
        AttributeToMatch = ""
        If Not TreeView1.SelectedNode Is Nothing Then
            If Not TreeView1.SelectedNode.Parent Is Nothing Then AttributeToMatch = TreeView1.SelectedNode.Text
        End If
        SearchLibrary()
    End Sub

    ''' <summary>
    ''' Double-clicking a category, or pressing Enter in the text box, runs the same search as the
    ''' Go button.
    ''' </summary>
    Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.DoubleClick
        ButtonGo_Click(sender, e)
    End Sub

    Private Sub TextBoxSearchWord_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxSearchWord.KeyDown
        If e.KeyCode = Keys.Enter Then ButtonGo_Click(sender, e)
    End Sub

    Private Sub TextBoxSearchWord_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearchWord.TextChanged
        ' ButtonGo is disabled at the start of each search and comes back only when the search
        ' text changes.
        ButtonGo.Enabled = True
    End Sub

    ' Lists the parts of PFileName that match ValueToMatch in the column AttributeToMatch ("" = every column),
    ' with the rule of SearchXref.
    Public Sub SearchLibrary()
        Dim col As Integer
        Dim splitline As String()
        Dim var As String
        Dim matchfound As Boolean
        Dim ValueWhenWildCard As String

        ButtonGo.Enabled = False
        Me.ToolBarButtonView.Enabled = False
        Me.ToolBarButtonLink.Enabled = False
        Me.ToolBarButtonVerify.Enabled = False
        Me.EnableWizard = False

        ' An empty text or no loaded library stops here, leaving Go disabled until the text
        ' changes.
        If ValueToMatch = "" Then
            MsgBox("Nothing to search for", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Index 0 is the prompt, and a file whose header failed to load leaves no columns.
        If ComboBoxLibrary.SelectedIndex < 1 Or ListView1.Columns.Count = 0 Then
            MsgBox("No library selected", MsgBoxStyle.Information)
            Exit Sub
        End If

        LabelSearchResults.Text = "Search Results: """ & ValueToMatch & """"
        If ValueToMatch = "*" Then
            LabelSearchResults.Text = "Search Results: everything"
        End If
        If AttributeToMatch = "" Then
            LabelSearchResults.Text = LabelSearchResults.Text & " in all categories"
        Else
            LabelSearchResults.Text = LabelSearchResults.Text & " in category: " & AttributeToMatch
        End If
        ListView1.Items.Clear()
        Me.Cursor = Cursors.WaitCursor

        ' Matching ignores case: the search text is upper-cased once here, and each field is
        ' upper-cased before comparison. ValueWhenWildCard is the text with every '*' removed,
        ' used for the trailing-wildcard case.
        ValueToMatch = ValueToMatch.ToUpper
        ValueWhenWildCard = ValueToMatch.Replace("*", "")
        Try
            TextFS = New FileStream(PFileName, FileMode.Open, FileAccess.Read)
            TextStreamRead = New StreamReader(TextFS)
            ' The signature and the column names were read by LoadLibrary.
            NewLine = TextStreamRead.ReadLine
            NewLine = TextStreamRead.ReadLine
            ' The third read leaves the first part line in NewLine for the loop.
            NewLine = TextStreamRead.ReadLine
            LineCounter = 0
            ProgressBar1.Visible = True
            Do While Not NewLine Is Nothing
                If NewLine <> "" Then
                    LineCounter = LineCounter + 1
                    ' The guard keeps the bar within 100 if the file gained lines after
                    ' LoadLibrary counted them.
                    If LineCounter <= NumberOfParts Then ProgressBar1.Value = CInt(100 * (LineCounter / NumberOfParts))
                    splitline = NewLine.Split(ControlChars.Tab)
                    matchfound = False
                    Dim curlistviewitem As New ListViewItem
                    ' Every column gets a value, with "" for fields missing at the end of a short
                    ' line, so each row has one subitem per column. Verify and the selection
                    ' handler rely on that when they index subitems by column.
                    For col = 0 To ListView1.Columns.Count - 1
                        var = ""
                        If col < splitline.Length Then var = splitline(col)
                        If col = 0 Then
                            curlistviewitem.Text = var
                        Else
                            curlistviewitem.SubItems.Add(var)
                        End If
                        If matchfound = False Then
                            ' Category names are compared exactly with the column header text.
                            ' Once a field matches, later fields are still added to the row but no
                            ' longer compared.
                            If AttributeToMatch = "" Or ListView1.Columns(col).Text = AttributeToMatch Then
                                var = var.ToUpper
                                ' Three rules apply: "*" alone matches every line; a trailing '*'
                                ' matches any field containing the rest of the text anywhere, so
                                ' "SO*" matches "TSOP"; otherwise the field must equal the text. A
                                ' '*' elsewhere, as in "*SO", is compared literally.
                                If ValueToMatch = "*" Then
                                    matchfound = True
                                ElseIf ValueToMatch.EndsWith("*") Then
                                    If var.IndexOf(ValueWhenWildCard) > -1 Then matchfound = True
                                ElseIf var = ValueToMatch Then
                                    matchfound = True
                                End If
                            End If
                        End If
                    Next
                    If matchfound Then ListView1.Items.Add(curlistviewitem)
                End If
                NewLine = TextStreamRead.ReadLine
            Loop
            TextStreamRead.Close()
            TextFS.Close()
        Catch ex As Exception
            ' A read error keeps whatever rows were already added.
            Call ModuleMessages.Messages.MessageErrFileRead()
        End Try
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        ' The match count is appended to the heading, as in "Search Results: "QFN" in all
        ' categories (12)".
        LabelSearchResults.Text = LabelSearchResults.Text & " (" & ListView1.Items.Count & ")"
        If ListView1.Items.Count = 0 Then
            MsgBox("No matching item found", MsgBoxStyle.Information)
        Else
            ListView1.Select()
        End If
    End Sub

    ' Takes the fields of the one selected part by their column names, for View, Link and Verify.
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim i As Integer
        LItems = ListView1.SelectedItems
        ' All fields are cleared first. With no selection or with several rows they stay empty, so
        ' View and Link stay off, while Verify and the wizard need only some selection.
        ZENVEREXComponent = ""
        ZENVEREXProcess = ""
        ZENVEREXLand = ""
        LandName = ""
        dataLink = ""
        ' Only a single selected row supplies these fields, matched by upper-cased column name.
        If LItems.Count = 1 Then
            LItem = LItems(0)
            For i = 0 To ListView1.Columns.Count - 1
                Select Case ListView1.Columns(i).Text.ToUpper
                    Case ".COMPONENT"
                        ZENVEREXComponent = LItem.SubItems(i).Text
                    Case ".PROCESS"
                        ZENVEREXProcess = LItem.SubItems(i).Text
                    Case ".LAND"
                        ZENVEREXLand = LItem.SubItems(i).Text
                    Case "LAND PATTERN"
                        LandName = LItem.SubItems(i).Text
                    Case "ON-LINE-LINK"
                        dataLink = LItem.SubItems(i).Text
                End Select
            Next
        End If
        Me.ToolBarButtonView.Enabled = (ZENVEREXComponent <> "")
        Me.ToolBarButtonLink.Enabled = (dataLink <> "")
        Me.ToolBarButtonVerify.Enabled = (LItems.Count > 0)
        Me.EnableWizard = (LItems.Count > 0)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' A synthetic click on ToolBarButtonView reaches the View case, since IndexOf finds that
        ' button at position 2.
        If ToolBarButtonView.Enabled Then
            ToolBar1_ButtonClick(ToolBar1, New ToolBarButtonClickEventArgs(ToolBarButtonView))
        End If
    End Sub

#End Region

End Class
