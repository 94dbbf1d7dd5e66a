Partial Public Class Search
    Inherits System.Windows.Forms.Form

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
            Dim ThisIniFile As String
            Dim splitChar(0) As Char
            splitChar(0) = ";"c

            ComboBoxSearchList.Items.Clear()
            ComboBoxSearchList.SelectedIndex = -1

            ThisIniFile = MainForm1.usrXrefFiles
            ' Every "XrefFile=" prefix is removed, leaving a ";"-separated list; empty entries
            ' from doubled or trailing separators are skipped below.
            xreffiles = ThisIniFile.Replace("XrefFile=", "")
            arrXrefFiles = xreffiles.Split(splitChar)
            Dim el As IEnumerator = arrXrefFiles.GetEnumerator
            ComboBoxSearchList.Items.Clear()
            ' Index 0 is this placeholder, which is why SearchXref treats any index below 1 as no
            ' list chosen.
            ComboBoxSearchList.Items.Add("Select a cross reference list")
            Do While el.MoveNext
                If el.Current.ToString <> "" Then
                    ComboBoxSearchList.Items.Add(el.Current)
                End If
            Loop
            ' Enableload is False only while the placeholder is selected here, so code reading it
            ' can tell this selection from one made by the user.
            Enableload = False
            ComboBoxSearchList.SelectedIndex = 0
            Enableload = True
            DatPath = MainForm1.DATPath
            DatFile = MainForm1.DatFile
        Catch e As Exception
            ' Any failure while building the list disables opening a cross reference file.
            ToolBarButtonOpenXRef.Enabled = False
        End Try

    End Sub

    Public Sub SearchXref()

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
        If TextBoxSearchWord.Text = "*" Then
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
        Dim fs As New IO.FileStream(XRefFileName, IO.FileMode.Open)
        Dim r As New IO.StreamReader(fs)
        Dim LineRead As String
        Dim FirstPass As Boolean
        Dim XrefValueWhenWildCard As String

        FirstPass = True
        ' Error handling covers only this first read; it is switched off again right after.
        On Error GoTo readerror

        LineRead = r.ReadLine
        On Error GoTo 0


        ' Upper-casing here and on each cell makes the match case-insensitive.
        XrefValueToMatch = XrefValueToMatch.ToUpper
        ' A trailing "*" becomes a contains test, not a prefix test: "ABC*" matches "XABCY".
        XrefValueWhenWildCard = XrefValueToMatch.Replace("*", "")


        ' The header line must name a V3 or V4 text cross reference file; anything else is
        ' rejected.
        If ((LineRead.StartsWith("PrivaRio V3 text Xreffile")) = True) Or ((LineRead.StartsWith("PrivaRio V4 text Xreffile")) = True) Then
            LineRead = r.ReadLine
            ' The line after the header is skipped; this second read yields the first data row.
            LineRead = r.ReadLine

            Dim CountRow As Long
            CountRow = 0
            ProgressBar2.Visible = True
            Do While LineRead IsNot Nothing
                CountRow = CountRow + 1
                ' The percentage is against NumberInList, e.g. row 50 of 200 gives 25.
                ProgressBar2.Value = CInt(100 * (CountRow / NumberInList))

                splitChar(0) = ControlChars.Tab
                splitline = LineRead.Split(splitChar)
                el = splitline.GetEnumerator
                Dim curline As New ArrayList
                While el.MoveNext
                    var = el.Current.ToString
                    curline.Add(var)
                End While

                matchfound = False
                Dim curlistviewitem As New ListViewItem
                ' Each ListView column reads the tab field at the same index, so a row needs at
                ' least as many fields as there are columns.
                For col = 0 To ListView2.Columns.Count - 1
                    'Special case is manufacturer column
                    If ListView2.Columns(col).Text.ToUpper = "MANUFACTURER" Then
                        ' A manufacturer mismatch ends the row as unmatched, even if an earlier
                        ' column already matched.
                        If ComboBoxMfr.SelectedItem.ToString <> "All Manufacturers" And _
                            curline(col).ToString <> ComboBoxMfr.SelectedItem.ToString Then
                            matchfound = False
                            Exit For 'line
                        End If
                    End If

                    If col = 0 Then
                        curlistviewitem.Text = curline(col).ToString
                    Else
                        curlistviewitem.SubItems.Add(curline(col).ToString)
                    End If
                    var = curline(col).ToString.ToUpper
                    ' After a column matches, later columns are still added as cells but no longer
                    ' tested.
                    If matchfound = False Then
                        ' The category is compared exactly, case included, with the column header
                        ' text.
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

                If matchfound Then
                    ' FirstPass turns False on the first match and drives the "No matching item
                    ' found" message.
                    FirstPass = False
                    'add this line to list
                    ListView2.Items.Add(curlistviewitem)
                    ' Widths are set once, when the first matching row is added.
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
        ' The normal path jumps past readerror so that message shows only on a failed read.
        GoTo exitit
readerror:
        MsgBox("Error reading cross reference file", MsgBoxStyle.Critical)

exitit:

        ' Every path that reaches exitit closes the reader and the stream.
        r.Close()
        fs.Close()
        On Error Resume Next
        ProgressBar2.Visible = False
        Me.Cursor = Cursors.Default
        If FirstPass = True Then
            MsgBox("No matching item found", MsgBoxStyle.Information)
        Else

        End If
    End Sub

#End Region

End Class
