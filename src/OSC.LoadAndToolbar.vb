' Handles start-up, toolbar actions and input callbacks for the OSC form. On load it records the
' library list-view column headings in 1-based arrays and fills the library combo box from the
' session settings. It then sets default view options and enables control groups according to how
' the form was opened. The toolbar prints the window and raises the OpenOSCWizard, OSCWeb and
' OpenOSCPref events. In batch mode it runs each selected list-view row through extract, process,
' environment, calculation and wizard steps, writing decal, part-type and tab-separated CAD files.
' The dimension, solder-joint and lead text-box callbacks forward their changes to
' ComponentChanged.
#Region " Imports "

Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.Web.Mail


#End Region

Partial Public Class OSC
    Inherits System.Windows.Forms.Form

#Region " Callbacks "


    Private Sub OSC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Calculation stays disabled during start-up; the batch build sets CalculateEnabled back
        ' to True just before each Calculate call.
        CalculateEnabled = False
        SetUpForView()
        Me.Show()

        ProgressBar1.Visible = False

        '--- Set the CL/CS combo box to the first option
        ComboBoxLeadStyle.SelectedIndex = 0

        '--- Set the MultiSelect option for the list view (depending on the version)
        If MainForm1.ZENVEREXVersion = True Then
            ' Multi-select is only allowed in the ZENVEREX version, and the batch build works on
            ' every selected row.
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If

        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False
        ' ReDim takes an upper bound, so each array gets Columns.Count + 1 elements. They are
        ' filled from index 1: with 3 columns, entries 1 to 3 hold headings and index 0 is unused.
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)
        NumberofAttributes = ListView1.Columns.Count

        '--- Keep track of the attribute order in the library listview (needed for the LPPC)
        Dim i As Integer
        For i = 0 To ListView1.Columns.Count - 1
            ' Attributes keeps the upper-cased heading for case-insensitive matching, while
            ' ColumnText keeps the heading as it is displayed.
            Attributes((i + 1)) = ListView1.Columns.Item(i).Text.ToUpper
            ColumnText((i + 1)) = ListView1.Columns.Item(i).Text
        Next

        SelectLibrary()

        ' PlotEnabled is held False while the view check boxes and radio button get their
        ' defaults, and is set True again once all of them are in place.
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

        '--- Set the Reset flag so that the combobox indexes are initialized to the first item
        Reset()

        ' There are three start modes: called with search arguments, from the menu, or as a
        ' standalone calculator. Only the calculator mode enables the preferences button and shows
        ' the demo button.
        If MainForm1.InputFromSearch = True Then
            '--- If MainForm1.InputFromSearch = True, the OSC program was called from the Search program
            '    (Passed Arguments contain a valid Component name and search string)
            If FatalError = True Then Me.Hide()        '--- Hide the form until the error message is acknowleged
            ' In search mode the component, settings and environment groups are all locked, so the
            ' passed component cannot be edited here.
            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False


            '--- Run a redundant check on the DRCs (to warn the user if the databases get out of sync)
            Dim Land As String
            ' VerifyOSC returns an empty string when nothing differs; any other text is passed to
            ' the warning message together with the software version and build date.
            Land = OSCCalc.VerifyOSC()
            If Land <> "" Then Messages.MessageLandDifference(OSCCalc.SWVersion, OSCCalc.BuildDate, Land)

        ElseIf MainForm1.OptionCalculator = False Then
            '--- If MainForm1.OptionCalculator = false, the OSC program was called from the Menu
            GroupBoxComponent.Enabled = True
            PanelComponent1.Enabled = True
            PanelCompSide2.Enabled = True
            PanelCompCorner2.Enabled = True
            PanelCompJL2.Enabled = True
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
        Else
            '--- If MainForm1.OptionCalculator = true, The OSC program has been called from the Menu and is set to 
            '    run as a standalone Calculator
            GroupBoxComponent.Enabled = True
            PanelComponent1.Enabled = True
            PanelCompSide2.Enabled = True
            PanelCompCorner2.Enabled = True
            PanelCompJL2.Enabled = True
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
            ToolBarButtonPref.Enabled = True
            ButtonDemo.Visible = True


        End If


    End Sub

    Private Sub OSC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        '--- Offer to re-load the input file if it has changed since it was loaded
        If PFileName <> "" Then
            ' A status of 1 from CheckFileStatus triggers the reload offer, and the prompt is
            ' shown only while the search group box is visible.
            If Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
                If GroupBoxSearch.Visible Then
                    Dim Answer As MsgBoxResult
                    Answer = MsgBox("File " & PFileName & " has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If Answer = MsgBoxResult.Yes Then
                        ClearInputs()
                        GetSearchStr()
                        ' If reading the search string fails, the reload stops here with the
                        ' inputs already cleared.
                        If FatalError Then Exit Sub
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        ' The button's position in the toolbar selects the action, so reordering the toolbar
        ' buttons changes which case runs.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)


            Case 0

                'Print Window
                On Error GoTo GetOut
                ' Margins are in hundredths of an inch, so the left margin is 1.5 inches and the
                ' others a quarter inch; the page setup dialog starts from these defaults.
                With PrintDocument1.DefaultPageSettings.Margins
                    .Left = 150
                    .Top = 25
                    .Right = 25
                    .Bottom = 25
                End With
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1


                ' PageNumber restarts at 0 for every print job.
                PageNumber = 0


                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings

                Dim result As DialogResult
                result = PageSetupDialog1.ShowDialog()

                ' Cancelling leaves the sub at once, skipping the error message and the Home call
                ' below.
                If result = DialogResult.Cancel Then
                    Exit Sub
                Else
                    PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings


                    PrintDocument1.Print()


                End If
' This label is reached both after a successful print and on any error. Err.Number is 0 in the
' first case, so only a failure shows the message.
GetOut:
                If Err.Number <> 0 Then MsgBox("Printing could not be completed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
                Home()

            Case 1

                ' Update Library


            Case 2


                ' Without BuildBatch the button only raises OpenOSCWizard. With it, the selected
                ' rows are captured in LItems before the wizard event, and the batch runs after
                ' the event only if SaveBatch is set.
                If MainForm1.BuildBatch = True Then

                    LItems = ListView1.SelectedItems

                    Messages.MessageWizBatch()

                    Wiz1_IO.dfltAssyTextH = 0

                    '--- Raise an event to return the calling form to the OSC Wizard form
                    RaiseEvent OpenOSCWizard()

                    ' Activating the form fires OSC_Activated, which may offer to reload a
                    ' changed input file before the batch starts.
                    Me.Activate()

                    If MainForm1.SaveBatch = True Then
                        Wizard.PartFileName = PFileName

                        ' From here any runtime error, including one inside the part loop, jumps
                        ' to FileError, which closes whatever files are open.
                        On Error GoTo FileError

                        Dim fso, fso2 As Object
                        Dim DecalFile, PartTypeFile As Object

                        If Wiz1_IO.TargetSystem <> "" Then
                            ' Each text file comes from a late-bound Scripting.FileSystemObject,
                            ' and createtextfile with True overwrites an existing file. The decal
                            ' and part-type files receive their headers first and exist only when
                            ' a target system is set.
                            fso = CreateObject("scripting.filesystemobject")
                            fso2 = CreateObject("scripting.filesystemobject")
                            PartTypeFile = fso2.createtextfile(Wiz1_IO.PartFilename, True)
                            DecalFile = fso.createtextfile(Wiz1_IO.DecalFilename, True)
                            DecalFile.write(Wizard.DecalFileHeader)
                            PartTypeFile.write(Wizard.PartTypeFileHeader)
                        End If

                        Dim TmpFso As Object
                        Dim TmpFile As Object
                        ' The CAD data file is created only when a CAD file name is given; its
                        ' header line is written at once and the column header line follows below.
                        If Wiz1_IO.CADFilename <> "" Then
                            TmpFso = CreateObject("scripting.filesystemobject")
                            TmpFile = TmpFso.createtextfile(Wiz1_IO.CADFilename, True)
                            TmpFile.writeline(Wizard.CADDataFileHeader4)
                        End If

                        Cursor = Cursors.WaitCursor
                        ProgressBar1.Visible = True

                        Dim NumberOfParts As Integer
                        NumberOfParts = LItems.Count
                        ' The counter is reset here and raised once per row, so it ends as the
                        ' number of parts actually processed.
                        Wiz1_IO.NumberOfParts = 0

                        ' Each column index stays -1 when no heading matches; the loop below reads
                        ' the component and land cells through these indexes.
                        Dim Land As Integer = -1
                        Dim JL As Integer = -1
                        Dim Process As Integer = -1
                        Dim i As Integer
                        Dim ColHead As String
                        For i = 0 To ListView1.Columns.Count - 1
                            ColHead = ListView1.Columns(i).Text
                            If ColHead.ToUpper = ".COMPONENT" Then
                                JL = i
                            ElseIf ColHead.ToUpper = ".PROCESS" Then
                                Process = i
                            ElseIf ColHead.ToUpper = "LAND PATTERN" Then
                                Land = i
                            End If
                        Next

                        Dim j As Integer
                        Dim outLine As String

                        ' Every row writes component, process and land first, so the header
                        ' names all three.
                        outLine = ".Component" & Chr(9) & ".Process" & Chr(9)
                        outLine = outLine & ".Land" & Chr(9)
                        For i = 0 To ListView1.Columns.Count - 1
                            ColHead = ListView1.Columns(i).Text
                            If ColHead.ToUpper = ".COMPONENT" Or _
                               ColHead.ToUpper = ".PROCESS" Or _
                               ColHead.ToUpper = ".LAND" Then
                            Else
                                outLine = outLine & ColHead & Chr(9)
                            End If
                        Next
                        ' Drops the tab added after the last heading, so "A<tab>B<tab>" becomes
                        ' "A<tab>B" followed by a line break.
                        j = outLine.LastIndexOf(Chr(9))
                        outLine = outLine.Remove(j, 1) & vbCrLf
                        If Wiz1_IO.CADFilename <> "" Then TmpFile.write(outLine)

                        ' Process data is parsed once before the loop, and AssignProcess then
                        ' applies it to each row.
                        ParseProcess()

                        For Each LItem In LItems
                            '--- Keep track of the number of parts Updated
                            Wiz1_IO.NumberOfParts = (Wiz1_IO.NumberOfParts + 1)

                            ' Progress is parts done over parts to do, so 3 of 12 gives CInt(25) =
                            ' 25. A failed row lowers both counts: with 10 rows and the first one
                            ' failing, the next success shows 1 of 9, about 11.
                            ProgressBar1.Value = CInt(100 * (Wiz1_IO.NumberOfParts / NumberOfParts))

                            '--- Populate the ZENVEREXComponent ojbect with attributes from the listview
                            ZENVEREXComponent = LItem.SubItems(JL).Text

                            ExtractZENVEREXPart()

                            ' A row whose extraction fails is skipped and not counted, and nothing
                            ' is written for it to any file.
                            If FatalError Then
                                NumberOfParts = NumberOfParts - 1
                                Wiz1_IO.NumberOfParts = (Wiz1_IO.NumberOfParts - 1)
                            Else


                                AssignProcess()

                                SetEnvironment()

                                ' Calculation is switched on here because it was switched off at
                                ' load.
                                CalculateEnabled = True

                                Call Calculate()

                                'Generate the DRC, Assembly, and Decal strings
                                Dim L As String = LItem.SubItems(Land).Text
                                ' The decal name is the land pattern text minus its last
                                ' character, plus the environment code: "ABC1X" with "M" gives
                                ' "ABC1M". An empty land cell makes Remove fail, and the error
                                ' handler takes over.
                                Wizard.AsciiDecalName = L.Remove(L.Length - 1, 1) & OSCCalc.Environment
                                Wizard.AsciiPartName = Wizard.AsciiDecalName
                                ' txtDecal is cleared before OSCWizard runs for each row. The
                                ' decal text is appended to the decal file only when a target
                                ' system is set.
                                Wizard.txtDecal = ""

                                Wizard.OSCWizard()

                                If Wiz1_IO.TargetSystem <> "" Then DecalFile.write(Wizard.txtDecal)

                                Dim JLName As String
                                ' The component name is written to the CAD file encrypted with
                                ' Utilities.ComponentPW, while process and land are written as
                                ' they are.
                                JLName = Utilities.EncryptComponent(Wizard.ZENVEREXComponent, Utilities.ComponentPW)

                                outLine = JLName & Chr(9) & Wizard.ZENVEREXProcess & Chr(9) & Wizard.ZENVEREXLand & Chr(9)
                                ' The row is rebuilt in the same column order as the header,
                                ' skipping the three leading columns; headings are trimmed here
                                ' but not in the header loop.
                                For i = 0 To ListView1.Columns.Count - 1
                                    ColHead = ListView1.Columns(i).Text.Trim
                                    If ColHead.ToUpper = ".COMPONENT" Or _
                                       ColHead.ToUpper = ".PROCESS" Or _
                                       ColHead.ToUpper = ".LAND" Then
                                    Else
                                        ' The land pattern column gets the generated decal name
                                        ' instead of the list-view text, so the CAD file names the
                                        ' same decal that was written to the decal file.
                                        If i = Land Then
                                            '--- Use the automatically generated DecalName for the Land Pattern column
                                            outLine = outLine & Wizard.AsciiDecalName & Chr(9)
                                        Else
                                            outLine = outLine & LItem.SubItems.Item(i).Text & Chr(9)

                                        End If

                                    End If
                                Next

                                '-- Write CAD data file
                                If Wiz1_IO.TargetSystem <> "" Then

                                    ' NoAttributes is set to 1 before each UpdatePart call, and
                                    ' the resulting part-type text is appended once per row.
                                    Wizard.NoAttributes = 1
                                    Wizard.UpdatePart()
                                    PartTypeFile.write(Wizard.txtPartType)

                                End If

                                If Wiz1_IO.CADFilename <> "" Then
                                    j = outLine.LastIndexOf(Chr(9))
                                    outLine = outLine.Remove(j, 1)
                                    outLine = outLine & vbCrLf
                                    TmpFile.write(outLine)
                                End If

                            End If


                        Next

                        Refresh()
                        ProgressBar1.Visible = False
                        ' The "*END*" markers are written only after all rows are done, and both
                        ' files are closed before Translate converts them for the target system.
                        If Wiz1_IO.CADFilename <> "" Then TmpFile.close()                       '--- close the CADfile
                        If Wiz1_IO.TargetSystem <> "" Then
                            DecalFile.write("*END*")
                            PartTypeFile.write("*END*")
                            DecalFile.close()
                            PartTypeFile.close()
                            '-- Translate data files to format specified by the target system
                            Wiz1_IO.Translate()
                        End If
                        ' Skips the error clean-up on a normal finish.
                        GoTo lblEnd

' Each handle is closed only if it was created, because an error can occur before some of the
' files exist.
FileError:              'Error clean up
                        If Wiz1_IO.TargetSystem <> "" Then
                            If DecalFile IsNot Nothing Then DecalFile.close()
                            If PartTypeFile IsNot Nothing Then PartTypeFile.close()
                        End If
                        If Wiz1_IO.CADFilename <> "" AndAlso TmpFile IsNot Nothing Then TmpFile.close()
                        Refresh()
                        Messages.MessageErrorFileSave()

lblEnd:                 'Normal Exit
                        ' Errors are ignored from here, so every remaining line runs and the form
                        ' returns to search mode with the default cursor on both the normal and
                        ' the error path.
                        On Error Resume Next
                        SetUpForSearch()
                        ListView1.Select()
                        Cursor = Cursors.Default
                        ProgressBar1.Visible = False
                        ToolBarButtonWizard.Enabled = True
                    End If
                Else
                    RaiseEvent OpenOSCWizard()
                End If


            Case 3

                RaiseEvent OSCWeb()

            Case 4

                ' Help


            Case 5

                ' After the preferences event, the library list and process data are reloaded so
                ' changed settings take effect; a parse failure ends the handler.
                RaiseEvent OpenOSCPref()

                SelectLibrary()

                ParseProcess()

                If FatalError Then Exit Sub

        End Select


    End Sub

    ''' <summary>
    ''' Rebuilds the library combo box from the session file list and selects the entry equal to the
    ''' current library setting. For example, "LibFile=a.lib;b.lib;" with "OSCLib=b.lib" gives the
    ''' placeholder, a.lib and b.lib; index 2 is selected and the trailing empty token is skipped.
    ''' </summary>
    Public Sub SelectLibrary()

        'Text lines code to display library files
        Dim SL As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        ' Both settings carry a key prefix that is stripped before comparing, so the match is made
        ' on the file text alone.
        Dim LibX As String = MainForm1.OSClib.Replace("OSCLib=", "")

        ' Splitting on ';' turns every token into a candidate entry.
        Dim sep() As Char = {CType(";", Char)}


        ' Fields counts the non-empty tokens. Item 0 is the placeholder, so if
        ' nothing matches, m stays 0 and the placeholder is selected.
        Dim Fields As Integer = 0
        Dim m As Integer = 0
        Dim n As Object

        ComboBoxLibrary.Items.Clear()

        ComboBoxLibrary.Items.Add("Select a library")

        For Each n In SL.Split(sep)
            SL = n.ToString
            If SL <> "" Then
                Fields = Fields + 1
                ComboBoxLibrary.Items.Add(n)
                If SL = LibX Then
                    m = Fields
                    ' OldSearchStr is set to "@" only when the current library is found in the
                    ' list.
                    OldSearchStr = "@"
                End If
            End If
        Next

        ' Enableload is False only while the selection is assigned, so any handler that reads it
        ' during this change sees False.
        Enableload = False

        ComboBoxLibrary.SelectedIndex = m

        Enableload = True

    End Sub

    ''' <summary>
    ''' Clicking the component tab shows the component from the top; any other tab switches to the
    ''' land view.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Index 0 selects the corner-lead layout: the pin count is forced to the first entry and
    ''' locked, and the inner/outer solder-joint panels are shown. Other indexes show the pins, X
    ''' rounding and minimum gap fields instead.
    ''' </summary>
    Private Sub ComboBoxLeadStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLeadStyle.SelectedIndexChanged

        If ComboBoxLeadStyle.SelectedIndex = 0 Then
            PanelCompSide2.Enabled = False
            PanelCompJL2.Enabled = False
            PanelCompCorner2.BringToFront()
            PanelCompCorner2.Enabled = True
            ComboBoxPins.SelectedIndex = 0
            ComboBoxPins.Enabled = False
            LabelXRnd.Visible = False
            TextBoxXRnd.Visible = False
            LabelMinGx.Visible = False
            TextBoxMinGx.Visible = False
            LabelG2min.Visible = True
            LabelZ2max.Visible = True
            txtG2min.Visible = True
            txtZ2max.Visible = True
            PanelEnvironInnerOuter.Visible = True
            TextBoxOutsideGoal.Visible = False
            txtOutside.Visible = True
            PanelSolderJointOuterInner.Visible = True
            PanelSolderJointOutside2.BringToFront()

        Else
            PanelCompCorner2.Enabled = False
            LabelG2min.Visible = False
            LabelZ2max.Visible = False
            txtG2min.Visible = False
            txtZ2max.Visible = False
            ComboBoxPins.Enabled = True
            LabelXRnd.Visible = True
            TextBoxXRnd.Visible = True
            LabelMinGx.Visible = True
            TextBoxMinGx.Visible = True
            PanelEnvironInnerOuter.Visible = False
            TextBoxOutsideGoal.Visible = True
            txtOutside.Visible = False
            PanelSolderJointOuterInner.Visible = False
            PanelSolderJointOutside2.SendToBack()
            ' Index 1 uses the side panel with Toe outside and Heel inside; any higher index uses
            ' the J/L panel with those labels swapped.
            If ComboBoxLeadStyle.SelectedIndex = 1 Then
                PanelCompSide2.BringToFront()
                PanelCompSide2.Enabled = True
                LabelOutside.Text = "Toe"
                LabelInside.Text = "Heel"
                LabelOutsideGoal.Text = "Toe Goal"
                LabelOutsideMin.Text = "Toe Min"
                LabelOutsideMax.Text = "Toe Max"
                LabelInsideGoal.Text = "Heel Goal"
                LabelInsideMin.Text = "Heel Min"
                LabelInsideMax.Text = "Heel Max"
            Else
                PanelCompJL2.BringToFront()
                PanelCompJL2.Enabled = True
                LabelOutside.Text = "Heel"
                LabelInside.Text = "Toe"
                LabelOutsideGoal.Text = "Heel Goal"
                LabelOutsideMin.Text = "Heel Min"
                LabelOutsideMax.Text = "Heel Max"
                LabelInsideGoal.Text = "Toe Goal"
                LabelInsideMin.Text = "Toe Min"
                LabelInsideMax.Text = "Toe Max"
            End If


        End If

        '--- Remove the listview items so the calculations start from scratch
        ListView1.Items.Clear()

        '--- Set the Reset flag so that the combobox indexes are initialized to the first item
        Reset()

    End Sub


#End Region

#Region " Methods "

#End Region


#Region "Component Dimension Callbacks"


    Private Sub TextBoxSeries_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ComponentChanged()


    End Sub


    ''' <summary>
    ''' Changing the pin count takes the same path as editing the dimension text boxes.
    ''' </summary>
    Private Sub ComboBoxPins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxPins.SelectedIndexChanged


        ComponentChanged()


    End Sub


    ''' <summary>
    ''' Each CL, CS and CH text box forwards its edits to ComponentChanged without checking the
    ''' value itself.
    ''' </summary>
    Private Sub TextBoxCL1nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCL1nom.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxCL1Tol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCL1Tol.TextChanged


        ComponentChanged()


    End Sub

    Private Sub TextBoxCL2nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCL2nom.TextChanged

        ComponentChanged()


    End Sub


    Private Sub TextBoxCL2Tol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCL2Tol.TextChanged

        ComponentChanged()

    End Sub


    Private Sub TextBoxCS1nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCS1nom.TextChanged


        ComponentChanged()

    End Sub

    Private Sub TextBoxCS1Tol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCS1Tol.TextChanged


        ComponentChanged()


    End Sub

    Private Sub TextBoxCS2nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCS2nom.TextChanged


        ComponentChanged()


    End Sub

    Private Sub TextBoxCS2Tol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCS2Tol.TextChanged


        ComponentChanged()


    End Sub

    Private Sub TextBoxCHmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCHmax.TextChanged


        ComponentChanged()


    End Sub

#End Region

#Region "Solder Joint Callbacks"

    ''' <summary>
    ''' The solder-joint pitch, length, terminal, width and height fields share the same
    ''' ComponentChanged path.
    ''' </summary>
    Private Sub TextBoxSPitch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSPitch.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSL1nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSL1nom.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSL1Tol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSL1Tol.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSL2nom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSL2nom.TextChanged

        ComponentChanged()


    End Sub


    Private Sub TextBoxSL2Tol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSL2Tol.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSTnom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSTnom.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSTTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSTTol.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSWnom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSWnom.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSWTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSWTol.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxSHmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSHmax.TextChanged


        ComponentChanged()


    End Sub
#End Region

#Region "J/L Component Callbacks"

    ''' <summary>
    ''' The J/L lead fields follow the same rule; the panel holding them is brought forward when the
    ''' lead style index is 2 or higher.
    ''' </summary>
    Private Sub TextBoxJLPitch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLPitch.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxJLLnom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLLnom.TextChanged


        ComponentChanged()

    End Sub


    Private Sub TextBoxJLLTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLLTol.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxJLTCnom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLTCnom.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxJLWnom_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLWnom.TextChanged


        ComponentChanged()


    End Sub


    Private Sub TextBoxJLWTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLWTol.TextChanged


        ComponentChanged()


    End Sub


    ''' <summary>
    ''' Like the other callbacks, this handler has no logic of its own, and all handling of the
    ''' value is left to ComponentChanged.
    ''' </summary>
    Private Sub TextBoxJLAmax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxJLAmax.TextChanged


        ComponentChanged()


    End Sub


#End Region

End Class
