Imports System.Drawing.Printing
Imports System.IO

Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleMessages
Imports ELMEDEX.ModuleWizard
Imports ELMEDEX.ModuleTwoPinCalc
Imports ELMEDEX.Wiz1_IO
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleWizard.Wizard
Imports ELMEDEX.ModuleTwoPinCalc.TwoPinCalc

Partial Public Class Chip
  Inherits System.Windows.Forms.Form


  Private Sub Chip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '##ModelId=3A9D1FC50379
        'This sub is called when the form is first loaded

        Dim i As Integer
        CalculateEnabled = False
        SetUpForView()
        Me.Show()

        ProgressBar1.Visible = False  ' Progress bar used for the batch build
        ' Multiple selection, and so the batch build, is only possible in this version.
        If MainForm1.ZENVEREXVersion = True Then
            ListView1.MultiSelect = True
        Else
            ListView1.MultiSelect = False
        End If
        ToolBarButtonPref.Enabled = False ' Disable the Pref button until the window is shown
        ButtonDemo.Visible = False  ' Will be made visible when the window is shown
        ' The arrays are 1-based with slot 0 unused: for 5 columns they span 0 to 5 and slots 1 to
        ' 5 are filled.
        ReDim Attributes(0 To ListView1.Columns.Count)
        ReDim Values(0 To ListView1.Columns.Count)
        ReDim ColumnText(0 To ListView1.Columns.Count)
        NumberofAttributes = ListView1.Columns.Count

        For i = 0 To ListView1.Columns.Count - 1
            Attributes(i + 1) = ListView1.Columns.Item(i).Text.ToUpper
            ColumnText(i + 1) = ListView1.Columns.Item(i).Text

        Next i
        SelectLibrary()   ' Initialize the library list

        PlotEnabled = False     ' When set to false, the Sub PlotCurve will do nothing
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
        PlotEnabled = True  ' Reset the flag to allow plotting
        Enableload = True   ' Reset the flag to allow the Plot Curve to run normally
        TabControl1.Enabled = True
        Reset()

        If MainForm1.InputFromSearch = True Then
            If FatalError = True Then
                ' The form is hidden, but the rest of the setup still runs.
                Me.Hide()
            End If
            GroupBoxComponent.Enabled = False
            GroupBoxSettings.Enabled = False
            GroupBoxEnvironment.Enabled = False
            ComboBoxEnvironment.Enabled = False
                ' An empty result means the land pattern agrees with the library; any text is
                ' shown to the user.
                Dim LandDifference As String = VerifyChip()
                If LandDifference <> "" Then
                    MessageLandDifference(SWVersion, BuildDate, LandDifference)
                End If
        Else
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
                ToolBarButtonPref.Enabled = True    ' Enable the Pref button
                ButtonDemo.Visible = True   ' Make the Open Blank button visible
            End If
        End If
    End Sub

    Private Sub Chip_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Look to see if the file has changed while in the background.
        Const FileChanged As Integer = 1
        ' An empty PFileName means no library is loaded, so there is nothing to watch.
        If PFileName <> "" Then
            If CheckFileStatus(PFileLastWriteTime, PFileName) = FileChanged Then
                If GroupBoxSearch.Visible = True Then
                    Dim msg As String
                    Dim MessageBoxOptions As MsgBoxResult
                    msg = "File " & PFileName & " has changed." & vbCrLf & "Would you like to re-load this file?"
                    MessageBoxOptions = MsgBox(msg, MsgBoxStyle.YesNo)
                    If MessageBoxOptions = MsgBoxResult.Yes Then
                        ClearInputs()
                        GetSearchStr()
                        If FatalError = True Then
                            Exit Sub
                        End If
                        ' Keeping the old string equal to the new one stops the next Search click
                        ' from searching again.
                        OldSearchStr = NewSearchStr
                        GoSearch()
                    End If
                End If
            End If
        End If
    End Sub
  Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
    Select Case ToolBar1.Buttons.IndexOf(e.Button)
      Case 0
        ' A print error jumps to PrintFailed, which reports it, and a normal print falls through to
        ' it as well, so Home() runs either way; only Cancel skips it.
        On Error GoTo PrintFailed

        ' Margins are in hundredths of an inch, in the order left, right, top, bottom: 1.5 inches
        ' on the left, a quarter inch elsewhere.
        Dim Margins As New Printing.Margins(150, 25, 25, 25)

        PrintDocument1.DefaultPageSettings.Margins = Margins
        PrintDocument1.DefaultPageSettings.Landscape = False
        PrintDocument1.DefaultPageSettings.Color = False
        PrintPreviewDialog1.Document = PrintDocument1
        PageNumber = 0  ' Initialize the print pages counter

        ' The properties of the PrintDocument define the height, width and margins of the print document.

        PageSetupDialog1.PageSettings = PrintDocument1.DefaultPageSettings
        ' To Define the Margins set the DefaultPageSettings.Margins property before calling the dialog.
        Dim result As System.Windows.Forms.DialogResult
        result = PageSetupDialog1.ShowDialog()
        If result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        ' Copy back whatever the user chose in the setup dialog before printing.
        PrintDocument1.DefaultPageSettings = PageSetupDialog1.PageSettings
        PrintDocument1.Print()
PrintFailed:
        If Err.Number <> 0 Then MsgBox("Printing failed." & vbCrLf & Err.Description, MsgBoxStyle.Exclamation)
        Home()
      Case 1

      Case 2
        If MainForm1.BuildBatch = True Then
          ' Launch the Wizard and Build the Footprints of the selected items
          LItems = ListView1.SelectedItems
          Messages.MessageWizBatch()

          Dim CADFileObj, DecalFileObj, PartTypeFile As Object
          Dim WizardCADDataLine As String
          Dim PartStr As String

          Wiz1_IO.dfltAssyTextH = 0 ' Don't need assembly labels with Batch build.

          ' Fire an event that the Wizard is opened
          RaiseEvent OpenCHPWizard()
          Me.Activate()   ' Give the form the focus back

          ' Nothing has been created or changed yet, so leaving here needs no cleanup.
          If MainForm1.SaveBatch = False Then
            Exit Sub
          End If

          Wizard.PartFileName = PFileName

          ' Open new files for Decal file and part Type file

          On Error GoTo SaveErrors ' A failure while creating or writing the files is reported and skips to the cleanup

          If TargetSystem <> "" Then
            Dim objFSO15, objFSOa As Object
            objFSO15 = CreateObject("scripting.filesystemobject")
            objFSOa = CreateObject("scripting.filesystemobject")
            ' Passing True overwrites an existing file of the same name.
            PartTypeFile = objFSOa.createtextfile(Wiz1_IO.PartFilename, True)
            DecalFileObj = objFSO15.createtextfile(DecalFilename, True)
            'Lets write the file headers
            DecalFileObj.write(Wizard.DecalFileHeader)
            PartTypeFile.write(Wizard.PartTypeFileHeader)
          End If

          If CADFilename <> "" Then
            Dim objFSO16 As Object
            objFSO16 = CreateObject("scripting.filesystemobject")
            CADFileObj = objFSO16.createtextfile(CADFilename, True)
            CADFileObj.writeline(Wizard.CADDataFileHeader4)
          End If

          Cursor = Cursors.WaitCursor ' Show the hourglass while the parts are built
          ProgressBar1.Visible = True

          Dim numParts As Integer
          numParts = LItems.Count
          NumberOfParts = 0   ' Initialize this to 0
          ' SET UP THE LINE TO WRITE INCLUDING .COMPONENT, .PROCESS and .LAND. ON THE BUILD CAD File, go thru list of columns
          Dim LandColumn As Integer = -1
          Dim ComponentColumn As Integer = -1
          Dim ProcessColumn As Integer = -1

          Dim j As Integer
          Dim ColumnSearchText As String

          ' A column that is not found keeps the index -1.
          For j = 0 To ListView1.Columns.Count - 1
            ColumnSearchText = ListView1.Columns.Item(j).Text
            If ColumnSearchText.ToUpper = ".COMPONENT" Then
              ComponentColumn = j
            ElseIf ColumnSearchText.ToUpper = ".PROCESS" Then
              ProcessColumn = j
            ElseIf ColumnSearchText.ToUpper = "LAND PATTERN" Then
              LandColumn = j
            End If
          Next

          If ComponentColumn > -1 Then
            WizardCADDataLine = ".Component" & vbTab
          End If

          WizardCADDataLine = WizardCADDataLine & ".Process" & vbTab
          ' The header always starts with .Land, and every data line starts with three fields
          ' (component, process, land); keep these two in step.
          WizardCADDataLine = WizardCADDataLine & ".Land" & vbTab

          ' Add the remaining columns to the header line
          For j = 0 To ListView1.Columns.Count - 1
            ColumnSearchText = ListView1.Columns.Item(j).Text
            If ColumnSearchText.ToUpper <> ".COMPONENT" And ColumnSearchText.ToUpper <> ".PROCESS" And ColumnSearchText.ToUpper <> ".LAND" Then
              WizardCADDataLine = WizardCADDataLine & ColumnSearchText & vbTab
            End If

          Next j
          ' Finally, to delete last tab character, to prepare for file write
          j = WizardCADDataLine.LastIndexOf(ControlChars.Tab) ' Go to final tab
          ' The header was built with a tab after every field; removing the last one leaves
          ' tab-separated fields closed by CRLF.
          WizardCADDataLine = WizardCADDataLine.Remove(j, 1) & vbCrLf   ' Add return & line feed at end of line
          If CADFilename <> "" Then
            CADFileObj.write(WizardCADDataLine)
          End If


          ParseProcess()

      For Each LItem In LItems    ' Loop for number of selections
        NumberOfParts = NumberOfParts + 1
        ' Progress in percent, e.g. part 3 of 4 gives CInt(100 * 0.75) = 75. Because a failed part
        ' also lowers numParts, the bar still ends at 100: with 4 parts and the second failing,
        ' the values run 25, 50, 67, 100.
        ProgressBar1.Value = CInt(100 * (NumberOfParts / numParts))
        ZENVEREXComponent = LItem.SubItems(ComponentColumn).Text

        ExtractZENVEREXPart()
        ' A failed part is dropped from both counters, so NumberOfParts ends as the count of built
        ' parts.
        If FatalError = True Then   ' Issue has already been displayed to the user if this is true
          numParts = numParts - 1
          NumberOfParts = NumberOfParts - 1   ' Assume we are going on to next part
        Else

        AssignProcess()
        SetEnvironment()
        ' Calculate runs only with CalculateEnabled set, which starts False at form load.
        CalculateEnabled = True
        Calculate()

        Dim LandPattern As String = LItem.SubItems.Item(LandColumn).Text
        ' The last character of the land pattern name is replaced by the environment, so the name
        ' must not be empty, or Remove(-1, 1) throws.
        AsciiDecalName = LandPattern.Remove(LandPattern.Length - 1, 1) & TwoPinCalc.Environment
        AsciiPartName = AsciiDecalName
        txtDecal = ""  ' The 2D CAD graphic to be written

        Call CHPWizard()    ' Build the decal

        If TargetSystem <> "" Then
          DecalFileObj.write(txtDecal)   ' Write the decal to the file
        End If

        ' The component name is written to the CAD data file encoded with ComponentPW, not as
        ' plain text.
        PartStr = EncryptComponent(Wizard.ZENVEREXComponent, ComponentPW)
        ' ---Start ".Component" column, then the process and the land pattern output
        WizardCADDataLine = PartStr & vbTab & Wizard.ZENVEREXProcess & vbTab & Wizard.ZENVEREXLand & vbTab

        ' Add the remaining columns of the selected item
        For j = 0 To ListView1.Columns.Count - 1
          ColumnSearchText = ListView1.Columns.Item(j).Text.Trim
          If ColumnSearchText.ToUpper <> ".COMPONENT" And ColumnSearchText.ToUpper <> ".PROCESS" And ColumnSearchText.ToUpper <> ".LAND" Then
            ' The land pattern column is written with the generated decal name, not the library
            ' value, so each data line refers to the decal written in this batch.
            If j = LandColumn Then
              ' Add the land name
              WizardCADDataLine = WizardCADDataLine & AsciiDecalName & vbTab
            Else
              WizardCADDataLine = WizardCADDataLine & LItem.SubItems(j).Text & vbTab
            End If
          End If
        Next j
        If TargetSystem <> "" Then
          NoAttributes = 1
          UpdatePart()
          PartTypeFile.write(Wizard.txtPartType)
        End If

        ' Delete the last tab, add line feed.
        If CADFilename <> "" Then
          j = WizardCADDataLine.LastIndexOf(ControlChars.Tab) ' Go to final tab
          WizardCADDataLine = WizardCADDataLine.Remove(j, 1)
          WizardCADDataLine = WizardCADDataLine & vbCrLf
          CADFileObj.write(WizardCADDataLine) ' Write the line to the file with line returns
        End If
        End If

      Next LItem
          ProgressBar1.Visible = False

          Me.Refresh()


          If CADFilename <> "" Then
            CADFileObj.close()   ' Close the file before the translator attempts to read it
          End If


          If TargetSystem <> "" Then
            ' The *END* trailers must be written before closing, and both files must be closed
            ' before Translate reads them.
            DecalFileObj.write("*END*")
            PartTypeFile.write("*END*")
            DecalFileObj.close()
            PartTypeFile.close()
            Translate()
          End If
          GoTo 2
SaveErrors:
          MessageErrorFileSave()
          Resume 2

2:
          ' The cleanup below always runs, even if one of its steps fails.
          On Error Resume Next
          SetUpForSearch()
          ListView1.Select()

          Cursor = Cursors.Default           ' Return the cursor to regular when completed
          ProgressBar1.Visible = False
          ToolBarButtonWizard.Enabled = True
        Else
          RaiseEvent OpenCHPWizard()
        End If
      Case 3

        RaiseEvent CHPWeb()
      Case 4

      Case 5
        ' The library list and the process data are reloaded after the preferences dialog closes.
        RaiseEvent OpenCHPPref()
        SelectLibrary()
        ParseProcess()
        If FatalError = True Then Exit Sub

    End Select
  End Sub

  Public Sub SelectLibrary()

    Dim seps() As Char
    Dim SessionFiles, FileName As String
    Dim I, SelIntLib As Integer
    SessionFiles = MainForm1.SessionLibFiles.Replace("LibFile=", "")
    ' The prefix is stripped so the configured library compares equal to a listed file name.
    FileName = MainForm1.CHPlib.Replace("CHPLib=", "")
    seps = {";"c}
    I = 0
    SelIntLib = I   ' Set the default to 0 entry of the list
    ComboBoxLibrary.Items.Clear()
    ComboBoxLibrary.Items.Add("Select a library")
    ' Entries are separated by ";", and empty entries are not listed; entry 0 of the
    ' combo is always the "Select a library" placeholder.
    For Each Lin As Object In SessionFiles.Split(seps)
      SessionFiles = Lin.ToString
      If (SessionFiles <> "") Then
        I = I + 1
        ComboBoxLibrary.Items.Add(Lin)

        If SessionFiles = FileName Then
          SelIntLib = I
          OldSearchStr = "@"  ' Make the string not an empty string so that search will not be activated when the DropDown List is changed by the program
        End If
      End If
    Next
    ' SelectedIndexChanged returns at once while Enableload is False, so setting the default
    ' library here does not start a search.
    Enableload = False
    ComboBoxLibrary.SelectedIndex = SelIntLib
    Enableload = True

  End Sub
  Private Sub TabControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Click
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
    MainForm1.ZENVEREXComponent = ""  ' Clear Component name
    Reset()
  End Sub
  Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click

    '##ModelId=3A9D1FC5035D

    Enableload = False  ' Do not activate item selection until GetOnePart routine is complete.
    SetUpForSearch()
    ResetProcess()      ' Reset the sub so that the Chip Tab Process Tab information will be grabbed
    If MainForm1.OptionCalculator = False Then
      PanelComponent.Enabled = False
    End If

    ' Index 0 is the placeholder and -1 is no selection, so no search is made and only the preview
    ' is updated.
    If ComboBoxLibrary.SelectedIndex <= 0 Then GoTo The_End

    ' The next lines set the constraints for the search
    OldSearchStr = NewSearchStr ' Set the old search string
    GetSearchStr()  ' Get the search constraints ... set the NewSearchStr
    If FatalError = True Then    ' An error has occured
      Enableload = True
      Exit Sub
    End If


    ' Search again when the constraints, the library or the file on disk changed (1 means
    ' changed), or when no library was searched yet; otherwise reselect the last land pattern in
    ' the current list.
    If OldSearchStr <> NewSearchStr Or LastLibIndex <> ComboBoxLibrary.SelectedIndex Or LastLibIndex = -1 _
      Or CheckFileStatus(PFileLastWriteTime, PFileName) = 1 Then
      OldSearchStr = NewSearchStr   ' Set the old to the new
      ListView1.Items.Clear()

      GoSearch()  ' Search is actually done here

    Else
      Dim i As Integer
      For i = 0 To ListView1.Items.Count - 1
        ' Search to see that the cell contains the correct item
        If ListView1.Items.Item(i).SubItems(LandNameColumn).Text = SearchLandName Then
          ListView1.Items.Item(i).Selected = True
          LItem = ListView1.Items.Item(i)
          GetOnePart()
          Exit For
        End If
      Next
    End If
    ListView1.Select()
The_End:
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
    ' GetSearchStr returns at once while FatalError is set, so clicking the library list clears it
    ' to allow a new attempt.
    FatalError = False
  End Sub
  Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
    ' Initiate a search when the library is changed

    If Enableload = False Then Exit Sub ' The list is being changed by the program
    ' Choosing the placeholder clears PFileName, which stops the file-change check on activation.
    If ComboBoxLibrary.SelectedIndex = 0 Then
      ListView1.Clear()
      PFileName = ""
      Exit Sub
    End If

    GetSearchStr()
    If FatalError = True Then
      Exit Sub
    End If
    OldSearchStr = NewSearchStr
    GoSearch()

  End Sub
  Public Sub GetSearchStr()
    ' This sub builds the search string.
    If FatalError = True Then
      Exit Sub
    End If
    FatalError = False

    ' Go get the table
    txtMsg = ComboBoxLibrary.SelectedItem.ToString

    If IO.File.Exists(txtMsg) = False Then   ' Check for the existence of the file.
      MessageFileNotFound(txtMsg)
      FatalError = True
      ' If this raises SelectedIndexChanged again, the nested GetSearchStr returns at once because
      ' FatalError is already set.
      ComboBoxLibrary.SelectedIndex = LastLibIndex
      Exit Sub
    End If
    ' The values are joined with no separator; the result is only compared for equality with
    ' OldSearchStr, e.g. family 2, Lmin "1", Lmax "2", rest empty gives "212".
    NewSearchStr = ComboBoxFamily.SelectedIndex.ToString & vbTab & TextBoxLmin.Text & vbTab & TextBoxLmax.Text & vbTab & TextBoxTmin.Text & vbTab & TextBoxTmax.Text & vbTab & TextBoxWmin.Text & vbTab & TextBoxWmax.Text & vbTab & TextBoxHmax.Text

  End Sub
  Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
    SetUpForView()

  End Sub
  Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
    OK()
  End Sub
  Public Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListView1.KeyDown
    If e.KeyCode = Keys.Enter Then OK()

  End Sub
  Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
    Dim i, j As Integer

    For i = 0 To ListView1.Columns.Count - 1
      j = e.Column
      If j = i Then
        ' Sort the items by this column.
        ListViewColumn = i
        ' ListViewColumn is set before the sorter is assigned, because assigning
        ' ListViewItemSorter sorts the items at once.
        ListView1.ListViewItemSorter = New ListSorter()
        ListView1.Sorting = SortOrder.Ascending
      End If
    Next

    ListView1.ListViewItemSorter = Nothing
  End Sub
  Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
    ' The web button stays disabled unless the selected part has a non-empty link.
    ToolBarButtonWeb.Enabled = False
    If Enableload = False Then   ' Used to prevent the selection routine from activating so that the OldSelection is not reset
      Exit Sub
    End If

    Dim l As Integer   ' Used to count the number of selections
    LItems = ListView1.SelectedItems
    l = 0
    For Each LItem In LItems
      l = l + 1
    Next
    ' BuildBatch is True only for a multiple selection; the Wizard button then builds all selected
    ' parts, otherwise it only opens the wizard.
    MainForm1.BuildBatch = False
    If l = 1 Then
      txtPreview = ""
      ' After the loop above, LItem holds the single selected item, which GetOnePart reads.
      GetOnePart()
    ElseIf l > 1 Then
      ButtonOK.Enabled = False    ' Disable the OK button versus MultiSelect
      ToolBarButtonWizard.Enabled = True    ' Enable the Wizard button
      MainForm1.BuildBatch = True
      txtPreview = "Multiple Selection"
      PreviewGraphic()
    End If
  End Sub
  Public Sub GetOnePart()
    Dim j As Integer    ' Used to decode which ListView1 items are what
    Dim ColumnSearchText As String
    Dim ZENVEREXLandName As String
    ' Columns are matched by header text, ignoring case, so the column order in the library may
    ' vary.
    For j = 0 To ListView1.Columns.Count - 1
      ColumnSearchText = ListView1.Columns.Item(j).Text

      If ColumnSearchText.ToUpper = ".COMPONENT" Then
        ZENVEREXComponent = LItem.SubItems(j).Text
      ElseIf ColumnSearchText.ToUpper = ".PROCESS" Then
        ZENVEREXProcess = LItem.SubItems(j).Text
      ElseIf ColumnSearchText.ToUpper = ".LAND" Then
        ZENVEREXLandName = LItem.SubItems(j).Text
      ElseIf ColumnSearchText.ToUpper = "LAND PATTERN" Then
        SearchLandName = LItem.SubItems(j).Text
        LandNameColumn = j
      ElseIf ColumnSearchText.ToUpper = "ON-LINE-LINK" Then
        MainForm1.dataLink = LItem.SubItems(j).Text
        If MainForm1.dataLink <> "" Then
          ToolBarButtonWeb.Enabled = True
        End If
      End If

    Next
    ExtractZENVEREXPart()
    If FatalError = True Then Exit Sub
    ExtractZENVEREXProcess()

    If FatalError = True Then Exit Sub

    InputFromLocalSearch = True    ' Set to true so that the buttons will be disabled and calculate will not change the part name in the list box
    MainForm1.ZENVEREXLand = ZENVEREXLandName  ' Set the land name to the one retrieved off the list.
    FirstDraw()

    Me.Refresh()

  End Sub

End Class
