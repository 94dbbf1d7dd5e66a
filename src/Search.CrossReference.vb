' Runs the cross-reference half of the search form. A tab-separated list file is chosen in
' ComboBoxSearchList. Its header is loaded into ListView2 columns, TreeView2 category nodes and
' the manufacturer filter, and searches then fill ListView2 with the matching rows. UpdateXrefList
' fills the file combo from MainForm1.usrXrefFiles; choosing or adding a file sets XRefFileName
' and calls LoadXrefList, which also counts NumberInList for the progress bar. SearchXref rereads
' the same file and matches fields by column position, so LoadXrefList must have built the columns
' first. Selecting a result row sets ListValue and ListLink, which the toolbar passes to the
' library search or to the WebSearch event.
Partial Public Class Search
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each delegate takes no arguments; of these, this code raises only WebSearch and
    ''' OpenXrefPref.
    ''' </summary>
    Public Delegate Sub OpenSearchPrefEventHandler()
    Public Delegate Sub OpenXrefPrefEventHandler()
    Public Delegate Sub ViewSearchEventHandler()
    Public Delegate Sub WebSearchEventHandler()
    Public Delegate Sub WizardSearchEventHandler()


#Region " ToolBar Buttons "

    ' Hide the xref display and restore the original listview
    Public Sub HideXref()
        Splitter2.Visible = False
        PanelBottom.Visible = False
    End Sub
    ''' <summary>
    ''' Reverses HideXref by showing the splitter and the bottom panel again.
    ''' </summary>
    Public Sub ShowXRef()
        Splitter2.Visible = True
        PanelBottom.Visible = True
    End Sub

    Private Sub ButtonCloseXef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCloseXef.Click
        HideXref()
    End Sub


#End Region

#Region " Routines to Search Cross Ref "


    ' get the cross reference files from the settings and put them in a dropdown box
    Public Sub UpdateXrefList()

        Try
            Dim arrXrefFiles As String()
            Dim xreffiles As String
            Dim splitChar(0) As Char
            splitChar(0) = ";"c

            ComboBoxSearchList.Items.Clear()
            ComboBoxSearchList.SelectedIndex = -1

            ' For a setting "XrefFile=a.xrf;XrefFile=b.xrf;", the Replace gives "a.xrf;b.xrf;",
            ' and the Split gives "a.xrf", "b.xrf" and an empty piece, which the loop below skips.
            xreffiles = MainForm1.usrXrefFiles.Replace("XrefFile=", "")
            arrXrefFiles = xreffiles.Split(splitChar)
            Dim el As IEnumerator = arrXrefFiles.GetEnumerator
            ComboBoxSearchList.Items.Clear()
            ' The placeholder takes index 0, so real files start at index 1; SearchXref and the
            ' selection handler reject any index below 1.
            ComboBoxSearchList.Items.Add("Select a cross reference list")
            Do While el.MoveNext
                If el.Current.ToString <> "" Then
                    ComboBoxSearchList.Items.Add(el.Current)
                End If
            Loop
            ' Enableload is False while index 0 is selected, so the selection handler does not
            ' load a file.
            Enableload = False
            ComboBoxSearchList.SelectedIndex = 0
            Enableload = True
            DatPath = MainForm1.DATPath
            DatFile = MainForm1.DatFile
        Catch e As Exception
            ' Any exception here, such as a Nothing setting making Replace throw, leaves the combo
            ' as far as it got and disables the button that opens cross references.
            ToolBarButtonOpenXRef.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Scans XRefFileName row by row against XrefValueToMatch and XrefAttributeToMatch, which
    ''' ButtonsearchListGo_Click sets, and adds every matching row to ListView2 using the columns
    ''' LoadXrefList built.
    ''' </summary>
    Public Sub SearchXref()

        ' These stay disabled even on the early exits below; editing the text, changing the
        ' manufacturer filter or selecting a row enables them again.
        ButtonsearchListGo.Enabled = False
        ToolBarButtonListXRef.Enabled = False
        ToolBarButtonListLink.Enabled = False

        If TextBoxSearchList.Text = "" And XrefValueToMatch = "" Then
            MsgBox("Nothing to search for", MsgBoxStyle.Information)
            Exit Sub
        End If

        If ComboBoxSearchList.SelectedIndex < 1 Then
            MsgBox("No cross reference list selected", MsgBoxStyle.Information)
            Exit Sub
        End If

        LabelSearchListResults.Text = "Search Results: """ & XrefValueToMatch & """"
        ' "*" alone is reported as everything; any other value names either all categories or the
        ' one selected column.
        If XrefValueToMatch = "*" Then
            LabelSearchListResults.Text = "Search Results: everything in all categories"
        Else
            If XrefAttributeToMatch = "" Then
                LabelSearchListResults.Text = LabelSearchListResults.Text & " in all categories"
            Else
                LabelSearchListResults.Text = LabelSearchListResults.Text & " in category: " & XrefAttributeToMatch
            End If
        End If
        Me.Refresh()
        ListView2.Items.Clear()
        Me.Cursor = Cursors.WaitCursor


        Dim matchfound As Boolean
        Dim col As Integer
        Dim el As IEnumerator
        Dim splitChar(0) As Char
        Dim splitline As String()
        Dim var As String
        ' The file is opened before the error handler is set, so a failure to open raises out of
        ' this method to its caller.
        Dim fs As New IO.FileStream(XRefFileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim r As New IO.StreamReader(fs)
        Dim LineRead As String
        Dim FirstPass As Boolean
        Dim XrefValueWhenWildCard As String

        FirstPass = True
        ' A read error from here on ends in readerror, which closes the reader and the stream.
        On Error GoTo readerror

        ' If the file is empty, LineRead is Nothing, and StartsWith below raises an error that
        ' goes to readerror.
        LineRead = r.ReadLine


        ' Matching ignores case because both the value here and each field are uppercased. For
        ' "res*", the wildcard text is "RES", which matches "10K RES" anywhere in the field; only
        ' a trailing "*" means contains, so "A*B" is compared as that exact text.
        XrefValueToMatch = XrefValueToMatch.ToUpper
        XrefValueWhenWildCard = XrefValueToMatch.Replace("*", "")


        ' The first line must start with one of the two accepted header strings. The next line
        ' holds the column names, so two reads skip it and land on the first data row.
        If ((LineRead.StartsWith("PrivaRio V3 text Xreffile")) = True) Or ((LineRead.StartsWith("PrivaRio V4 text Xreffile")) = True) Then
            LineRead = r.ReadLine
            LineRead = r.ReadLine

            Dim CountRow As Long
            CountRow = 0
            ProgressBar2.Visible = True
            Do While LineRead IsNot Nothing
                CountRow = CountRow + 1
                ' NumberInList comes from LoadXrefList, so row 50 of 200 shows 25 percent.
                ProgressBar2.Value = CInt(100 * (CountRow / NumberInList))

                splitChar(0) = ControlChars.Tab
                splitline = LineRead.Split(splitChar)
                el = splitline.GetEnumerator
                Dim curline As New ArrayList
                While el.MoveNext
                    var = el.Current.ToString
                    curline.Add(var)
                End While
                ' Padding guarantees curline(col) exists for every column; fields beyond the
                ' column count are ignored.
                While curline.Count < ListView2.Columns.Count
                    curline.Add("")
                End While

                matchfound = False
                Dim curlistviewitem As New ListViewItem
                ' Each ListView column reads the tab field at the same index; a short row was
                ' filled with empty fields above.
                For col = 0 To ListView2.Columns.Count - 1
                    'Special case is manufacturer column
                    If ListView2.Columns(col).Text.ToUpper = "MANUFACTURER" Then
                        ' A manufacturer mismatch ends the column loop with matchfound False,
                        ' which rejects the row even if an earlier column had matched; the
                        ' comparison is exact and case-sensitive.
                        If ComboBoxMfr.SelectedItem.ToString <> "All Manufacturers" And _
                            curline(col).ToString <> ComboBoxMfr.SelectedItem.ToString Then
                            matchfound = False
                            Exit For 'line
                        End If
                    End If

                    ' Column 0 becomes the item text and the others become subitems, so
                    ' SubItems(i) lines up with column i, as ListView2_SelectedIndexChanged relies
                    ' on.
                    If col = 0 Then
                        curlistviewitem.Text = curline(col).ToString
                    Else
                        curlistviewitem.SubItems.Add(curline(col).ToString)
                    End If
                    var = curline(col).ToString.ToUpper
                    If matchfound = False Then
                        ' The category is compared case-sensitively with the column header, which
                        ' is the same trimmed name used for the tree node. After a match, the
                        ' remaining columns are still copied into the item but are not tested.
                        If XrefAttributeToMatch = "" Or (ListView2.Columns(col).Text = XrefAttributeToMatch) Then
                            If XrefValueToMatch = "*" Then
                                matchfound = True
                            Else
                                If XrefValueToMatch.EndsWith("*") Then
                                    If var.IndexOf(XrefValueWhenWildCard) > -1 Then
                                        matchfound = True
                                    End If
                                Else
                                    If var = XrefValueToMatch Then
                                        matchfound = True
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next

                ' FirstPass turns False on the first match and drives the "No matching item"
                ' message at the end.
                If matchfound Then
                    FirstPass = False
                    'add this line to list
                    ListView2.Items.Add(curlistviewitem)
                    ' Only the first match resets every column to 140, undoing width changes from
                    ' the previous search.
                    If ListView2.Items.Count - 1 = 0 Then
                        'Set column widths
                        For col = 0 To ListView2.Columns.Count - 1
                            ListView2.Columns(col).Width = 140
                        Next
                    End If
                End If
                LineRead = r.ReadLine

            Loop

        Else
            'wrong format
            MsgBox("Unrecognized format", MsgBoxStyle.Exclamation)
            GoTo exitit
        End If
        ' On the normal end, control jumps past the error handler to the cleanup.
        GoTo exitit
readerror:
        MsgBox("Error reading cross reference file", MsgBoxStyle.Critical)
        ' Resume clears the error state and continues at exitit, so the reader and stream are
        ' still closed.
        Resume exitit

exitit:

        r.Close()
        fs.Close()
        ' After closing, any error in the remaining UI cleanup is ignored.
        On Error Resume Next
        ProgressBar2.Visible = False
        Me.Cursor = Cursors.Default
        ' FirstPass is also still True after "Unrecognized format" or a read error before any
        ' match, so this message follows those messages too.
        If FirstPass = True Then
            MsgBox("No matching item found", MsgBoxStyle.Information)
        Else

        End If
    End Sub

    Private Sub ComboBoxSearchList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSearchList.SelectedIndexChanged
        ' Index 0 is the placeholder, and UpdateXrefList selects it with Enableload False.
        If Enableload = False Or ComboBoxSearchList.SelectedIndex < 1 Then Exit Sub
        XRefFileName = ComboBoxSearchList.SelectedItem.ToString
        LoadXrefList()
    End Sub

    ''' <summary>
    ''' Adds a chosen file to the combo unless it is already listed, then selects it and loads it.
    ''' </summary>
    Private Sub ButtonAddList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAddList.Click
        Dim I As Integer
        OpenFileDialog1.Filter = "Cross reference List Files|*.xrf|All Files|*.*"
        OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Enableload False stops the selection handler from loading, since LoadXrefList is
            ' called explicitly below.
            Enableload = False
            For I = 1 To ComboBoxSearchList.Items.Count - 1
                If ComboBoxSearchList.Items(I).ToString = OpenFileDialog1.FileName Then Exit For
            Next
            If I > ComboBoxSearchList.Items.Count - 1 Then ComboBoxSearchList.Items.Add(OpenFileDialog1.FileName)
            ComboBoxSearchList.SelectedIndex = I
            Enableload = True
            XRefFileName = ComboBoxSearchList.SelectedItem.ToString
            LoadXrefList()
        End If
    End Sub

    ' Reads the header of XRefFileName: the columns, the categories, the manufacturers and the number of parts.
    Public Sub LoadXrefList()
        Dim splitChar(0) As Char
        Dim splitline As String()
        Dim colName As String
        ' MfrCol stays -1 when no column is named Manufacturer, and then no manufacturers are
        ' collected.
        Dim MfrCol As Integer = -1
        Dim RootNode As TreeNode
        Dim LineRead As String

        splitChar(0) = ControlChars.Tab
        ListView2.Items.Clear()
        ListView2.Columns.Clear()
        TreeView2.Nodes.Clear()
        ComboBoxMfr.Items.Clear()
        ' SearchXref treats this exact text at index 0 as no manufacturer filter.
        ComboBoxMfr.Items.Add("All Manufacturers")
        NumberInList = 0
        LabelListNoParts.Text = "Parts in list:"
        LabelSearchListResults.Text = "Search Results:"
        ToolBarButtonListXRef.Enabled = False
        ToolBarButtonListLink.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim fs As New IO.FileStream(XRefFileName, IO.FileMode.Open, IO.FileAccess.Read)
            Dim r As New IO.StreamReader(fs)
            LineRead = r.ReadLine
            If LineRead.StartsWith("PrivaRio V3 text Xreffile") Or LineRead.StartsWith("PrivaRio V4 text Xreffile") Then
                LineRead = r.ReadLine
                ' The root node has no parent, which ButtonsearchListGo_Click treats as searching
                ' all columns; each child node is one column name.
                RootNode = TreeView2.Nodes.Add("All Categories")
                For Each colName In LineRead.Split(splitChar)
                    colName = colName.Trim
                    ListView2.Columns.Add(colName, 140, HorizontalAlignment.Left)
                    RootNode.Nodes.Add(colName)
                    ' If several columns are named Manufacturer, the last one becomes the filter
                    ' column.
                    If colName.ToUpper = "MANUFACTURER" Then MfrCol = ListView2.Columns.Count - 1
                Next
                RootNode.Expand()
                TreeView2.SelectedNode = RootNode
                LineRead = r.ReadLine
                Do While LineRead IsNot Nothing
                    ' Every line after the column names is one part, as SearchXref counts them.
                    NumberInList = NumberInList + 1
                    splitline = LineRead.Split(splitChar)
                    ' Rows too short to reach the manufacturer column are still counted but add no
                    ' manufacturer.
                    If MfrCol > -1 And MfrCol < splitline.Length Then
                        ' Contains keeps each manufacturer only once; for rows with A, B and A,
                        ' the combo lists All Manufacturers, A and B.
                        If Not ComboBoxMfr.Items.Contains(splitline(MfrCol)) Then ComboBoxMfr.Items.Add(splitline(MfrCol))
                    End If
                    LineRead = r.ReadLine
                Loop
                LabelListNoParts.Text = "Parts in list: " & NumberInList
            Else
                MsgBox("Unrecognized format", MsgBoxStyle.Exclamation)
            End If
            r.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox("Error reading cross reference file", MsgBoxStyle.Critical)
        End Try
        ' Clearing the combo set the index to -1, so this change fires
        ' ComboBoxMfr_SelectedIndexChanged and enables the Go button, even after a read error.
        ComboBoxMfr.SelectedIndex = 0
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ComboBoxMfr_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxMfr.SelectedIndexChanged
        ' Re-enables the Go button that SearchXref disables.
        ButtonsearchListGo.Enabled = True
    End Sub

    Private Sub ButtonsearchListGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonsearchListGo.Click
        ' SearchXref reads these fields, so they must be set before the call.
        XrefValueToMatch = TextBoxSearchList.Text
        ' A category node searches its column only; the root node searches every column.
        XrefAttributeToMatch = ""
        If Not TreeView2.SelectedNode Is Nothing Then
            If Not TreeView2.SelectedNode.Parent Is Nothing Then XrefAttributeToMatch = TreeView2.SelectedNode.Text
        End If
        SearchXref()
    End Sub

    Private Sub TreeView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView2.DoubleClick
        ' A double-click on a category runs the same search as the Go button, with that node as
        ' the category.
        ButtonsearchListGo_Click(sender, e)
    End Sub

    Private Sub TextBoxSearchList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxSearchList.KeyDown
        ' Enter in the search box runs the search as the Go button does.
        If e.KeyCode = Keys.Enter Then ButtonsearchListGo_Click(sender, e)
    End Sub

    Private Sub TextBoxSearchList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSearchList.TextChanged
        ' Editing the text re-enables the Go button that SearchXref disabled.
        ButtonsearchListGo.Enabled = True
    End Sub

    ' Takes the land pattern and the link of the selected row for Transfer and Open Web Page.
    Private Sub ListView2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
        Dim i As Integer
        ' The attribute is always Land Pattern. The values are cleared first, so a missing column
        ' or a selection of several rows leaves both buttons disabled.
        ListAttrib = "Land Pattern"
        ListValue = ""
        ListLink = ""
        If ListView2.SelectedItems.Count = 1 Then
            For i = 0 To ListView2.Columns.Count - 1
                ' Columns are found by header text, ignoring case, so their position in the file
                ' does not matter.
                Select Case ListView2.Columns(i).Text.ToUpper
                    Case "LAND PATTERN"
                        ListValue = ListView2.SelectedItems(0).SubItems(i).Text
                    Case "ON-LINE-LINK"
                        ListLink = ListView2.SelectedItems(0).SubItems(i).Text
                End Select
            Next
        End If
        ToolBarButtonListXRef.Enabled = (ListValue <> "")
        ToolBarButtonListLink.Enabled = (ListLink <> "")
    End Sub

    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        If ToolBarButtonListXRef.Enabled Then
            ' This routes through ToolBarXRef_ButtonClick, which picks the action by the button's
            ' position in ToolBarXRef.Buttons.
            ToolBarXRef_ButtonClick(ToolBarXRef, New ToolBarButtonClickEventArgs(ToolBarButtonListXRef))
        End If
    End Sub

    Private Sub ListView2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView2.ColumnClick
        Me.Cursor = Cursors.WaitCursor
        ' As ListView1_ColumnClick: sort once by the clicked column, then remove the sorter.
        Utilities.ListViewColumn = e.Column
        If ListView2.Columns.Item(e.Column).Text.ToUpper = "LAND PATTERN" Then
            ListView2.ListViewItemSorter = New Utilities.LandPatternSorter()
        Else
            ListView2.ListViewItemSorter = New Utilities.ListSorter()
        End If
        ' Setting Sorting while a sorter is assigned sorts the items once.
        ListView2.Sorting = SortOrder.Ascending
        ListView2.ListViewItemSorter = Nothing
        ListView2.Sorting = SortOrder.None
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolBarXRef_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarXRef.ButtonClick
        ' Positions 1 and 3 are separators and do nothing.
        Select Case ToolBarXRef.Buttons.IndexOf(e.Button)
            Case 0
                'Transfer: search the library for the row's land pattern
                TextBoxSearchWord.Text = ListValue
                ' The library search uses ValueToMatch and AttributeToMatch, so the row's land
                ' pattern is searched in the Land Pattern attribute.
                ValueToMatch = ListValue
                AttributeToMatch = ListAttrib
                SearchLibrary()
            Case 1
                'Separator
            Case 2
                'Link
                ToolBarButtonListLink.Enabled = False
                ' The link is handed over through MainForm1.dataLink before the event is raised,
                ' and the button stays disabled until another row is selected.
                MainForm1.dataLink = ListLink
                RaiseEvent WebSearch()
            Case 3
                'Separator
            Case 4
                'Lists preferences
                RaiseEvent OpenXrefPref()
                ' RaiseEvent runs its handlers before returning, so the list is rebuilt from the
                ' settings after the preferences handlers have run.
                UpdateXrefList()
        End Select
    End Sub

#End Region

End Class
