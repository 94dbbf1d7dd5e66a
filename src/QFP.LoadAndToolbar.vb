' Sets up the quad-package calculator form and handles its toolbar, library list and component
' inputs. On load the form reads the mode chosen on MainForm1 (CQFP, PLCC or plain QFP) and uses
' it to set labels, pin-1 options and the library list. It then resets the form and either locks
' input for a search-driven session or enables it for normal use. The toolbar runs printing, the
' preference dialogs and the wizard; in batch mode the wizard writes part, decal and CAD text
' files for every selected ListView1 row. Every component input box triggers ComponentChanged so
' the result follows each edit.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Diagnostics
Imports VB = Microsoft.VisualBasic
Partial Public Class QFP
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: the draw flags and CalculateEnabled are cleared first, the mode is read,
    ''' the library combo is filled, and only then are the view switches set and Reset called, so
    ''' Reset sees the final mode and library.
    ''' </summary>
    Private Sub QFP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgressBar1.Visible = False
        DrawCQFP = False
        DrawPLC = False
        CalculateEnabled = False
        Call SetUpForView()
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If

        'disable preferences item
        ToolBarButtonPref.Enabled = False

        'hides unused controls

        ButtonDemo.Visible = False
        CheckBoxfid.Visible = False
        PictureBoxleadStyle.Visible = False
        LabelLeadStyle.Visible = False

        'setup column character arrays and labels
        ReDim Attributes(ListView1.Columns.Count())
        ReDim Values(ListView1.Columns.Count())
        ReDim ColumnText(ListView1.Columns.Count())
        NumberofAttributes = ListView1.Columns.Count()

        Dim i As Integer

        For i = 0 To ListView1.Columns.Count() - 1
            Attributes(i + 1) = UCase(ListView1.Columns.Item(i).Text)
            ColumnText(i + 1) = ListView1.Columns.Item(i).Text
        Next

        'set up view
        If MainForm1.UseCalculator = "CQFP" Then

            ' CQFP mode fixes pin 1 on a side and hides the tab option. The outside dimension is
            ' labelled Toe and the inside Heel.
            TitleType = "Ceramic Quad Flat Pack (CQFP) - "
            DrawCQFP = True
            RadioButtonPin1Top.Checked = False
            RadioButtonPin1Top.Enabled = False
            RadioButtonPin1Side.Checked = True
            RadioButtonPin1Side.Enabled = False
            CheckBoxTab.Checked = False
            CheckBoxTab.Visible = False
            'set lable names
            LabelOutside.Text = "Toe"
            LabelOutsideGoal.Text = "Toe Goal"
            LabelOutsideMin.Text = "Toe Min"
            LabelOutsideMax.Text = "Toe Max"
            LabelInside.Text = "Heel"
            LabelInsideGoal.Text = "Heel Goal"
            LabelInsideMin.Text = "Heel Min"
            LabelInsideMax.Text = "Heel Max"

        ElseIf MainForm1.UseCalculator = "PLCC" Then

            ' PLCC mode fixes pin 1 on top and swaps the labels, so the outside dimension is Heel
            ' and the inside is Toe. The pitch box starts at 1.27.
            TitleType = "Plastic Leaded Chip Carrier (PLCC) - "
            DrawPLC = True
            RadioButtonPin1Top.Checked = True
            RadioButtonPin1Top.Enabled = False
            RadioButtonPin1Side.Checked = False
            RadioButtonPin1Side.Enabled = False
            CheckBoxTab.Checked = False
            CheckBoxTab.Visible = False
            'set lable names
            LabelOutside.Text = "Heel"
            LabelOutsideGoal.Text = "Heel Goal"
            LabelOutsideMin.Text = "Heel Min"
            LabelOutsideMax.Text = "Heel Max"
            LabelInside.Text = "Toe"
            LabelInsideGoal.Text = "Toe Goal"
            LabelInsideMin.Text = "Toe Min"
            LabelInsideMax.Text = "Toe Max"
            TextBoxPitch.Text = "1.27"

        Else

            ' Plain QFP mode is the only one where the user can choose the pin-1 position and
            ' where the tab and fid check boxes are shown.
            RadioButtonPin1Top.Enabled = True
            RadioButtonPin1Side.Enabled = True
            CheckBoxTab.Visible = True
            CheckBoxfid.Visible = True
            TitleType = "Quad Flat Pack (QFP) - "
            'set lable names
            LabelOutside.Text = "Toe"
            LabelOutsideGoal.Text = "Toe Goal"
            LabelOutsideMin.Text = "Toe Min"
            LabelOutsideMax.Text = "Toe Max"
            LabelInside.Text = "Heel"
            LabelInsideGoal.Text = "Heel Goal"
            LabelInsideMin.Text = "Heel Min"
            LabelInsideMax.Text = "Heel Max"

        End If

        'fill library combo
        If MainForm1.UseCalculator = "PLCC" Then
            Call SelectPLCLibrary()
        Else
            Call SelectQFPLibrary()
        End If

        'turn on various settings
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
        Call Reset()

        'if called from SearchForm then hide this form
        If MainForm1.InputFromSearch = True Then
            ' In a search-driven session a fatal error during setup only hides the form. The input
            ' group boxes are still disabled and the land check still runs.
            If FatalError = True Then
                Me.Hide()
            End If

            'disable input controls
            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False

            'warn user if ZenveRex has changed since export
            Dim temp As String 'verify
            ' VerifyPLC or VerifyQFP returns an empty string when nothing differs. Any other text
            ' is passed, with the software version and build date, to the land-difference message.
            If DrawPLC = True Then
                temp = ModuleQuadCalc.QuadCalc.VerifyPLC()
            Else
                temp = ModuleQuadCalc.QuadCalc.VerifyQFP()
            End If
            If temp <> "" Then Call ModuleMessages.Messages.MessageLandDifference(ModuleQuadCalc.QuadCalc.SWVersion, ModuleQuadCalc.QuadCalc.BuildDate, temp)
            ' Jumping to skip bypasses the enable logic below, so the inputs stay locked for a
            ' search-driven session.
            GoTo skip
        End If

        ' The two branches differ only in the last two steps. An evaluation copy in CQFP or PLCC
        ' mode keeps the preferences button disabled and the demo button hidden; every other case
        ' turns them on.
        If MainForm1.EvalVersion = True And (DrawCQFP = True Or DrawPLC = True) Then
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

skip:

    End Sub

    ''' <summary>
    ''' When the form regains focus, a loaded file that changed on disk can be reloaded. The prompt
    ''' appears only while the search group is visible.
    ''' </summary>
    Private Sub QFP_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        If PFileName <> "" Then
            If ModuleUtility.Utilities.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then 'true if file changed
                If GroupBoxSearch.Visible = True Then
                    Dim retval As VB.MsgBoxResult
                    retval = MsgBox("File " & PFileName & vbCrLf & _
                     "has changed." + vbCrLf + _
                     "Would you like to re-load this file?", vbYesNo)

                    If retval = vbYes Then
                        Call ClearInputs()
                        Call GetSearchStr()
                        ' If GetSearchStr sets FatalError, the method returns before OldSearchStr
                        ' is updated and before GoSearch runs.
                        If FatalError = True Then
                            Exit Sub
                        End If
                        'if any errors save filename as oldsearchstr
                        OldSearchStr = NewSearchStr

                        Call GoSearch()
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        'handles clicking of buttons on toolbar
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
                    'Print Calculation Sheet
            Case 0 'Print button
                ' This error handler stays active for the rest of the method unless a later On
                ' Error replaces it, as the batch branch does.
                On Error GoTo ErrHandler

                With PrintDocument1.DefaultPageSettings.Margins
                    ' Margins are in hundredths of an inch: 1.5 inches on the left and 0.25 inch
                    ' on the other sides.
                    .Left = 150
                    .Top = 25
                    .Right = 25
                    .Bottom = 25
                End With
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1
                ' PageNumber is reset to 0 before each print job. The page-setup dialog edits a
                ' copy of the default settings, which is copied back only if the user does not
                ' cancel.
                PageNumber = 0
                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                Dim retval As DialogResult
                retval = PageSetupDialog1.ShowDialog()
                If retval = DialogResult.Cancel Then Exit Sub

                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                PrintDocument1.Print()

' A successful print also reaches this label. Err.Number is then 0, so no message appears and Home
' runs in both cases.
ErrHandler:
                If Err.Number <> 0 Then MsgBox("Printing failed: " & Err.Description, MsgBoxStyle.Exclamation)
                Call Home()
                Exit Sub
            Case 1 'User Manual
                Exit Sub
            Case 2 'Wizard
                If MainForm1.BuildBatch = True Then

                    ' The selection is captured before the message box and the wizard dialog run,
                    ' so the batch processes the rows that were selected when the button was
                    ' clicked.
                    LItems = ListView1.SelectedItems

                    'if batch mode insert output columns in listview1
                    Call ModuleMessages.Messages.MessageWizBatch()

                    'if batch mode then
                    'get user inputs for Display parameters and save in registry
                    Wiz1_IO.dfltAssyTextH = 0
                    ' After the wizard event returns, Activate brings this form back to the front.
                    ' Files are written only if SaveBatch is set at that point.
                    RaiseEvent OpenQFPWizard()

                    Me.Activate()

                    If MainForm1.SaveBatch Then

                        ModuleWizard.Wizard.PartFileName = PFileName

                        ' From here on a failing statement stops the batch with a message.
                        On Error GoTo batchError

                        ' These are late-bound COM objects, which Option Strict Off allows.
                        ' Passing True to CreateTextFile overwrites an existing file of the same
                        ' name.
                        Dim PartTextFileSystemObject
                        Dim CADTextStream
                        Dim PartTextStream
                        Dim DecalTextStream

                        ' A non-empty TargetSystem opens both the part file and the decal file and
                        ' writes their headers. The CAD file is opened separately, and only when
                        ' CADFilename is set.
                        If Wiz1_IO.TargetSystem <> "" Then
                            Dim FSO

                            'use file sysetm obj
                            PartTextFileSystemObject = CreateObject("scripting.filesystemobject")

                            'use file sysetm obj
                            FSO = CreateObject("scripting.filesystemobject")

                            'create text file and open for writing
                            PartTextStream = FSO.CreateTextFile(Wiz1_IO.PartFilename, True)
                            DecalTextStream = PartTextFileSystemObject.CreateTextFile(Wiz1_IO.DecalFilename, True)

                            'write time and date
                            DecalTextStream.write(ModuleWizard.Wizard.DecalFileHeader)
                            PartTextStream.write(ModuleWizard.Wizard.PartTypeFileHeader)
                        End If

                        If Wiz1_IO.CADFilename <> "" Then

                            PartTextFileSystemObject = CreateObject("scripting.filesystemobject")

                            'create text file and open for writing
                            CADTextStream = PartTextFileSystemObject.CreateTextFile(Wiz1_IO.CADFilename, True)

                            'write time and date
                            CADTextStream.writeline(ModuleWizard.Wizard.CADDataFileHeader4)

                        End If

                        Me.Cursor = Cursors.WaitCursor
                        ProgressBar1.Visible = True
                        Dim myNumberOfSelectedItems = LItems.Count()
                        Dim CADDataString As String

                        Wiz1_IO.NumberOfParts = 0
                        ' A value of -1 means the header was not found. The column headed LAND
                        ' PATTERN is the one whose cells are replaced by the generated decal name.
                        Dim PitchColumn As Integer = -1
                        Dim ComponentColumn As Integer = -1
                        Dim ProcessColumn As Integer = -1


                        'Find column numbers for component, process, land pattern
                        Dim ColCount As Integer
                        Dim ca As String
                        For ColCount = 0 To ListView1.Columns.Count() - 1
                            ca = ListView1.Columns.Item(ColCount).Text

                            If UCase(ca) = ".COMPONENT" Then
                                ComponentColumn = ColCount
                            ElseIf UCase(ca) = ".PROCESS" Then
                                ProcessColumn = ColCount
                            ElseIf UCase(ca) = "LAND PATTERN" Then
                                PitchColumn = ColCount
                            End If
                        Next

                        ' The CAD header always lists .Process and .Land, and lists .Component
                        ' only when that column exists. Example with the headers .Component,
                        ' .Process, Land Pattern, Qty: the result is .Component, .Process, .Land,
                        ' Land Pattern, Qty, separated by tabs.
                        If ComponentColumn > -1 Then
                            CADDataString = ".Component" & Chr(9)
                        End If

                        CADDataString = CADDataString & ".Process" & Chr(9)

                        CADDataString = CADDataString & ".Land" & Chr(9)

                        'write remaining columns of spreadsheet
                        For ColCount = 0 To ListView1.Columns.Count() - 1

                            ca = ListView1.Columns.Item(ColCount).Text

                            If UCase(ca) <> ".COMPONENT" And UCase(ca) <> ".PROCESS" And UCase(ca) <> ".LAND" Then
                                CADDataString = CADDataString & ca & Chr(9)
                            End If

                        Next
                        ' The last tab is removed and CRLF is appended, so the header line has no
                        ' trailing separator.
                        ColCount = CADDataString.LastIndexOf(Chr(9))
                        CADDataString = CADDataString.Remove(ColCount, 1) & vbCrLf

                        If Wiz1_IO.CADFilename <> "" Then
                            CADTextStream.write(CADDataString)
                        End If

                        'get parent process parameters and add them to spread sheet file 
                        ParseProcess()

                        For Each LItem In LItems 'selected items from spreadsheet
                            Wiz1_IO.NumberOfParts += 1
                            ' Progress is parts done divided by parts selected, times 100.
                            ' Example: the third of 4 rows gives 75.
                            ProgressBar1.Value = Wiz1_IO.NumberOfParts / myNumberOfSelectedItems * 100
                            ZENVEREXComponent = LItem.SubItems(ComponentColumn).Text
                            Call ExtractZENVEREXPart()
                            If FatalError = True Then
                                ' A row that fails extraction is removed from both counts, so
                                ' progress is computed against the rows that remain. Example: with
                                ' 4 selected and the first failing, the next row shows 1 of 3,
                                ' about 33.
                                myNumberOfSelectedItems = myNumberOfSelectedItems - 1
                                Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
                                GoTo skip
                            End If

                            ' The calculation steps run in order: process assignment, then
                            ' environment, then Calculate with CalculateEnabled set. The wizard
                            ' that follows reads their results.
                            Call AssignProcess() 'selected items from spreadsheet
                            Call SetEnvironment()
                            CalculateEnabled = True
                            Call Calculate()

                            'assign WizardName (remove + in the name to indicate GT
                            Dim tmp As String
                            tmp = LItem.SubItems(PitchColumn).Text
                            ' The decal name is the LAND PATTERN cell without its last character,
                            ' followed by the environment code. Example: a cell ending in + loses
                            ' the +, and the environment code takes its place. The part name
                            ' reuses the same text.
                            ModuleWizard.Wizard.AsciiDecalName = tmp.Remove(tmp.Length - 1, 1) & ModuleQuadCalc.QuadCalc.Environment
                            ModuleWizard.Wizard.AsciiPartName = ModuleWizard.Wizard.AsciiDecalName
                            ' txtDecal is cleared before each wizard call, so only this part's
                            ' decal text is written to the decal file.
                            ModuleWizard.Wizard.txtDecal = ""

                            'use wizard - uses 9 variables
                            If DrawPLC = True Then
                                Call ModuleWizard.Wizard.PLCWizard()
                            Else
                                Call ModuleWizard.Wizard.QFPWizard()
                            End If

                            If Wiz1_IO.TargetSystem <> "" Then
                                'write accumlated text to decal file
                                DecalTextStream.write(ModuleWizard.Wizard.txtDecal)
                            End If


                            'update component control strings; assign process, output, and environment variables
                            'can be depreciated with above addition in wizard
                            Dim txt As String
                            txt = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW)
                            ' Each CAD row starts with the encrypted component string, the process
                            ' and the land, in the same order as the header line.
                            CADDataString = txt & Chr(9) & ModuleWizard.Wizard.ZENVEREXProcess & Chr(9) & ModuleWizard.Wizard.ZENVEREXLand & Chr(9)

                            'write remaining columns of spreadsheet
                            Dim k As Integer
                            For k = 0 To ListView1.Columns.Count() - 1

                                ca = ListView1.Columns.Item(k).Text.Trim()
                                If UCase(ca) <> ".COMPONENT" And UCase(ca) <> ".PROCESS" And UCase(ca) <> ".LAND" Then

                                    ' In the LAND PATTERN column the generated decal name replaces
                                    ' the cell text. The other cells are copied unchanged, so the
                                    ' row stays aligned with the header.
                                    If k = PitchColumn Then

                                        CADDataString = CADDataString & ModuleWizard.Wizard.AsciiDecalName & Chr(9)
                                    Else


                                        'add remaining columns
                                        CADDataString = CADDataString & LItem.SubItems(k).Text & Chr(9)
                                    End If
                                End If
                            Next
                            'update ascii part file

                            If Wiz1_IO.TargetSystem <> "" Then
                                ' UpdatePart must run before txtPartType is written because it
                                ' fills that text.
                                ModuleWizard.Wizard.NoAttributes = 1 'save only minimum part
                                ModuleWizard.Wizard.UpdatePart() ' needed to initialize FileHeader2
                                'write accumlated text to part file
                                PartTextStream.write(ModuleWizard.Wizard.txtPartType)
                            End If

                            If Wiz1_IO.CADFilename <> "" Then
                                ' Returns the index of the last occurrence of inputString.
                                ColCount = CADDataString.LastIndexOf(Chr(9))

                                ' Remove removes all characters from index to length.
                                CADDataString = CADDataString.Remove(ColCount, 1)
                                CADDataString = CADDataString & vbCrLf
                                CADTextStream.write(CADDataString)
                            End If
skip:

                        Next

                        ProgressBar1.Visible = False
                        Me.Refresh()

                        If Wiz1_IO.CADFilename <> "" Then
                            CADTextStream.close()
                        End If

                        ' Both files are terminated with *END* and closed before Translate runs,
                        ' so Translate works on complete files.
                        If Wiz1_IO.TargetSystem <> "" Then
                            'write accumlated text to decal file
                            PartTextStream.write("*END*")
                            DecalTextStream.write("*END*")
                            PartTextStream.close()
                            DecalTextStream.close()
                            Call Wiz1_IO.Translate()
                        End If
                        GoTo batchDone
' Any failing statement in the batch shows its message here and resumes at batchDone, so the
' cleanup below runs on both success and failure.
batchError:
                        MsgBox("Batch export stopped: " & Err.Description)
                        Resume batchDone
batchDone:

                        ' change search strings

                        On Error Resume Next
                        Call SetUpForSearch()
                        ListView1.Select()
                        Me.Cursor = Cursors.Default
                        ProgressBar1.Visible = False
                        ToolBarButtonWizard.Enabled = True
                        Exit Sub 'no update of file and refresh
                    End If
                Else
                    ' Outside batch mode the wizard is only opened and nothing is written here.
                    RaiseEvent OpenQFPWizard()
                End If

            Case 3 'QFP web page
                RaiseEvent QFPWeb()
                Exit Sub
            ' Button 4 has no action.
            Case 4
            Case 5 'Preferences
                ' After the preference dialog the library combo is refilled and the process is
                ' parsed again, so settings changed in the dialog take effect.
                If DrawPLC = True Then
                    RaiseEvent OpenPLCPref()
                    Call SelectPLCLibrary()
                Else
                    RaiseEvent OpenQFPPref()
                    Call SelectQFPLibrary() 'get values which may have changed in preferences
                End If
                Call ParseProcess()
                If FatalError = True Then Exit Sub

        End Select

    End Sub

    ''' <summary>
    ''' Fills the library combo from the semicolon-separated SessionLibFiles list and preselects the
    ''' QFP library stored on MainForm1.
    ''' </summary>
    Sub SelectQFPLibrary()

        Dim LibItem As String
        Dim OneLib As String
        Dim Delim(0) As Char
        Dim myEnum As System.Collections.IEnumerator
        Dim cnt As Integer
        Dim index As Integer
        Dim StringElement As String()

        'session and default libraries
        LibItem = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        OneLib = MainForm1.QFPlib.Replace("QFPLib=", "")

        'delimit on ';'
        Delim(0) = Chr(59)

        'fill library combo
        cnt = 0
        index = cnt
        ' Empty entries are skipped, so combo positions match cnt. Position 0 is the placeholder.
        ' Example: a;;b gives a at position 1 and b at position 2.
        StringElement = LibItem.Split(Delim)
        myEnum = StringElement.GetEnumerator()

        ComboBoxLibrary.Items.Clear() 'clear all items
        ComboBoxLibrary.Items.Add("Select a library")

        While myEnum.MoveNext()
            LibItem = myEnum.Current.ToString
            If LibItem <> "" Then
                cnt += 1
                ComboBoxLibrary.Items.Add(myEnum.Current)

                ' If the stored library matches more than one entry, the last match wins. If it
                ' matches none, index stays 0 and the placeholder is selected. OldSearchStr is
                ' changed only when a match is found.
                If LibItem = OneLib Then
                    index = cnt
                    OldSearchStr = "@"  'to force reinitialization in GoSearch
                End If
            End If
        End While

        'Set selection to the last chosen in previous user session
        Enableload = False
        ComboBoxLibrary.SelectedIndex = index
        Enableload = True

    End Sub

    ''' <summary>
    ''' Same as SelectQFPLibrary, except that the preselected entry is the PLCC library stored on
    ''' MainForm1.
    ''' </summary>
    Sub SelectPLCLibrary()

        Dim LibItem As String
        Dim OneLib As String
        Dim Delim(0) As Char
        Dim myEnum As System.Collections.IEnumerator
        Dim cnt As Integer
        Dim index As Integer
        Dim StringElement As String()

        'session and default libraries
        LibItem = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        OneLib = MainForm1.PLClib.Replace("PLCLib=", "")

        'delimit on ';'
        Delim(0) = Chr(59)

        'fill library combo
        cnt = 0
        index = cnt
        StringElement = LibItem.Split(Delim)
        myEnum = StringElement.GetEnumerator()

        ComboBoxLibrary.Items.Clear() 'clear all items
        ComboBoxLibrary.Items.Add("Select a library")

        While myEnum.MoveNext()
            LibItem = myEnum.Current.ToString
            If LibItem <> "" Then
                cnt += 1
                ComboBoxLibrary.Items.Add(myEnum.Current)
                If LibItem = OneLib Then
                    index = cnt
                    OldSearchStr = "@"  'to force reinitialization in GoSearch
                End If

            End If

        End While

        'Set selection to the last chosen in previous user session
        Enableload = False
        ComboBoxLibrary.SelectedIndex = index
        Enableload = True

    End Sub

    ''' <summary>
    ''' The Comp tab switches the view to component-top. Any other tab switches it to land-top.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        If TabControl1.SelectedTab Is TabPageComp Then
            RadioButtonCompTop.Checked = True
        Else
            RadioButtonLandTop.Checked = True
        End If

    End Sub


    Private Sub CheckBoxfid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxfid.CheckedChanged

        Call ComponentChanged()

    End Sub

    ''' <summary>
    ''' A numeric pitch of 0.5 or less checks fid, and a larger one unchecks it. Example: 0.5 checks
    ''' it and 0.65 clears it. Non-numeric text leaves the box as it is, but ComponentChanged still
    ''' runs.
    ''' </summary>
    Private Sub TextBoxPitch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPitch.TextChanged

        If IsNumeric(TextBoxPitch.Text) Then
            If Not CDbl(TextBoxPitch.Text) > 0.5 Then
                CheckBoxfid.Checked = True
            Else
                CheckBoxfid.Checked = False
            End If
        End If

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxPinsA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPinsA.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxPinsB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPinsB.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxPinsTotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPinsTotal.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub RadioButtonPin1Top_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPin1Top.CheckedChanged

        ' Choosing pin 1 on top clears and disables the tab option. Choosing a side enables it
        ' again but leaves it unchecked.
        If RadioButtonPin1Top.Checked = True Then
            CheckBoxTab.Checked = False
            CheckBoxTab.Enabled = False
        Else
            CheckBoxTab.Enabled = True
        End If

        Call ComponentChanged()

    End Sub

    Private Sub RadioButtonPin1Side_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPin1Side.CheckedChanged

        Call ComponentChanged()

    End Sub

    ''' <summary>
    ''' This handler and the other dimension-box handlers pass every edit straight to
    ''' ComponentChanged without checks of their own.
    ''' </summary>
    Private Sub TextBoxL1min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxL1min.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxL1max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxL1max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxL2min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxL2min.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxL2max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxL2max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxT1min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT1min.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxT1max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT1max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxW1min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1min.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxW1max_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxW1max.TextChanged

        Call ComponentChanged()

    End Sub

    Private Sub TextBoxT2min_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxT2min.TextChanged

        Call ComponentChanged()

    End Sub

End Class
