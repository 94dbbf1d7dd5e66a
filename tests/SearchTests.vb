Imports System.Reflection

''' <summary>The master library search (main toolbar 2) with its cross-reference panel.</summary>
Public Class SearchTests
    Implements IDisposable

    ''' <summary>
    ''' Main form returned by StartProgram; OpenSearch clicks its toolbar, and the view test looks
    ''' through its MDI children and active child.
    ''' </summary>
    Private ReadOnly main As MainForm1
    ''' <summary>
    ''' Working directory at construction. Every file the tests write or read is resolved against
    ''' it, including the report, the viewer's log and the shipped CAD Data files.
    ''' </summary>
    Private ReadOnly folder As String
    Private ReadOnly libPath As String

    ''' <summary>
    ''' Each test gets a fresh program and a four-part library, and that library becomes item 1 of
    ''' the Search library combo. ClearBoxes runs after this setup, so BoxText assertions concern
    ''' only the test's own steps.
    ''' </summary>
    Public Sub New()
        main = StartProgram()
        folder = Directory.GetCurrentDirectory()
        ' File layout is a format line, a tab-separated header line, then data rows. Three of the
        ' land patterns start with BGA and one does not. Rows 1 and 3 carry a link and rows 2 and
        ' 4 leave it empty. The counts and link checks below depend on this: 4 parts, 3 "bga*"
        ' matches, link enabled only for ListView item 2.
        libPath = WriteFile("Test.plb",
            "PrivaRio V4 text Libfile",
            ".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab & "Land Pattern" & vbTab & "Description" & vbTab & "On-Line-Link",
            "c1" & vbTab & "p1" & vbTab & "l1" & vbTab & "BGA256C100P16X16_1700X1700X150" & vbTab & "Ball grid 256" & vbTab & "http://example.com/bga256",
            "c2" & vbTab & "p2" & vbTab & "l2" & vbTab & "BGA64C80P8X8_800X800X140" & vbTab & "Ball grid 64" & vbTab & "",
            "c3" & vbTab & "p3" & vbTab & "l3" & vbTab & "BGA100C50P10X10_600X600X100" & vbTab & "Array 100" & vbTab & "http://example.com/bga100",
            "c4" & vbTab & "p4" & vbTab & "l4" & vbTab & "RESC1608X55N" & vbTab & "Chip resistor" & vbTab & "")
        ' The profile's library list names this library.
        OnUi(Sub() MainForm1.usrLibFiles = "LibFile=" & libPath)
        ClearBoxes()
    End Sub

    ''' <summary>
    ''' xUnit creates a new instance for each test, so the program is stopped after every test and
    ''' the next constructor starts it again.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    Private Function WriteFile(name As String, ParamArray lines() As String) As String
        Dim p = Path.Combine(folder, name)
        ' The trailing CRLF ends the last row too. The reload test appends a row with
        ' AppendAllText and relies on the file already ending in a line break.
        File.WriteAllText(p, String.Join(vbCrLf, lines) & vbCrLf)
        Return p
    End Function

    ''' <summary>
    ''' Toolbar button index 2 of the main form opens the Search child. FindChild then returns that
    ''' form for the test to drive through OnUi.
    ''' </summary>
    Private Function OpenSearch() As Search
        ClickToolbar(main, 2)
        Return FindChild(Of Search)(main)
    End Function

    ' Runs the control's protected On<Event> method, as the user's action does.
    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Lookup is by name and by the runtime type of e, so a KeyEventArgs finds
        ' OnKeyDown(KeyEventArgs). NonPublic is included because the On methods are protected.
        Dim m = target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
                                           Nothing, {e.GetType()}, Nothing)
        Try
            m.Invoke(target, {e})
        Catch ex As TargetInvocationException
            ' Rethrows the handler's own exception with its stack trace instead of the reflection
            ' wrapper. This lets failures inside handlers read as themselves, and lets the "="
            ' test catch what a click throws.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        ' Processes queued window messages, so work the handler posted is done before the next
        ' assertion reads the controls.
        Application.DoEvents()
    End Sub

    Private Shared Sub ClickBar(bar As ToolBar, index As Integer)
        ' ToolBar has no public way to click a button, so the protected OnButtonClick is run with
        ' the button at that position. Index 0, for example, makes PanelBottom visible in the
        ' cross-reference tests.
        Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(index)))
    End Sub

    ' The report viewer runs as its own process: wait for its log.
    Private Function Opened() As String
        ' Polls up to 50 times at 100 ms, about five seconds, until the log exists and is
        ' non-empty. If it never appears, "" is returned, so the Contains assertion fails with its
        ' own message rather than with a file error.
        Dim log = Path.Combine(folder, "opened.log")
        For i As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllText(log) <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    Private Shared Function Column(lv As ListView, index As Integer) As String()
        ' Subitem 0 is the item's own text. Items are read in display order, which the sort tests
        ' rely on.
        Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(index).Text).ToArray()
    End Function

    ' Answers Mono's file dialog with a path, as a user typing it and pressing Open.
    Private Shared Sub ChooseFile(f As Form, fileName As String)
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        ' The dialog form's private "owner" field holds the FileDialog. Its private combo and
        ' button are then reached by name. If those field names differ, GetField returns Nothing
        ' and the handler throws.
        Dim owner = f.GetType().GetField("owner", flags).GetValue(f)
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = fileName
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(owner), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub Choosing_a_library_shows_its_columns_categories_and_part_count()
        ' Combo item 0 is the prompt and item 1 is the profile's library. All 6 header fields
        ' become ListView columns, but the category tree lists only the 3 whose names do not start
        ' with a dot. The part count is 4 because the format and header lines are not counted.
        Dim s = OpenSearch()
        OnUi(Sub()
                 Assert.Equal({"Select a library", libPath}, s.ComboBoxLibrary.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
                 s.ComboBoxLibrary.SelectedIndex = 1
                 Assert.Equal(6, s.ListView1.Columns.Count)
                 Assert.Equal({"Land Pattern", "Description", "On-Line-Link"},
                              s.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
                 Assert.Equal("Parts in library: 4", s.LabelNoParts.Text)
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub Add_Lib_adds_the_chosen_file_and_loads_it()
        ' Uses an older format line with only two columns and one row. Loading it still gives a
        ' count of 1.
        Dim other = WriteFile("Other.plb", "PrivaRio V3 text Libfile", "Land Pattern" & vbTab & "Description", "SOT95P280X145-5N" & vbTab & "Five pin")
        Dim s = OpenSearch()
        ' The handler is queued before the click that opens the file dialog; it answers that
        ' dialog while the click is still running.
        DialogHandlers.Enqueue(Sub(f) ChooseFile(f, other))
        OnUi(Sub() s.ButtonlibList.PerformClick())
        OnUi(Sub()
                 Assert.Equal(other, s.ComboBoxLibrary.SelectedItem.ToString())
                 Assert.Equal("Parts in library: 1", s.LabelNoParts.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Search_by_word_lists_the_matches_in_all_or_one_category()
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
                 ' With an empty search word, Go lists every part: 4 here.
                 Assert.Equal(4, s.ListView1.Items.Count)
                 ' A trailing "*" means "contains", in every column.
                 s.TextBoxSearchWord.Text = "bga*"
                 ' Enter in the word box starts the search like Go. The lowercase "bga*" matches
                 ' the three upper-case BGA patterns, so the match is case-insensitive.
                 Raise(s.TextBoxSearchWord, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                 Assert.Equal(3, s.ListView1.Items.Count)
                 Assert.EndsWith("(3)", s.LabelSearchResults.Text)
                 ' The category double-clicked limits the search to its column.
                 s.TextBoxSearchWord.Text = "grid*"
                 ' Child 1 of the category tree is Description, because the order is Land Pattern,
                 ' Description, On-Line-Link. "grid*" in that column keeps the two "Ball grid"
                 ' rows and drops "Array 100", even though its land pattern is a BGA.
                 s.TreeView1.SelectedNode = s.TreeView1.Nodes(0).Nodes(1)
                 Raise(s.TreeView1, "OnDoubleClick", EventArgs.Empty)
                 Assert.Equal({"Ball grid 256", "Ball grid 64"}, Column(s.ListView1, 4))
                 Assert.Contains("in category: Description", s.LabelSearchResults.Text)
                 ' Without "*" the cell must be equal.
                 s.TextBoxSearchWord.Text = "ball grid"
                 s.ButtonGo.PerformClick()
             End Sub)
        Assert.Equal("No matching item found", BoxText())
    End Sub

    <Fact>
    Public Sub Sorting_by_Land_Pattern_orders_BGAs_by_pin_count_and_other_columns_by_text()
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.TextBoxSearchWord.Text = "BGA*"
                 s.ButtonGo.PerformClick()
                 ' Column 3 is Land Pattern. Plain text order would give BGA100, BGA256, BGA64.
                 ' The expected order 64, 100, 256 shows that BGAs are sorted by the number after
                 ' "BGA".
                 Raise(s.ListView1, "OnColumnClick", New ColumnClickEventArgs(3))
                 Assert.Equal({"BGA64C80P8X8_800X800X140", "BGA100C50P10X10_600X600X100", "BGA256C100P16X16_1700X1700X150"}, Column(s.ListView1, 3))
                 ' Description is sorted as text, so "Ball grid 256" comes before "Ball grid 64"
                 ' because "2" sorts before "6".
                 Raise(s.ListView1, "OnColumnClick", New ColumnClickEventArgs(4))
                 Assert.Equal({"Array 100", "Ball grid 256", "Ball grid 64"}, Column(s.ListView1, 4))
             End Sub)
    End Sub

    <Fact>
    Public Sub Open_Web_Page_hands_the_parts_link_to_WebLink()
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
                 ' Item 1 is the part with an empty link, so the link button stays disabled. Item
                 ' 2 has a link, which enables it, and toolbar button 3 then passes that link to
                 ' MainForm1.dataLink.
                 s.ListView1.Items(1).Selected = True
                 Assert.False(s.ToolBarButtonLink.Enabled)
                 s.ListView1.Items(1).Selected = False
                 s.ListView1.Items(2).Selected = True
                 Assert.True(s.ToolBarButtonLink.Enabled)
                 ClickBar(s.ToolBar1, 3)
             End Sub)
        Assert.Equal("http://example.com/bga100", MainForm1.dataLink)
    End Sub

    <Fact>
    Public Sub Preferences_save_the_library_list_to_the_profile_and_the_search_list_follows()
        Dim other = WriteFile("Other.plb", "PrivaRio V4 text Libfile", "Land Pattern", "X")
        Dim s = OpenSearch()
        ' The handler adds the file, saves and closes the preferences dialog. SaveChanges writes
        ' the profile, and the Search combo is rebuilt as the prompt plus both libraries.
        DialogHandlers.Enqueue(Sub(f)
                                   Dim p = CType(f, SearchPref)
                                   p.ListBoxLibFile.Items.Add(other)
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        OnUi(Sub() ClickBar(s.ToolBar1, 7))
        Assert.Contains("SearchPref", Dialogs)
        OnUi(Sub() Assert.Equal({"Select a library", libPath, other}, s.ComboBoxLibrary.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()))
        ' Profile path is MainForm1.DATPath joined with MainForm1.DatFile; the saved list appears
        ' there as a "LibFile=" entry.
        Dim dat = File.ReadAllText(Path.Combine(MainForm1.DATPath, MainForm1.DatFile))
        Assert.Contains("LibFile=" & other, dat)
    End Sub

    <Fact>
    Public Sub Cross_reference_search_transfers_its_land_pattern_to_the_library_search()
        ' Three rows with two manufacturers, the first of them twice. The manufacturer combo
        ' expects "All Manufacturers" followed by each maker once, in order of first appearance.
        Dim xrf = WriteFile("Test.xrf",
            "PrivaRio V4 text Xreffile",
            "Manufacturer" & vbTab & "Mfr Part Number" & vbTab & "Land Pattern" & vbTab & "On-Line-Link",
            "Acme" & vbTab & "AC-256" & vbTab & "BGA256C100P16X16_1700X1700X150" & vbTab & "http://example.com/ac256",
            "Acme" & vbTab & "AC-64" & vbTab & "BGA64C80P8X8_800X800X140" & vbTab & "",
            "Zenith" & vbTab & "ZR-1" & vbTab & "RESC1608X55N" & vbTab & "http://example.com/zr1")
        ' No list in the profile: the list is added with Add List.
        OnUi(Sub() MainForm1.usrXrefFiles = "XrefFile=")
        Dim s = OpenSearch()
        DialogHandlers.Enqueue(Sub(f) ChooseFile(f, xrf))
        OnUi(Sub()
                 ' Toolbar button 0 shows the cross-reference panel, PanelBottom.
                 ClickBar(s.ToolBar1, 0)
                 Assert.True(s.PanelBottom.Visible)
                 s.ComboBoxLibrary.SelectedIndex = 1
                 ' Add List opens the file dialog answered by the queued handler. The chosen list
                 ' is selected and loaded, with 3 rows counted.
                 s.ButtonAddList.PerformClick()
                 Assert.Equal(xrf, s.ComboBoxSearchList.SelectedItem.ToString())
                 Assert.Equal("Parts in list: 3", s.LabelListNoParts.Text)
                 Assert.Equal({"All Manufacturers", "Acme", "Zenith"}, s.ComboBoxMfr.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
                 s.ComboBoxMfr.SelectedIndex = 1
                 ' With manufacturer index 1 and an empty word, both rows of that maker are
                 ' listed. The label then reads "everything in all categories".
                 s.ButtonsearchListGo.PerformClick()
                 Assert.Equal({"AC-256", "AC-64"}, Column(s.ListView2, 1))
                 Assert.Equal("Search Results: everything in all categories", s.LabelSearchListResults.Text)
                 ' Column 2 is the land pattern. Sorting by number after "BGA" puts 64 before 256,
                 ' so AC-64 moves first.
                 Raise(s.ListView2, "OnColumnClick", New ColumnClickEventArgs(2))
                 Assert.Equal({"AC-64", "AC-256"}, Column(s.ListView2, 1))
                 ' A category double-clicked: only the part number column is searched.
                 s.ComboBoxMfr.SelectedIndex = 0
                 s.TextBoxSearchList.Text = "ZR*"
                 ' Manufacturer index 0 means all makers. TreeView2's child 1 is the part number
                 ' category, so "ZR*" is matched only in that column and the label names it.
                 s.TreeView2.SelectedNode = s.TreeView2.Nodes(0).Nodes(1)
                 Raise(s.TreeView2, "OnDoubleClick", EventArgs.Empty)
                 Assert.Equal({"ZR-1"}, Column(s.ListView2, 1))
                 Assert.Equal("Search Results: ""ZR*"" in category: Mfr Part Number", s.LabelSearchListResults.Text)
                 s.ListView2.Items(0).Selected = True
                 ' Cross-reference toolbar button 2 passes the selected row's link to
                 ' MainForm1.dataLink, as the library toolbar's link button does.
                 ClickBar(s.ToolBarXRef, 2)
                 Assert.Equal("http://example.com/zr1", MainForm1.dataLink)
                 ClearBoxes()
                 ' Transfer: the library search lists the row's land pattern.
                 Raise(s.ListView2, "OnDoubleClick", EventArgs.Empty)
                 Assert.Equal({"RESC1608X55N"}, Column(s.ListView1, 3))
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub Cross_reference_list_preferences_are_saved_to_the_profile()
        Dim xrf = WriteFile("Test.xrf", "PrivaRio V4 text Xreffile", "Manufacturer" & vbTab & "Land Pattern", "Acme" & vbTab & "X")
        OnUi(Sub() MainForm1.usrXrefFiles = "XrefFile=")
        Dim s = OpenSearch()
        DialogHandlers.Enqueue(Sub(f)
                                   Dim p = CType(f, XrefPref)
                                   p.ListBoxXrefFile.Items.Add(xrf)
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        OnUi(Sub()
                 ClickBar(s.ToolBar1, 0)
                 ' Cross-reference toolbar button 4 opens XrefPref. After it saves, the list combo
                 ' is rebuilt as its prompt plus the one list.
                 ClickBar(s.ToolBarXRef, 4)
                 Assert.Equal({"Select a cross reference list", xrf}, s.ComboBoxSearchList.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
             End Sub)
        ' The saved cross-reference list is stored in the profile as an "XrefFile=" entry.
        Assert.Contains("XrefFile=" & xrf, File.ReadAllText(Path.Combine(MainForm1.DATPath, MainForm1.DatFile)))
    End Sub

    ' Lists the shipped surface-mount library's parts with the given land patterns, selected.
    Private Function ShippedParts(ParamArray patterns() As String) As Search
        ' Points the profile at the shipped library, lists every part with an empty word and
        ' selects the rows whose Land Pattern is among the given patterns. With none given, no row
        ' is selected.
        Dim shipped = Path.Combine(folder, "CAD Data", "SMN7351A.plb")
        OnUi(Sub() MainForm1.usrLibFiles = "LibFile=" & shipped)
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
                 For Each row As ListViewItem In s.ListView1.Items
                     row.Selected = patterns.Contains(row.SubItems(3).Text)
                 Next
             End Sub)
        Return s
    End Function

    <Fact>
    Public Sub View_opens_the_part_in_its_calculator_read_only_and_closing_returns_to_Search()
        Dim s = ShippedParts("SOIC127P600X175-8N")
        OnUi(Sub()
                 ' Double-clicking the library list opens the selected part. The test expects an
                 ' SO MDI child, MainForm1.LandName set to the pattern, and Search active again
                 ' after that child closes.
                 Raise(s.ListView1, "OnDoubleClick", EventArgs.Empty)
                 Dim calc = main.MdiChildren.OfType(Of SO)().FirstOrDefault()
                 Assert.NotNull(calc)
                 Assert.Equal("SOIC127P600X175-8N", MainForm1.LandName)
                 calc.Close()
                 Application.DoEvents()
                 Assert.Same(s, main.ActiveMdiChild)
             End Sub)
        ' Only the stream-reading message is ruled out here; other boxes may appear.
        Assert.DoesNotContain("Error reading data stream", BoxText())
    End Sub

    <Fact>
    Public Sub Verify_writes_the_report_for_the_selected_parts_and_opens_it()
        Dim s = ShippedParts("SOIC127P600X175-8N", "SOIC127P1031X265-16N")
        ' Toolbar button 5 writes Report.txt into the folder for the selected parts and starts the
        ' viewer, whose log must name that report.
        OnUi(Sub() ClickBar(s.ToolBar1, 5))
        Dim report = Path.Combine(folder, "Report.txt")
        Assert.Contains(report, Opened())
        Dim text = File.ReadAllText(report)
        Assert.StartsWith("Verification Report for library:", text)
        Assert.Contains("No discrepancies", text)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub Cross_reference_search_after_Verify_lists_every_row_of_the_list()
        Dim shippedXrf = Path.Combine(folder, "CAD Data", "Discretes & Misc.xrf")
        OnUi(Sub() MainForm1.usrXrefFiles = "XrefFile=" & shippedXrf)
        Dim s = ShippedParts("SOIC127P600X175-8N", "SOIC127P1031X265-16N")
        OnUi(Sub()
                 ClickBar(s.ToolBar1, 0)
                 s.ComboBoxSearchList.SelectedIndex = 1
                 ' Verify runs here between choosing the list and searching it. The list search
                 ' must still return every row afterwards.
                 ClickBar(s.ToolBar1, 5)
                 s.ButtonsearchListGo.PerformClick()
                 ' Subtracting 2 removes the format line and the header line, so the count equals
                 ' the list's data rows. The progress bar must end at 100.
                 Assert.Equal(File.ReadAllLines(shippedXrf).Length - 2, s.ListView2.Items.Count)
                 Assert.Equal(100, s.ProgressBar2.Value)
             End Sub)
        Assert.Contains(Path.Combine(folder, "Report.txt"), Opened())
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub Verify_reports_a_part_whose_library_process_differs_from_the_current_one()
        Dim shipped = File.ReadAllLines(Path.Combine(folder, "CAD Data", "SMN7351A.plb"))
        ' The row is split on tabs. Field 1 is the .Process column, whose values are separated by
        ' semicolons.
        Dim row = shipped.First(Function(l) l.Contains(vbTab & "SOIC127P600X175-8N" & vbTab)).Split(vbTab(0))
        ' The fabrication tolerance of the part's process (field 4) no longer matches the settings.
        Dim fields = row(1).Split(";"c)
        ' Index 3 is the fourth value of the process field, which the report names "Fab Tol.".
        fields(3) = "60"
        row(1) = String.Join(";", fields)
        ' The copy keeps the original format and header lines and holds only the changed row, so
        ' it is ListView item 0 below.
        Dim changed = WriteFile("Changed.plb", shipped(0), shipped(1), String.Join(vbTab, row))
        OnUi(Sub() MainForm1.usrLibFiles = "LibFile=" & changed)
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
                 s.ListView1.Items(0).Selected = True
                 ClickBar(s.ToolBar1, 5)
             End Sub)
        Dim text = File.ReadAllText(Path.Combine(folder, "Report.txt"))
        ' A mismatch is reported per land pattern, with the differing setting named, and the "No
        ' discrepancies" line must then be absent.
        Assert.Contains("Land Pattern SOIC127P600X175-8N built with LP Calculator version", text)
        Assert.Contains("doesn't match current calculation:", text)
        Assert.Contains("Fab Tol.", text)
        Assert.DoesNotContain("No discrepancies", text)
    End Sub

    <Fact>
    Public Sub F1_runs_the_Power_Wizard_through_the_wizard_dialog_and_writes_the_CAD_data_and_report()
        Dim s = ShippedParts("SOIC127P600X175-8N", "SOIC127P1031X265-16N")
        Dim cad = Path.Combine(folder, "Rebuilt.plb")
        AnswerWizard(cad)
        ' F1 in the library list starts the wizard for the selected rows. Wiz1_IO must be the only
        ' dialog shown.
        OnUi(Sub() Raise(s.ListView1, "OnKeyDown", New KeyEventArgs(Keys.F1)))
        Assert.Equal({"Wiz1_IO"}, Dialogs)
        Dim rows = File.ReadAllLines(cad)
        ' The rebuilt CAD file repeats the library's header as its second line. Its data rows from
        ' index 2 are the two selected parts in list order.
        Assert.Equal(".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab & "Land Pattern" & vbTab & "Description" & vbTab & "On-Line-Link", rows(1))
        Assert.Equal({"SOIC127P600X175-8N", "SOIC127P1031X265-16N"}, rows.Skip(2).Select(Function(r) r.Split(vbTab(0))(3)).ToArray())
        Dim report = Path.Combine(folder, "Report.txt")
        Assert.Contains(report, Opened())
        Assert.Contains("2 parts were selected.", File.ReadAllText(report))
        Assert.DoesNotContain("could not be built", File.ReadAllText(report))
        ' BuildBatch is expected to be False again once the wizard is finished.
        Assert.False(MainForm1.BuildBatch)
        ' Each part's pattern must appear in the output files the wizard writes under Plugins.
        Assert.Contains("SOIC127P600X175-8N", File.ReadAllText(Path.Combine(folder, "Plugins", "part.p")))
        Assert.Contains("SOIC127P1031X265-16N", File.ReadAllText(Path.Combine(folder, "Plugins", "decal.d")))
        ' (The conversion into the target's own library format afterwards needs the converter's key, which
        ' the code holds only as a placeholder; its "Encryption failed" box is the wizard's.)
        Assert.StartsWith("Parts will be recreated", BoxText())
    End Sub

    <Fact>
    Public Sub A_library_changed_on_disk_is_reloaded_when_the_user_agrees()
        Dim s = OpenSearch()
        OnUi(Sub() s.ComboBoxLibrary.SelectedIndex = 1)
        ' Adds a fifth part behind the program's back. The write time is moved a minute ahead so
        ' the file reads as changed since it was loaded.
        File.AppendAllText(libPath, "c5" & vbTab & "p5" & vbTab & "l5" & vbTab & "CAPC2012X90N" & vbTab & "Chip capacitor" & vbTab & "" & vbCrLf)
        File.SetLastWriteTimeUtc(libPath, DateTime.UtcNow.AddMinutes(1))
        ' Yes answers the reload question that OnActivated raises. The count then shows the
        ' appended fifth part.
        Answers.Enqueue(MsgBoxResult.Yes)
        OnUi(Sub() Raise(s, "OnActivated", EventArgs.Empty))
        Assert.Equal("File " & libPath & " has changed." & vbCrLf & "Would you like to re-load this file?", BoxText())
        OnUi(Sub() Assert.Equal("Parts in library: 5", s.LabelNoParts.Text))
    End Sub

    <Fact>
    Public Sub A_file_that_is_not_a_library_is_refused_with_its_message()
        ' The first line is not a recognized format line. Go leaves the count label without a
        ' number, and BoxText holds both messages separated by vbLf.
        Dim other = WriteFile("Notes.plb", "Some notes", "Land Pattern")
        OnUi(Sub() MainForm1.usrLibFiles = "LibFile=" & other)
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
                 Assert.Equal("Parts in library:", s.LabelNoParts.Text)
             End Sub)
        Assert.Equal("Unrecognized format" & vbLf & "No library selected", BoxText())
    End Sub

    <Fact>
    Public Sub Every_row_of_the_shipped_cross_reference_list_transfers_to_a_part_of_the_shipped_library()
        Dim shippedXrf = Path.Combine(folder, "CAD Data", "Discretes & Misc.xrf")
        OnUi(Sub() MainForm1.usrXrefFiles = "XrefFile=" & shippedXrf)
        ' Nothing is selected in the library list. Each transfer below replaces its contents.
        Dim s = ShippedParts()
        OnUi(Sub()
                 ClickBar(s.ToolBar1, 0)
                 s.ComboBoxSearchList.SelectedIndex = 1
                 s.ButtonsearchListGo.PerformClick()
                 Assert.True(s.ListView2.Items.Count >= 2)
                 ' Each row is selected alone, transferred with cross-reference button 0 and then
                 ' deselected. The library list must hold exactly one part, with the row's land
                 ' pattern.
                 For Each row As ListViewItem In s.ListView2.Items
                     row.Selected = True
                     ClickBar(s.ToolBarXRef, 0)
                     Assert.Equal({row.SubItems(3).Text}, Column(s.ListView1, 3))
                     row.Selected = False
                 Next
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub Cross_reference_search_lists_a_row_with_missing_fields()
        Dim xrf = WriteFile("Short.xrf",
            "PrivaRio V4 text Xreffile",
            "Manufacturer" & vbTab & "Mfr Part Number" & vbTab & "Land Pattern",
            "Acme" & vbTab & "AC-256" & vbTab & "BGA256C100P16X16_1700X1700X150",
            "Zenith" & vbTab & "ZR-2")
        ' The second row has no land pattern field at all. The "*" search still lists it, showing
        ' the missing cell as "".
        OnUi(Sub() MainForm1.usrXrefFiles = "XrefFile=" & xrf)
        Dim s = OpenSearch()
        OnUi(Sub()
                 ClickBar(s.ToolBar1, 0)
                 s.ComboBoxSearchList.SelectedIndex = 1
                 s.TextBoxSearchList.Text = "*"
                 s.ButtonsearchListGo.PerformClick()
                 Assert.Equal({"AC-256", "ZR-2"}, Column(s.ListView2, 1))
                 Assert.Equal({"BGA256C100P16X16_1700X1700X150", ""}, Column(s.ListView2, 2))
             End Sub)
    End Sub

    ''' <summary>Opens the library and then the cross reference preferences from Search; each shows its list, the
    ''' library one then runs edit (when given), and each is saved and closed. Returns the two lists as shown.</summary>
    Private Function ListsInPreferences(s As Search, edit As Action(Of SearchPref)) As (Libs As String(), Lists As String())
        ' Dialogs open in click order, SearchPref from button 7 and then XrefPref from the
        ' cross-reference button 4. The handlers are queued in that same order, so swapping the
        ' clicks would cast the wrong form.
        Dim libs As String() = Nothing, lists As String() = Nothing
        DialogHandlers.Enqueue(Sub(f)
                                   Dim p = CType(f, SearchPref)
                                   libs = p.ListBoxLibFile.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
                                   ' The library list is captured before edit runs, so Libs shows
                                   ' the list as the dialog opened it.
                                   If edit IsNot Nothing Then edit(p)
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        DialogHandlers.Enqueue(Sub(f)
                                   Dim p = CType(f, XrefPref)
                                   lists = p.ListBoxXrefFile.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        OnUi(Sub()
                 ClickBar(s.ToolBar1, 7)
                 ClickBar(s.ToolBar1, 0)
                 ClickBar(s.ToolBarXRef, 4)
             End Sub)
        Return (libs, lists)
    End Function

    <Fact>
    Public Sub Library_and_cross_reference_lists_after_an_empty_entry_stay_in_the_preferences()
        Dim other = WriteFile("Other.plb", "PrivaRio V4 text Libfile", "Land Pattern", "X")
        Dim xrf = WriteFile("Test.xrf", "PrivaRio V4 text Xreffile", "Manufacturer" & vbTab & "Land Pattern", "Acme" & vbTab & "X")
        Dim xrf2 = WriteFile("Other.xrf", "PrivaRio V4 text Xreffile", "Manufacturer" & vbTab & "Land Pattern", "Acme" & vbTab & "Y")
        OnUi(Sub()
                 ' The empty entry between ";;" must not cut off what follows. Both paths after it
                 ' are shown and saved.
                 MainForm1.usrLibFiles = "LibFile=" & libPath & ";;" & other
                 MainForm1.usrXrefFiles = "XrefFile=" & xrf & ";;" & xrf2
             End Sub)
        Dim shown = ListsInPreferences(OpenSearch(), Nothing)
        Assert.Equal({libPath, other}, shown.Libs)
        Assert.Equal({xrf, xrf2}, shown.Lists)
        Dim dat = File.ReadAllText(Path.Combine(MainForm1.DATPath, MainForm1.DatFile))
        Assert.Contains(other, dat)
        Assert.Contains(xrf2, dat)
    End Sub

    ' Writes a copy of the shipped library holding the part with the given land pattern, each line changed by edit.
    Private Function ShippedCopy(name As String, pattern As String, edit As Func(Of String, String)) As String
        ' The format line is kept as is, while the header and the row go through the same edit so
        ' their columns stay aligned.
        Dim shipped = File.ReadAllLines(Path.Combine(folder, "CAD Data", "SMN7351A.plb"))
        Dim row = shipped.First(Function(l) l.Contains(vbTab & pattern & vbTab))
        Dim copy = WriteFile(name, shipped(0), edit(shipped(1)), edit(row))
        OnUi(Sub() MainForm1.usrLibFiles = "LibFile=" & copy)
        Return copy
    End Function

    ' Answers the Power Wizard's dialog: PADS ASCII files and the CAD data file cad, then Create.
    Private Sub AnswerWizard(cad As String)
        ' The multipart edition (licence option) carries the Power Wizard.
        OnUi(Sub() MainForm1.ZENVEREXVersion = True)
        DialogHandlers.Enqueue(Sub(f)
                                   Dim w = CType(f, Wiz1_IO)
                                   w.RadioButtonPadsAscii.Checked = True
                                   w.CheckBoxCAD.Checked = True
                                   w.TextBoxCADFile.Text = cad
                                   w.TextBoxPartName.Text = "rebuilt"
                                   w.TextBoxLibDir.Text = Path.Combine(folder, "Lib")
                                   ' The click is posted, not run here, so Create runs once the
                                   ' handler has returned and the dialog is processing messages.
                                   w.BeginInvoke(New MethodInvoker(Sub() w.ButtonCreate.PerformClick()))
                               End Sub)
    End Sub

    <Fact>
    Public Sub A_library_without_a_Land_Pattern_column_is_verified_and_F1_builds_nothing_and_leaves_batch_mode()
        ' Drops field index 3, the Land Pattern, from both the header and the row.
        ShippedCopy("NoName.plb", "SOIC127P600X175-8N", Function(l) String.Join(vbTab, l.Split(vbTab(0)).Where(Function(f, k) k <> 3)))
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
                 s.ListView1.Items(0).Selected = True
                 ClickBar(s.ToolBar1, 5)
             End Sub)
        Assert.Contains("No discrepancies", File.ReadAllText(Path.Combine(folder, "Report.txt")))
        Assert.Equal("", BoxText())
        Dim cad = Path.Combine(folder, "Rebuilt.plb")
        AnswerWizard(cad)
        OnUi(Sub() Raise(s.ListView1, "OnKeyDown", New KeyEventArgs(Keys.F1)))
        Assert.Equal({"Wiz1_IO"}, Dialogs)
        ' Without a Land Pattern column no CAD file is written, yet batch mode is still left.
        Assert.False(File.Exists(cad))
        Assert.False(MainForm1.BuildBatch)
    End Sub

    <Fact>
    Public Sub F1_writes_a_user_column_whose_name_starts_with_a_dot_under_its_header()
        ' Adds a ".Note" column to the header and "n1" to the row. The rebuilt file must place n1
        ' under wherever ".Note" lands in its own header.
        ShippedCopy("Noted.plb", "SOIC127P600X175-8N", Function(l) l & vbTab & If(l.StartsWith(".Component"), ".Note", "n1"))
        Dim s = OpenSearch()
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
                 s.ListView1.Items(0).Selected = True
             End Sub)
        Dim cad = Path.Combine(folder, "Rebuilt.plb")
        AnswerWizard(cad)
        OnUi(Sub() Raise(s.ListView1, "OnKeyDown", New KeyEventArgs(Keys.F1)))
        Dim rows = File.ReadAllLines(cad)
        Dim note = Array.IndexOf(rows(1).Split(vbTab(0)), ".Note")
        Assert.Equal("n1", rows(2).Split(vbTab(0))(note))
    End Sub

    ''' <summary>Paths holding "=" stay whole in both preferences, in the profile and at the next start; Up with nothing
    ''' selected, after the library moved down to the end was removed, only says so.</summary>
    <Fact>
    Public Sub Library_and_cross_reference_paths_with_an_equals_sign_stay_whole_through_the_preferences_and_the_next_start()
        ' Both file names contain "=", which also appears in each profile entry's "LibFile=" and
        ' "XrefFile=" prefix.
        Dim other = WriteFile("A=B.plb", "PrivaRio V4 text Libfile", "Land Pattern", "X")
        Dim xrf = WriteFile("C=D.xrf", "PrivaRio V4 text Xreffile", "Manufacturer" & vbTab & "Land Pattern", "Acme" & vbTab & "X")
        OnUi(Sub()
                 MainForm1.usrLibFiles = "LibFile=" & libPath & ";" & other
                 MainForm1.usrXrefFiles = "XrefFile=" & xrf
             End Sub)
        Dim upError As Exception = Nothing
        Answers.Enqueue(MsgBoxResult.Yes)
        ' Selects libPath, moves it to the end with Down, removes it after the queued Yes, then
        ' presses Up with nothing selected. BoxText must show the removal question and "Nothing
        ' Selected.", and upError must stay Nothing.
        Dim shown = ListsInPreferences(OpenSearch(), Sub(p)
                                                         p.ListBoxLibFile.SelectedIndex = 0
                                                         p.ButtonDown.PerformClick()
                                                         p.ButtonRemove.PerformClick()
                                                         Try
                                                             p.ButtonUp.PerformClick()
                                                         Catch ex As Exception
                                                             upError = ex
                                                         End Try
                                                     End Sub)
        Assert.Equal({libPath, other}, shown.Libs)
        Assert.Equal({xrf}, shown.Lists)
        Assert.Null(upError)
        Assert.Equal("Remove " & libPath & "?" & vbLf & "Nothing Selected.", BoxText())
        ' Starting again from the folder reloads the saved profile. The entries must hold the full
        ' paths with "=" and without the removed library.
        StartProgram(folder)
        Assert.Equal("LibFile=" & other, MainForm1.usrLibFiles)
        Assert.Equal("XrefFile=" & xrf, MainForm1.usrXrefFiles)
    End Sub

End Class
