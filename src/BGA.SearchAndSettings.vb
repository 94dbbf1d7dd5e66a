' Handles the BGA form's library search, part selection and pin-map editing, and drives
' recalculation and redrawing. The search button reruns a search only when a key changes: the key
' is a tab-joined snapshot of the size inputs, the chosen library file, and that file's write
' status. Picking one list row reads named columns and hands the component and process strings to
' BGACalc for parsing. The parsed results fill the text boxes and the BGArray ball map. OK edits
' BGArray one pin or one rectangle at a time, then runs the settings check, Calculate, Plot and
' DrawObject in that order. The Enableload, FatalError, EntryOK, CalculateEnabled, PlotEnabled and
' EnableFirstDraw flags are shared across handlers to silence events raised by code and to stop a
' chain after a failure.
#Region " Imports "

Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Data
Imports System.Environment
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports ELMEDEX.ModuleUtility.Utilities

#End Region

Partial Public Class BGA
    Inherits System.Windows.Forms.Form

#Region " Local/Library Search "
    ''' <summary>
    ''' Turns Enableload off so the combo box and list handlers ignore selections made in code
    ''' during the search; both exit paths below turn it back on.
    ''' </summary>
    Private Sub ButtonBGASearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click
        Enableload = False
        SetUpForSearch()
        ResetProcess()
        ' PanelComponent1 is disabled while searching only when MainForm1.OptionCalculator is
        ' False.
        If MainForm1.OptionCalculator = False Then
            PanelComponent1.Enabled = False
        End If
        ' Index 0 of the library combo means no library; ComboBoxLibrary_SelectedIndexChanged
        ' handles that index by clearing the list.
        If ComboBoxLibrary.SelectedIndex > 0 Then
            ' Keeps the previous key before GetSearchStr rebuilds NewSearchStr from the current
            ' inputs, so the two can be compared.
            OldSearchStr = NewSearchStr
            GetSearchStr()
            If FatalError Then Enableload = True : Exit Sub

            ' Reruns the search when the input key differs, another library is chosen, no library
            ' has been searched yet (LastLibIndex -1), or CheckFileStatus returns 1 for the stored
            ' file name and write time.
            If (OldSearchStr <> NewSearchStr) Or (LastLibIndex <> ComboBoxLibrary.SelectedIndex) Or (LastLibIndex = -1) Or (CheckFileStatus(PFileLastWriteTime, PFileName) = 1) Then
                OldSearchStr = NewSearchStr
                ListView1.Items.Clear()
                GoSearch()
            Else
                'No need to run the search again
                Dim r As Integer
                ' Same search as last time: reselects the row whose land-pattern column matches
                ' the name GetOnePart saved, and reloads that part without searching again.
                For r = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(r).SubItems(LandNameColumn).Text = SearchLandName Then
                        ListView1.Items(r).Selected = True
                        LItem = ListView1.Items(r)
                        GetOnePart()
                        Exit For
                    End If
                Next r
            End If
            ListView1.Select()
        End If
        ' The preview shows placeholder text when no row ended up selected; otherwise the chosen
        ' part is drawn.
        If ListView1.SelectedItems.Count = 0 Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
        Else
            txtPreview = ""
            DrawObject()
        End If
        Enableload = True
    End Sub
    ''' <summary>
    ''' GetSearchStr returns at once while FatalError is set, so clicking the library list clears
    ''' the flag to let the next choice be checked again.
    ''' </summary>
    Private Sub ComboBoxLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.Click
        FatalError = False
    End Sub
    Private Sub ComboBoxLibrary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLibrary.SelectedIndexChanged
        ' Ignored while a search or the library browse changes the selection in code.
        If Enableload = False Then Exit Sub
        If ComboBoxLibrary.SelectedIndex = 0 Then
            ListView1.Clear()
            PFileName = ""
            Exit Sub
        End If
        GetSearchStr()
        If FatalError Then Exit Sub
        OldSearchStr = NewSearchStr
        GoSearch()
    End Sub

    ''' <summary>
    ''' Builds NewSearchStr, the key that decides whether a search must rerun, after checking that
    ''' the chosen library file exists. Does nothing while FatalError is already set.
    ''' </summary>
    Public Sub GetSearchStr()
        If FatalError Then Exit Sub
        FatalError = False
        Dim StrLibPath As String

        StrLibPath = ComboBoxLibrary.SelectedItem.ToString
        ' FatalError is set before the selection rolls back to LastLibIndex. The
        ' SelectedIndexChanged event raised by that rollback therefore stops at its FatalError
        ' check instead of searching.
        If File.Exists(StrLibPath) = False Then
            Messages.MessageFileNotFound(StrLibPath)
            FatalError = True
            ComboBoxLibrary.SelectedIndex = LastLibIndex
            Exit Sub
        End If

        ' Nine inputs joined by tabs. A change in any one of them makes the key differ, including
        ' the ball-type radio button rendered as "True" or "False".
        NewSearchStr = TextBoxRowPitch.Text & vbTab & _
                          TextBoxColumnPitch.Text & vbTab & _
                          CStr(RadioButtonCBalls.Checked) & vbTab & _
                          TextBoxRows.Text & vbTab & _
                          TextBoxColumns.Text & vbTab & _
                          TextBoxTotalBalls.Text & vbTab & _
                          TextBoxAref.Text & vbTab & _
                          TextBoxBref.Text & vbTab & _
                          TextBoxHmax.Text
    End Sub

    ''' <summary>
    ''' Lets the user pick a part list file. A file already in the combo is selected and searched; a
    ''' new one is appended and also added to MainForm1.SessionLibFiles.
    ''' </summary>
    Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
        OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Enableload = False
            Dim i As Integer
            ' Walks the entries by selecting each in turn, which is why Enableload is off: each
            ' selection would otherwise start a search.
            For i = 0 To ComboBoxLibrary.Items.Count - 1
                ComboBoxLibrary.SelectedIndex = i
                If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
                    GoSearch()
                    Enableload = True
                    Exit Sub
                End If
            Next i

            'A new Library has been chosen.  Add to combo list.
            ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
            ' The session list is a semicolon-separated string that grows by one entry per new
            ' library.
            MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
            ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
            GoSearch()
            Enableload = True
        End If
    End Sub

    Private Sub ButtonCloseSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCloseSearch.Click
        SetUpForView()
    End Sub

    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        OK()
    End Sub

    Public Sub ListView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            OK()
        End If
    End Sub

#End Region

#Region " Single and Multiple Part Selection "
    ''' <summary>
    ''' With one selected row the part is loaded. With several, batch mode is switched on and
    ''' single-part OK is disabled.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        ' The web button is turned off first; only GetOnePart turns it back on, and only when the
        ' row has a link.
        ToolBarButtonWeb.Enabled = False
        If Enableload = False Then Exit Sub
        LItems = ListView1.SelectedItems

        Dim count As Integer = 0
        ' The loop uses the form's LItem field as its variable. Afterwards LItem holds the last
        ' selected row, which is the one GetOnePart reads when exactly one row is selected.
        For Each LItem In LItems
            count = count + 1
        Next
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
    ''' <summary>
    ''' Finds values by header text, ignoring case, so column order in the list does not matter;
    ''' headers not listed here are ignored.
    ''' </summary>
    Public Sub GetOnePart()
        Dim col As Integer
        Dim ColumnName As String
        Dim LandPatternName As String

        For col = 0 To ListView1.Columns.Count - 1
            ColumnName = ListView1.Columns.Item(col).Text
            If ColumnName.ToUpper = ".COMPONENT" Then
                ZENVEREXComponent = LItem.SubItems(col).Text
            ElseIf ColumnName.ToUpper = ".PROCESS" Then
                ZENVEREXProcess = LItem.SubItems(col).Text
            ElseIf ColumnName.ToUpper = ".LAND" Then
                LandPatternName = LItem.SubItems(col).Text
            ElseIf ColumnName.ToUpper = "LAND PATTERN" Then
                SearchLandName = LItem.SubItems(col).Text
                ' Kept so the search button can later find the same row again by land-pattern
                ' name.
                LandNameColumn = col
            ElseIf ColumnName.ToUpper = "ON-LINE-LINK" Then
                MainForm1.dataLink = LItem.SubItems(col).Text
                If MainForm1.dataLink <> "" Then ToolBarButtonWeb.Enabled = True
            End If
        Next

        ' The process is parsed only after the component parsed, and the part is drawn only when
        ' both succeeded.
        ExtractZENVEREXPart()
        If FatalError = True Then Exit Sub
        ExtractZENVEREXProcess()
        If FatalError = True Then Exit Sub

        ' Marks the inputs as coming from a library row; OK uses this to skip AssignProcess and to
        ' reset the view.
        InputFromLocalSearch = True
        MainForm1.ZENVEREXLand = LandPatternName
        FirstDraw()
        Refresh()
    End Sub
    ''' <summary>
    ''' Passes the component string to BGACalc's BGA or LGA parser, chosen by
    ''' MainForm1.UseCalculator. Copies the parsed sizes into the text boxes and rebuilds BGArray as
    ''' the ball map.
    ''' </summary>
    Public Sub ExtractZENVEREXPart()
        Dim r As Integer
        Dim c As Integer

        Dim RowLetter As Integer

        Dim strRowLetter() As String
        Dim strBGArray() As String

        Dim i As Integer
        Dim iRow As Integer
        Dim iColumn As Integer
        Dim ix As Integer

        BGACalc.txtComponent = ZENVEREXComponent
        If MainForm1.UseCalculator = "BGA" Then
            BGACalc.ExtractBGAComponent()
        Else
            BGACalc.ExtractLGAComponent()
        End If
        On Error Resume Next
        ' On a parse error the form keeps its previous values, and FatalError stops GetOnePart.
        If BGACalc.ExtractError = True Then
            FatalError = True
            Messages.MessageErrCompParse(ListviewSelectedPart, BGACalc.txtComponent)
            Exit Sub
        End If
        FatalError = False
        CalculateEnabled = False
        EnableFirstDraw = True

        ' Row pitch comes from PitchB and column pitch from PitchA.
        TextBoxRowPitch.Text = BGACalc.PitchB.ToString("0.00#") ' IPC nominal standard
        TextBoxColumnPitch.Text = BGACalc.PitchA.ToString("0.00#") ' IPC nominal standard
        TextBoxBall.Text = BGACalc.BallNom.ToString("0.00")

        ' The ball-type radio buttons are set only for the BGA calculator; BallType 0 selects
        ' RadioButtonCBalls.
        If MainForm1.UseCalculator = "BGA" Then
            If BGACalc.BallType = 0 Then
                RadioButtonCBalls.Checked = True
            Else
                RadioButtonNCBalls.Checked = True
            End If
        End If

        RowCount = BGACalc.RowCount
        ColumnCount = BGACalc.ColumnCount

        TextBoxRows.Text = RowCount.ToString("0")
        TextBoxColumns.Text = ColumnCount.ToString("0")

        TextBoxAref.Text = BGACalc.Aref.ToString("0.00")
        TextBoxBref.Text = BGACalc.Bref.ToString("0.00")
        TextBoxHmax.Text = BGACalc.Hmax.ToString("0.00")

        ' Initialize ball presence and number arrays

        ReDim strRowLetter(RowCount)
        ' Row names use a two-part index: iRow runs 1 to 20 and then wraps, bumping the prefix
        ' index iColumn. Row 1 is RowNumber(0) & RowNumber(1), row 20 is RowNumber(0) &
        ' RowNumber(20), and row 22 is RowNumber(1) & RowNumber(2).
        iRow = 0
        iColumn = 0
        For r = 1 To RowCount
            iRow = iRow + 1
            If iRow > 20 Then
                iRow = 1
                iColumn = iColumn + 1
            End If
            strRowLetter(r) = MainForm1.RowNumber(iColumn) & MainForm1.RowNumber(iRow)
        Next r

        ' BGArray is 1-based and row-major, one entry per grid position. Cell (r, c) sits at (r -
        ' 1) * ColumnCount + c, so in a 3-column grid row 2 column 1 is entry 4. An empty string
        ' marks a position without a ball.
        ArraySize = RowCount * ColumnCount
        ReDim BGArray(ArraySize + 1)

        ' Set all the ball names in a list for maximum ball number.
        i = 0
        For r = 1 To RowCount
            For c = 1 To ColumnCount
                i = i + 1
                BGArray(i) = strRowLetter(r) & c.ToString("0")
            Next c
        Next r

        ' ZENVEREX Ball presence list
        strBGArray = BGACalc.strBGArray.Split(CChar("."))

        ' Clear the positions with no ball occupancy
        ix = 0
        ' The presence string is split on dots into counts, and each count is converted to Integer
        ' as the loop variable. The counts alternate between runs of empty positions and runs of
        ' occupied ones, starting with empty. For "2.3.1", entries 1 and 2 are cleared, entries 3
        ' to 5 keep their names, and entry 6 is cleared.
        iRow = 0
        iColumn = 0
        For Each RowLetter In strBGArray
            i = 0
            ' ix flips between 0 and 1 so that successive runs alternate between clearing and
            ' skipping.
            If ix = 0 Then
                Do Until i = RowLetter
                    i = i + 1
                    iRow = iRow + 1
                    BGArray(iRow) = ""
                Loop
                ix = 1
            Else
                Do Until i = RowLetter
                    i = i + 1
                    iRow = iRow + 1
                    iColumn = iColumn + 1
                Loop
                ix = 0
            End If
        Next RowLetter

        ' TotalBalls is taken from the parser, not counted from BGArray.
        TotalBalls = BGACalc.TotalBalls
        txtPinsTotal.Text = TotalBalls.ToString("0")

        ' Set fiducial check box 
        If BGACalc.HasFiducials = "T" Then
            CheckBoxFid.Checked = True
        Else
            CheckBoxFid.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Parses the process string in the same way as the component string. Only the BGA calculator
    ''' fills the ball and tolerance fields; CYExcess is filled for both.
    ''' </summary>
    Public Sub ExtractZENVEREXProcess()

        BGACalc.txtProcess = ZENVEREXProcess
        If MainForm1.UseCalculator = "BGA" Then
            BGACalc.ExtractBGAProcess()
        Else
            BGACalc.ExtractLGAProcess()
        End If
        On Error Resume Next
        If BGACalc.ExtractError = True Then
            FatalError = True
            Messages.MessageErrProcParse(ListviewSelectedPart, BGACalc.txtProcess)
            Exit Sub
        End If

        If MainForm1.UseCalculator = "BGA" Then
            TextBoxBallVar.Text = BGACalc.BallVar.ToString("0.00#")

            ' Changing the box raises CheckBoxSettings_CheckedChanged, which runs AssignProcess.
            If BGACalc.UseMySettings = "T" Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If

            If BGACalc.UseMySettings = "T" Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If

            ' Each assignment that changes a box's text raises its TextChanged handler, which
            ' calls SettingChanged and resets the land pattern.
            TextBoxBallPercent.Text = BGACalc.BallPercent.ToString("0")
            TextBoxXRnd.Text = BGACalc.Xrnd.ToString("0.00")
            TextBoxFabTol.Text = BGACalc.FabTol.ToString("0.00#")
            TextBoxAsyTol.Text = BGACalc.AsyTol.ToString("0.00#")
            TextBoxMinGx.Text = BGACalc.MinGx.ToString("0.00#")
        End If

        TextBoxCYExcess.Text = BGACalc.CYExcess.ToString("0.00")
    End Sub
    ''' <summary>
    ''' Records the clicked column in ListViewColumn. Then installs LandPatternSorter for the "LAND
    ''' PATTERN" column and ListSorter for any other; assigning a sorter sorts the items at once.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim c As Integer
        For c = 0 To ListView1.Columns.Count - 1
            If e.Column = c Then
                ListViewColumn = c
                If ListView1.Columns.Item(c).Text.ToUpper = "LAND PATTERN" Then
                    ListView1.ListViewItemSorter = New LandPatternSorter
                    ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
                Else
                    ListView1.ListViewItemSorter = New ListSorter
                    ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
                End If
            End If
        Next
        ' Removing the sorter keeps the sorted order and stops the list re-sorting on later
        ' changes.
        ListView1.ListViewItemSorter = Nothing
    End Sub

#End Region

#Region " Screen Widget code "
#Region " Build Footprint - Duplicate "
    ''' <summary>
    ''' Applies a pin edit to BGArray from the From box, or from the From and To boxes when the
    ''' range panel is shown, then runs the calculate-and-draw chain. Invalid input clears both
    ''' boxes and returns.
    ''' </summary>
    Public Sub OK()

        Dim c As Integer
        Dim column As Integer
        Dim column1 As Integer
        Dim row As Integer
        Dim column0 As Integer
        Dim row0 As Integer
        Dim row1 As Integer

        CheckInputs()
        If EntryOK = False Then
            TextBoxFromRowColumn.Text = ""
            TextBoxToRowColumn.Text = ""
            Exit Sub
        End If

        strRowColumn = TextBoxFromRowColumn.Text 'Extracts string in format of RC
        UpdatePins() 'Creates row and column from string

        If EntryOK Then
            row0 = intRow
            column0 = intCol
            ' Bounds are checked against the current grid. UpdatePins yields row 0 for an entry
            ' with digits but no letters, and row 0 passes this check.
            If row0 < 0 Or row0 > RowCount Or column0 < 0 Or column0 > ColumnCount Then
                MsgBox("Range is outside the bounds of existing BGA limits", MsgBoxStyle.Exclamation)
                TextBoxFromRowColumn.Select()
                TextBoxFromRowColumn.SelectAll()
                Exit Sub
            End If

            c = 0 'Initializes counter
            If PanelToRowColumn.Visible = True Then
                strRowColumn = TextBoxToRowColumn.Text 'Extracts string in format of RC
                UpdatePins() 'Creates row and column from string
                If EntryOK = False Then Exit Sub

                row1 = intRow
                column1 = intCol

                If row1 < 0 Or row1 > RowCount Or column1 < 0 Or column1 > ColumnCount Then
                    MsgBox("Range is outside the bounds of existing BGA limits", MsgBoxStyle.Exclamation)
                    TextBoxToRowColumn.Select()
                    TextBoxToRowColumn.SelectAll()
                    Exit Sub
                End If

                ' intRow and intCol still hold the To cell here, and the swaps put the smaller
                ' corner in row0 and column0. From row 3, column 5 to row 1, column 2 gives rows 1
                ' to 3 and columns 2 to 5.
                If row0 > intRow Then
                    row1 = row0
                    row0 = intRow
                Else
                    row1 = intRow
                End If
                If column0 > intCol Then
                    column1 = column0
                    column0 = intCol
                Else
                    column1 = intCol
                End If

                ' c advances in the same row-major order that fills BGArray, so it is always the
                ' index of (row, column).
                For row = 1 To RowCount
                    For column = 1 To ColumnCount
                        c = c + 1
                        If (row >= row0 And row <= row1) And _
                           (column >= column0 And column <= column1) Then

                            ' Adds only into empty positions and removes only from filled ones, so
                            ' TotalBalls changes only when a position actually changes. Repeating
                            ' an add leaves the count unchanged.
                            If RadioButtonAddRange.Checked = True Then
                                If BGArray(c) = "" Then
                                    BGArray(c) = RowNumber(row) & column.ToString("0")
                                    TotalBalls = TotalBalls + 1
                                End If
                            Else
                                If BGArray(c) <> "" Then
                                    BGArray(c) = ""
                                    TotalBalls = TotalBalls - 1
                                End If
                            End If
                        End If
                    Next
                Next
            Else
                For row = 1 To RowCount
                    For column = 1 To ColumnCount
                        c = c + 1
                        If (row = row0 And column = column0) Then
                            If RadioButtonAddPin.Checked = True Then
                                If BGArray(c) = "" Then
                                    BGArray(c) = RowNumber(row) & column.ToString("0")
                                    TotalBalls = TotalBalls + 1
                                End If
                            Else
                                If BGArray(c) <> "" Then
                                    BGArray(c) = ""
                                    TotalBalls = TotalBalls - 1
                                End If
                            End If
                        End If
                    Next
                Next
            End If
            TextBoxFromRowColumn.Text = ""
            TextBoxToRowColumn.Text = ""
        End If

        ' After the edit, OK is disabled and the flags are cleared before the chain below decides
        ' how far to go.
        ButtonOK.Enabled = False
        EntryOK = False
        CalculateEnabled = False
        ' Without preview the form stays in edit mode and enables Reset; with preview it first
        ' switches back to view. In both cases a pending first draw replaces the calculation.
        If EnablePreview = False Then
            If EnableFirstDraw Then FirstDraw() : Exit Sub
            ButtonReset.Enabled = True
            CheckInputs()
            If EntryOK = False Then Exit Sub
            AssignProcess()
            CheckSettings()
            If EntryOK = False Then Exit Sub
        Else

            SetUpForView()

            If EnableFirstDraw Then FirstDraw() : Exit Sub
            CheckInputs()
            If EntryOK = False Then Exit Sub
            ' Parameters read from a library row are kept; AssignProcess runs only for parts
            ' entered by hand.
            If InputFromLocalSearch = False Then
                AssignProcess()
                CheckSettings()
                If EntryOK = False Then Exit Sub
            End If
        End If
        CheckSettings()
        If EntryOK = False Then Exit Sub
        CalculateEnabled = True
        Calculate()
        ' A reconciliation error from BGACalc stops the chain before plotting, leaving the
        ' previous drawing.
        If BGACalc.ReconciliationError = True Then Exit Sub
        ' Redraw skips drawing while PlotEnabled is off; the flag is turned back on once
        ' DrawObject has run.
        PlotEnabled = False
        Plot()
        ' View and origin are reset only for parts loaded from the library list.
        If InputFromLocalSearch Then
            InitView()
            ResetOrigin()
        End If
        DrawObject()
        EnableFirstDraw = False
        ButtonOK.Enabled = False
        PlotEnabled = True
        txtPreview = "Nothing Selected"
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' Parses strRowColumn, for example "B12", into intRow and intCol. Sets EntryOK only when both
    ''' parts resolve.
    ''' </summary>
    Public Sub UpdatePins()
        Dim r As Integer

        Dim RowLetter As Integer

        Dim strColumn As String
        Dim ColumnLetter As String
        Dim ColumnValue As String
        Dim i As Integer
        Dim SearchID As String

        EntryOK = False
        ' These letters are refused as row letters.
        Dim NotAllowable() As Char = {"I"c, "O"c, "Q"c, "S"c, "X"c, "Z"c}

        intRow = 0
        intCol = 0
        For i = 0 To strRowColumn.Length - 1
            strColumn = strRowColumn.Chars(i) ' stepwise parse entire string input
            ' ASCII 65 to 90 and 97 to 122 are letters and 48 to 57 are digits; any other
            ' character, including a space, rejects the entry. Letters and digits are collected
            ' separately, so their order does not matter: "12B" reads like "B12".
            If (Asc(strColumn) > 64 And Asc(strColumn) < 91) Or (Asc(strColumn) > 96 And Asc(strColumn) < 123) Then
                strColumn = strColumn.ToUpper
                If strColumn.IndexOfAny(NotAllowable) > -1 Then
                    MsgBox("Illegal character " & strColumn & " used in RowColumn definition", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ColumnLetter += strColumn.ToUpper
            ElseIf Asc(strColumn) > 47 And Asc(strColumn) < 58 Then
                ColumnValue += strColumn
            Else
                MsgBox("Illegal character " & strColumn & " used in RowColumn definition", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next i

        ' An entry without digits is rejected. With no letters, ColumnLetter and SearchID are both
        ' Nothing, which VB compares as equal, so the loop below is skipped and intRow stays 0.
        If ColumnValue <> "" Then
            intCol = CInt(ColumnValue)
        Else
            Exit Sub
        End If

        r = 0
        RowLetter = 0
        ' Rebuilds row names in the same 20-per-prefix order as ExtractZENVEREXPart until one
        ' matches the typed letters, so intRow ends as the 1-based row number. A name equal to
        ' RowNumber(1) & RowNumber(1) gives 21.
        Do Until SearchID = ColumnLetter 'continue parse until Row match found
            r = r + 1
            intRow = intRow + 1
            If r > 20 Then
                r = 1
                RowLetter = RowLetter + 1
            End If
            ' Once the prefix index passes 20, the name is treated as no valid row.
            If RowLetter > 20 Then
                MsgBox("Illegal BGA size", MsgBoxStyle.Critical)
                Exit Sub
            End If
            SearchID = MainForm1.RowNumber(RowLetter) & MainForm1.RowNumber(r)
        Loop
        EntryOK = True
    End Sub
#End Region

    ''' <summary>
    ''' Toggling the custom settings box reapplies the process values through AssignProcess.
    ''' </summary>
    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        AssignProcess()
    End Sub
    ''' <summary>
    ''' Recalculates after an environment change, but not before the first draw or while calculation
    ''' is disabled. Plotting follows only when PlotEnabled is set.
    ''' </summary>
    Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableFirstDraw Then Exit Sub
        If CalculateEnabled = False Then Exit Sub

        CheckSettings()
        If EntryOK = False Then Exit Sub
        InputFromLocalSearch = False
        CalculateEnabled = True
        Calculate()

        If PlotEnabled Then
            Plot()
            DrawObject()
        End If
        PictureBoxViewer.Select()
    End Sub
    Private Sub TextBoxFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFabTol.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAsyTol.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxMinGx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinGx.TextChanged
        SettingChanged()
    End Sub
    Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCYExcess.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxXRnd.TextChanged
        SettingChanged()
    End Sub
    Private Sub TextBoxBallPercent_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxBallPercent.TextChanged
        SettingChanged()
    End Sub
    ''' <summary>
    ''' Any edit to a setting invalidates the current land pattern. Recalculate is offered only
    ''' while the viewer is shown.
    ''' </summary>
    Public Sub SettingChanged()
        ResetLandPattern()
        If PictureBoxViewer.Visible Then ButtonRecalculate.Enabled = True
    End Sub
    ''' <summary>
    ''' Runs check, calculate, plot and draw in order, stopping only if the settings check fails.
    ''' </summary>
    Private Sub ButtonRecalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRecalculate.Click
        CheckSettings()
        If EntryOK = False Then Exit Sub
        CalculateEnabled = True
        Calculate()
        Plot()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' Making a layer the top one also switches that layer on; the other top-layer handlers below
    ''' follow the same rule.
    ''' </summary>
    Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
        If RadioButtonCompTop.Checked Then CheckBoxCompOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
        If RadioButtonGoalsTop.Checked Then CheckBoxGoalsOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
        If RadioButtonAsyTop.Checked Then CheckBoxAsyOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
        If RadioButtonSilkTop.Checked Then CheckBoxSilkOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
        If RadioButtonCYTop.Checked Then CheckBoxCYOn.Checked = True
        Redraw()
    End Sub
    Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
        If RadioButtonLandTop.Checked Then CheckBoxLandOn.Checked = True
        Redraw()
    End Sub
    Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
        Redraw()
    End Sub
    ''' <summary>
    ''' Showing pin numbers brings the land layer to the top.
    ''' </summary>
    Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
        If CheckBoxPinNoOn.Checked Then RadioButtonLandTop.Checked = True
        Redraw()
    End Sub
    ''' <summary>
    ''' Hiding a layer also clears its top choice, and SelectTop picks another.
    ''' </summary>
    Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
        If CheckBoxCompOn.Checked = False Then
            RadioButtonCompTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    ''' <summary>
    ''' Showing goals also turns on the land layer.
    ''' </summary>
    Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
        If CheckBoxGoalsOn.Checked = False Then
            RadioButtonGoalsTop.Checked = False
            SelectTop()
        Else
            CheckBoxLandOn.Checked = True
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
        If CheckBoxAsyOn.Checked = False Then
            RadioButtonAsyTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
        If CheckBoxSilkOn.Checked = False Then
            RadioButtonSilkTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxCY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
        If CheckBoxCYOn.Checked = False Then
            RadioButtonCYTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    Private Sub CheckBoxLand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
        If CheckBoxLandOn.Checked = False Then
            RadioButtonLandTop.Checked = False
            SelectTop()
        End If
        Redraw()
    End Sub
    ''' <summary>
    ''' The grid spacing box and its label are shown only while the grid is on.
    ''' </summary>
    Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
        If CheckBoxGridOn.Checked = True Then
            txtGrid.Visible = True
            LabelGrid.Visible = True
        Else
            txtGrid.Visible = False
            LabelGrid.Visible = False
        End If
        Redraw()
    End Sub
    ''' <summary>
    ''' Drawing is skipped until a plot exists; focus returns to the viewer either way.
    ''' </summary>
    Public Sub Redraw()
        If PlotEnabled Then DrawObject()
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' ImageIndex doubles as the panel state: 1 means narrow (120) and 0 means wide (304).
    ''' </summary>
    Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
        If ButtonMsgboxSize.ImageIndex = 1 Then
            ButtonMsgboxSize.ImageIndex = 0
            Me.PanelMsgbox.Width = 304
        Else
            ButtonMsgboxSize.ImageIndex = 1
            Me.PanelMsgbox.Width = 120
        End If
    End Sub
    Private Sub PictureBoxViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' Returns the form to an empty input state after reparsing the process. When
    ''' MainForm1.ZENVEREXComponent holds a component, it stops once the messages and tab are reset,
    ''' keeping the loaded inputs.
    ''' </summary>
    Public Sub Reset()
        ParseProcess()
        If FatalError = True Then Exit Sub
        ToolBarButtonWeb.Enabled = False
        MainForm1.BuildBatch = False
        PictureBoxWarn.Visible = False
        TextBoxMessage.Text = ""
        Demo()
        TabControl1.SelectedIndex = 0
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub
        ' The message panel is collapsed only when the input did not come from a search.
        If MainForm1.InputFromSearch = False Then
            PictureBoxWarn.Visible = False
            PanelMsgbox.Visible = False
            ButtonMsgboxSize.ImageIndex = 1
            PanelMsgbox.Width = 120
            TextBoxMessage.Text = ""
        End If
        If MainForm1.ZENVEREXComponent <> "" Then Exit Sub

        ButtonReset.Enabled = False
        GroupBoxSettings.Enabled = False
        ButtonRecalculate.Enabled = False
        PanelComponent1.Enabled = True
        ClearInputs()
        ResetProcess()

        ResetLandPattern()

        Me.Text = TitleCalc & TitleType & "Untitled"

        CheckBoxFid.Checked = False
        ButtonOK.Enabled = False
        ' Marks the next OK as a first draw, so it calls FirstDraw instead of calculating.
        EnableFirstDraw = True
        TextBoxRows.Select()
    End Sub

#End Region

End Class
