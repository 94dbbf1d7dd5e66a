' Runs the CHPA form's startup, its reload check on activation, the toolbar, the library list, the
' lead-style field layout and the component input events. Load sets up the arrays and check boxes
' with CalculateEnabled and PlotEnabled held off, then runs Reset and Redraw and enables panels
' according to how the form was opened. In batch mode the wizard button walks the selected
' ListView rows: each part is extracted, given its process, calculated and passed to the wizard,
' and its decal, part-type and CAD data text is written to files. Every component input change
' goes through ComponentChanged, which resets the land pattern and disables the settings and
' Calculate controls.
Option Strict Off
Option Explicit On

Imports System.IO
Imports tom = System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports LP = ELMEDEX.ModuleCHPACalc.LibraryMod
Imports CC = ELMEDEX.ModuleCHPACalc.CHPACalc
Imports Mess = ELMEDEX.ModuleMessages.Messages
Imports Utils = ELMEDEX.ModuleUtility.Utilities
Imports Wiz = ELMEDEX.ModuleWizard.Wizard

Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

#Region " Code for Initialization of Form"

    ''' <summary>
    ''' Order matters here: CalculateEnabled stays False during setup, PlotEnabled stays False while
    ''' the display check boxes are set, and Reset and Redraw run only after both flags and
    ''' Enableload are settled.
    ''' </summary>
    Private Sub CHPA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CalculateEnabled = False
        SetUpForView()
        Me.Show()

        'Now done, show it
        ProgressBar1.Visible = False

        ' If this changes the index from its initial value, it raises
        ' ComboBoxLeadStyle_SelectedIndexChanged, which hides the second-lead fields, clears
        ' ListView1 and calls Reset.
        ComboBoxLeadStyle.SelectedIndex = 0

        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If

        'User can't write materials info from CHPACalc, just PREFproperties
        ToolBarButtonPref.Enabled = False
        ButtonDemo.Visible = False

        'Create names of the attributes
        ReDim Attributes(ListView1.Columns.Count)
        ReDim Values(ListView1.Columns.Count)
        ReDim ColumnText(ListView1.Columns.Count)

        NumberofAttributes = ListView1.Columns.Count

        Dim I As Integer
        For I = 0 To ListView1.Columns.Count - 1
            Attributes(I + 1) = ListView1.Columns.Item(I).Text.ToUpper
            ColumnText(I + 1) = ListView1.Columns.Item(I).Text
        Next I

        ' Rebuilds ComboBoxLibrary from the session library list and selects the saved library,
        ' with Enableload briefly off.
        Call SelectLibrary() 'Turn the libraries on/off

        ' Held False while the check boxes and the top radio button are set, then turned back on
        ' before Reset and Redraw.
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

        PlotEnabled = True 'enable plotter
        Enableload = True 'enable  fillin value into text box.
        TabControl1.Enabled = True 'allow everything to be shown

        Call Reset()
        Call Redraw()

        'Check for fatal errors.  If there was one hide the form
        If MainForm1.InputFromSearch Then
            ' Hiding does not stop this method, so the group boxes below are still set and
            ' VerifyCHPA still runs after a fatal error.
            If FatalError Then Me.Hide()

            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False

            ' A non-empty string from VerifyCHPA is shown with the calculator's version and build
            ' date; an empty string shows nothing.
            Dim warning As String = CC.VerifyCHPA()
            If Not warning = "" Then Call Mess.MessageLandDifference(CC.SWVersion, CC.BuildDate, warning)
        Else
            ' Both branches enable component entry and disable settings and environment; only the
            ' calculator option also enables the Preferences button and shows the Demo button.
            If Not MainForm1.OptionCalculator Then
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
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Only acts when a file name is set, CheckFileStatus reports 1 for the stored write time, and
    ''' the search group is visible. On Yes, inputs are cleared and the search string is rebuilt; if
    ''' that sets FatalError, OldSearchStr keeps its old value and no search runs.
    ''' </summary>
    Private Sub CHPA_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'This subroutine checks to see if the file has changed since lasst time it
        'was read, if so, it asks the user if they want to open the new file

        If PFileName <> "" Then
            If Utils.CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then 'if this file has changed
                If GroupBoxSearch.Visible Then
                    Dim Response As MsgBoxResult
                    Response = MsgBox("File " & PFileName & " has changed." & vbCrLf & "Would you like to re-load this file?", MsgBoxStyle.YesNo)
                    If Response = MsgBoxResult.Yes Then
                        ClearInputs()
                        Call GetSearchStr()
                        If FatalError Then Exit Sub
                        OldSearchStr = NewSearchStr
                        Call GoSearch()
                    End If
                End If
            End If
        End If
    End Sub

#Region " Code for Toolbar "

    ''' <summary>
    ''' Buttons are chosen by their position in ToolBar1.Buttons, so reordering the toolbar changes
    ''' which case runs.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            'Print
            Case 0 'print
                ' Any error during page setup or printing is reported, then Home() runs. Cancelling the page
                ' setup dialog exits without calling Home().
                On Error GoTo PrintDone
                ' Margins are in hundredths of an inch, so the left margin is 1.5 inches and the
                ' others 0.25 inch.
                Dim AdditionalMargin As Margins = PrintDocument1.DefaultPageSettings.Margins
                AdditionalMargin.Left = 150
                AdditionalMargin.Top = 25
                AdditionalMargin.Right = 25
                AdditionalMargin.Bottom = 25

                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.Color = False
                PrintPreviewDialog1.Document = PrintDocument1
                ' Reset so each print job starts counting pages from zero.
                PageNumber = 0
                PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
                Dim ReturnVal As DialogResult = PageSetupDialog1.ShowDialog
                If ReturnVal = DialogResult.Cancel Then Exit Sub
                PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
                PrintDocument1.Print()

                'Go to the original screen
PrintDone:
                ' On the normal path Err.Number is 0 and only Home runs; after a jump from a
                ' failed step the error text is shown first.
                If Err.Number <> 0 Then MsgBox("Printing failed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
                Home()

            Case 1 'separator
                Exit Sub

            Case 2 'wizard
                ' Batch mode builds files for every selected row; otherwise the wizard dialog is
                ' only shown.
                If MainForm1.BuildBatch Then
                    Dim I As Integer
                    Dim n As Integer
                    Dim LandIndex As Integer = -1
                    Dim CompIndex As Integer = -1
                    Dim ProcIndex As Integer = -1
                    Dim AttribName As String
                    Dim CADline As String
                    Dim PartNumber As String
                    Dim Obj1 As Object
                    Dim Obj2 As Object
                    Dim fsPFN As Object
                    Dim fsDFN As Object
                    Dim fs As Object
                    Dim CADD As Object
                    ' Takes the current selection as the set of parts to process.
                    LItems = ListView1.SelectedItems
                    Call Mess.MessageWizBatch()

                    Wiz1_IO.dfltAssyTextH = 0
                    RaiseEvent OpenCHPAWizard() 'Display Wizard dialog
                    Me.Activate()

                    ' Leaving here comes before any file is opened, so nothing needs closing.
                    If MainForm1.SaveBatch = False Then Exit Sub 'Stop unless user clicked Save.
                    Wiz.PartFileName = PFileName

                    'Open files for documentation for Part Numbers
                    On Error GoTo BatchError ' a failing file or wizard call is reported and skips to the cleanup
                    ' With a target system, two text files are opened and given their headers:
                    ' fsPFN receives decal text and fsDFN receives part-type text.
                    If Not Wiz1_IO.TargetSystem = "" Then
                        Obj1 = CreateObject("scripting.filesystemobject")
                        Obj2 = CreateObject("scripting.filesystemobject")
                        fsDFN = Obj2.createtextfile(Wiz1_IO.PartFilename, True)
                        fsPFN = Obj1.createtextfile(Wiz1_IO.DecalFilename, True)

                        fsPFN.write(Wiz.DecalFileHeader)
                        fsDFN.write(Wiz.PartTypeFileHeader)
                    End If

                    If Wiz1_IO.CADFilename <> "" Then
                        fs = CreateObject("scripting.filesystemobject") 'make CAD Data file
                        CADD = fs.createtextfile(Wiz1_IO.CADFilename, True)
                        CADD.writeline(Wiz.CADDataFileHeader4)
                    End If

                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor : ProgressBar1.Visible = True
                    n = LItems.Count
                    Wiz1_IO.NumberOfParts = 0

                    'Determine what columns are what
                    For I = 0 To ListView1.Columns.Count - 1
                        ' Columns are found by header text, case-insensitively; an index stays -1
                        ' if no header matches.
                        AttribName = ListView1.Columns.Item(I).Text
                        If AttribName.ToUpper = ".COMPONENT" Then
                            CompIndex = I
                        ElseIf AttribName.ToUpper = ".PROCESS" Then
                            ProcIndex = I
                        ElseIf AttribName.ToUpper = "LAND PATTERN" Then
                            LandIndex = I
                        End If
                    Next I

                    'Make the header for the CAD Dataun file
                    If CompIndex > -1 Then CADline = ".Component" & Chr(9)
                    ' If no .Component column exists, CADline starts as Nothing, which & treats as
                    ' empty. Example: headers .Component, .Process, Land Pattern and Pitch give
                    ' ".Component, .Process, .Land, Land Pattern, Pitch" joined by tabs, since
                    ' only .COMPONENT, .PROCESS and .LAND are excluded in this loop.
                    CADline = CADline & ".Process" & Chr(9)
                    CADline = CADline & ".Land" & Chr(9)
                    For I = 0 To ListView1.Columns.Count - 1
                        AttribName = ListView1.Columns.Item(I).Text
                        If Not AttribName.ToUpper = ".COMPONENT" And
                            Not AttribName.ToUpper = ".PROCESS" And
                            Not AttribName.ToUpper = ".LAND" Then
                            CADline = CADline & AttribName & Chr(9)
                        End If
                    Next I
                    ' ".Land" plus a tab was always appended, so a trailing tab exists and is
                    ' removed before the line break.
                    I = CADline.LastIndexOf(Chr(9))
                    CADline = CADline.Remove(I, 1) & vbCrLf

                    If Not Wiz1_IO.CADFilename = "" Then CADD.write(CADline)

                    ' Processes are parsed once, before the loop, for use by AssignProcess on
                    ' every part.
                    Call ParseProcess()

                    'Progress Bar
                    For Each LItem In LItems
                        Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts + 1
                        ' Percent done against n. A skipped part lowers both n and the count, so
                        ' with 4 rows where the first fails, the rest show 33, 67 and 100.
                        ProgressBar1.Value = 100 * (Wiz1_IO.NumberOfParts / n)

                        'Retrieve ListView Data
                        ZENVEREXComponent = LItem.SubItems(CompIndex).Text

                        ' A part that can't be extracted is left out of the files and the counts,
                        ' and the loop moves on to the next row.
                        Call ExtractZENVEREXPart()
                        If FatalError Then
                            n = n - 1
                            Wiz1_IO.NumberOfParts = Wiz1_IO.NumberOfParts - 1
                            GoTo NextLoop1
                        End If

                        'Put the data into CHPA, then use CompName and LandPattern to recreate
                        'it manually and check if process has changed
                        Call AssignProcess()


                        ' The environment is applied before calculating, and CalculateEnabled is
                        ' set True here so Calculate runs for each part.
                        Call SetEnvironment()
                        CalculateEnabled = True
                        Call Calculate()


                        Dim Processname As String = LItem.SubItems(LandIndex).Text
                        ' The last character of the land pattern column is replaced by the
                        ' environment value, e.g. text "XYZ1" with environment "A" gives "XYZA";
                        ' the same name is used for the part.
                        Wiz.AsciiDecalName = Processname.Remove(Processname.Length - 1, 1) & CC.Environment
                        Wiz.AsciiPartName = Wiz.AsciiDecalName
                        ' Cleared before each wizard run, so the decal text written next belongs
                        ' only to this part.
                        Wiz.txtDecal = ""

                        Call Wiz.CHPAWizard()

                        If Not Wiz1_IO.TargetSystem = "" Then fsPFN.write(Wiz.txtDecal)

                        ' The CAD line's first field is the encrypted component from Wiz, not the
                        ' raw ListView text.
                        PartNumber = Utils.EncryptComponent(Wiz.ZENVEREXComponent, Utils.ComponentPW)

                        'Make CAD Data File Line
                        CADline = PartNumber & Chr(9) & Wiz.ZENVEREXProcess & Chr(9) & Wiz.ZENVEREXLand & Chr(9)

                        ' Uses the same exclusions as the header loop so fields line up with
                        ' headers; the land pattern column gets the generated decal name instead
                        ' of the row's text.
                        For I = 0 To ListView1.Columns.Count - 1
                            AttribName = ListView1.Columns.Item(I).Text.Trim
                            If Not AttribName.ToUpper = ".COMPONENT" And
                                Not AttribName.ToUpper = ".PROCESS" And
                                Not AttribName.ToUpper = ".LAND" Then
                                If Not I = LandIndex Then
                                    CADline = CADline & LItem.SubItems(I).Text & Chr(9)
                                Else
                                    CADline = CADline & Wiz.AsciiDecalName & Chr(9)
                                End If
                            End If
                        Next I

                        'Store the Part number in
                        If Not Wiz1_IO.TargetSystem = "" Then
                            ' With one attribute set, UpdatePart builds the part-type text written
                            ' to fsDFN.
                            Wiz.NoAttributes = 1
                            Call Wiz.UpdatePart()
                            fsDFN.write(Wiz.txtPartType)
                        End If
                        If Not Wiz1_IO.CADFilename = "" Then
                            ' Drops the trailing tab the loop always leaves after the fixed fields
                            ' or last column.
                            I = CADline.LastIndexOf(Chr(9))
                            CADline = CADline.Remove(I, 1)
                            CADline = CADline & vbCrLf
                            CADD.write(CADline)
                        End If

' Skipped parts jump here, so nothing is written for them.
NextLoop1:
                    Next
                    Me.Refresh()
                    ProgressBar1.Visible = False

                    'Close the Decal and Part Files
                    If Not Wiz1_IO.CADFilename = "" Then CADD.close()
                    ' Both files get an *END* marker and are closed before Translate runs on them.
                    If Not Wiz1_IO.TargetSystem = "" Then
                        fsPFN.write("*END*")
                        fsDFN.write("*END*")
                        fsPFN.close()
                        fsDFN.close()
                        Call Wiz1_IO.Translate()
                    End If
                    ' Steps over the error handler on success.
                    GoTo BatchDone
BatchError:
                    Call Mess.MessageErrorFileSave()
                    ' Resume clears the error and continues into the shared cleanup.
                    Resume BatchDone
BatchDone:

                    ' Errors in cleanup are ignored so the cursor, progress bar and wizard button
                    ' are always restored.
                    On Error Resume Next
                    Call SetUpForSearch()
                    ListView1.Select()
                    Me.Cursor = System.Windows.Forms.Cursors.Default : ProgressBar1.Visible = False

                    'Still can use the toolbar, i.e., the Preferred button
                    ToolBarButtonWizard.Enabled = True

                Else
                    RaiseEvent OpenCHPAWizard() 'Display Wizard dialog
                End If

            Case 3 'Q & A Button
                RaiseEvent CHPAWeb()

            Case 4 'Separator
                Exit Sub

            ' After preferences close, the library list is rebuilt and processes reparsed, since
            ' the settings may have changed.
            Case 5 'Properties Button
                RaiseEvent OpenCHPAPref() 'Display Property Dialog

                'Add the extra library if needed
                Call SelectLibrary()
                ParseProcess()
                If FatalError Then Exit Sub
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Prefixes "LibFile=" and "CHPALib=" are stripped first. Because "Select a library" sits at
    ''' index 0, the Nth non-empty piece lands at index N: "a;;b" with CHPALib "b" gives items
    ''' placeholder, a, b and T=2. A match also sets OldSearchStr to "@".
    ''' </summary>
    Public Sub SelectLibrary()
        'This module selects the libraries listed in LibFiles

        Dim LibFiles As String = MainForm1.SessionLibFiles.Replace("LibFile=", "")
        Dim CHPALib As String = MainForm1.CHPAlib.Replace("CHPALib=", "")
        ' ';' splits the list, and empty pieces are never added. If no piece matches
        ' CHPALib, T stays 0 and the "Select a library" entry is selected.
        Dim sep As Char() = {";"c}
        Dim I As Integer = 0
        Dim T As Integer = 0
        Dim [Lib] As String
        Dim InputArray As String() = LibFiles.Split(sep)
        Dim LibEnumerator As IEnumerator = InputArray.GetEnumerator()

        'Removes existing items first
        ComboBoxLibrary.Items.Clear()
        ComboBoxLibrary.Items.Add("Select a library")


        While LibEnumerator.MoveNext
            [Lib] = LibEnumerator.Current.ToString
            If Not [Lib] = "" Then
                I = I + 1 'Increment id number
                ComboBoxLibrary.Items.Add(LibEnumerator.Current)
                If [Lib] = CHPALib Then
                    T = I
                    OldSearchStr = "@"
                End If
            End If
        End While
        ' Enableload is off during the selection and always set True afterward, whatever its
        ' earlier value.
        Enableload = False
        ComboBoxLibrary.SelectedIndex = T
        Enableload = True
    End Sub


#Region " Control Events for TabControl and ComboBox"

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click

        ' The Components tab selects component-on-top view; any other tab selects land-on-top
        ' view.
        If TabControl1.SelectedTab Is TabPageComp Then RadioButtonCompTop.Checked = True Else RadioButtonLandTop.Checked = True

    End Sub

    ''' <summary>
    ''' All second-lead fields are hidden first, then index 2 shows W2 and X2 and index 3 shows the
    ''' full through-hole set; other indices keep them hidden. Pin 1 defaults to the side with
    ''' PinsL1 "0", and through-hole sets pin 1 on top with PinsL1 "1". The list is cleared and
    ''' Reset runs for every change.
    ''' </summary>
    Private Sub ComboBoxLeadStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLeadStyle.SelectedIndexChanged
        CalculateEnabled = False

        RadioButtonPin1Side.Checked = True
        txtPinsL1.Text = "0"

        LabelT2.Visible = False : TextBoxT2min.Visible = False : TextBoxT2max.Visible = False
        LabelW2.Visible = False : TextBoxW2min.Visible = False : TextBoxW2max.Visible = False
        LabelC2.Visible = False : txtC2.Visible = False
        LabelX2.Visible = False : txtX2.Visible = False
        LabelY2.Visible = False : txtY2.Visible = False
        LabelG2min.Visible = False : txtG2min.Visible = False
        LabelZ2max.Visible = False : txtZ2max.Visible = False
        LabelGYmin.Visible = False : txtGYmin.Visible = False

        If ComboBoxLeadStyle.SelectedIndex = 2 Then 'fan out lead
            LabelW2.Visible = True : TextBoxW2min.Visible = True : TextBoxW2max.Visible = True
            LabelX2.Visible = True : txtX2.Visible = True

        ElseIf ComboBoxLeadStyle.SelectedIndex = 3 Then 'through-hole
            'set pin 1 side on top and disable the pin 1 side change
            RadioButtonPin1Top.Checked = True
            txtPinsL1.Text = "1"

            LabelT2.Visible = True : TextBoxT2min.Visible = True : TextBoxT2max.Visible = True
            LabelW2.Visible = True : TextBoxW2min.Visible = True : TextBoxW2max.Visible = True
            LabelC2.Visible = True : txtC2.Visible = True
            LabelX2.Visible = True
            LabelY2.Visible = True : txtX2.Visible = True : txtY2.Visible = True
            LabelG2min.Visible = True : txtG2min.Visible = True
            LabelZ2max.Visible = True : txtZ2max.Visible = True
            LabelGYmin.Visible = True : txtGYmin.Visible = True
        End If

        ListView1.Clear() ' (clean listview when user change lead style)
        Reset()
    End Sub
#End Region

#Region " Code to react to User Changing Component Parameters"

    Private Sub ComboBoxFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxFamily.SelectedIndexChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxSeries_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPitch.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxPinsL2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsL2.TextChanged
        ' Only a numeric value with lead style 2 changes W1's visibility: 2 hides it, any other
        ' number shows it. Other cases leave it as it was, and ComponentChanged always runs.
        If IsNumeric(TextBoxPinsL2.Text) And ComboBoxLeadStyle.SelectedIndex = 2 Then
            If CInt(TextBoxPinsL2.Text) = 2 Then 'when there is only two pins on the component, there's only one land pattern, so 
                'the LDz value is W1.
                LabelW1.Visible = False
                TextBoxW1min.Visible = False
                TextBoxW1max.Visible = False
            Else 'otherwise, there are two land pattern, so the LD0 and LDn values are W1
                LabelW1.Visible = True
                TextBoxW1min.Visible = True
                TextBoxW1max.Visible = True
            End If
        End If

        Call ComponentChanged()
    End Sub

    Private Sub TextBoxPinsTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPinsTotal.TextChanged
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

    Private Sub TextBoxT1min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT1min.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxT1max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT1max.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxW1min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW1min.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxW1max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW1max.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxT2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT2min.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxT2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxT2max.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxW2min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2min.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxW2max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxW2max.TextChanged
        Call ComponentChanged()
    End Sub

    Private Sub TextBoxHmax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHmax.TextChanged
        Call ComponentChanged()
    End Sub

    ''' <summary>
    ''' Any edit makes the old land pattern invalid, so it is reset and the settings, environment
    ''' and Calculate controls are disabled. InputFromLocalSearch is cleared, and OK is enabled when
    ''' component entry is locked, or when it is open under the calculator option.
    ''' </summary>
    Public Sub ComponentChanged()
        Call ResetLandPattern() 'Reset Land Pattern

        'Enable Reset Button
        ButtonReset.Enabled = True
        InputFromLocalSearch = False  'User can not add this part to their library
        'Enable OK Button
        If PanelComponent1.Enabled Then
            If MainForm1.OptionCalculator Then ButtonOK.Enabled = True
        Else
            ButtonOK.Enabled = True
        End If

        'Alsos disable "Calculate"
        GroupBoxSettings.Enabled = False
        GroupBoxEnvironment.Enabled = False
        ComboBoxEnvironment.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub
#End Region

#Region " Code for Reset button "
    Private Sub ButtonDemo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDemo.Click
        ' The view layout is set up before the demo runs.
        SetUpForView()
        Demo()
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonReset.Click
        Reset()
    End Sub
#End Region

End Class
