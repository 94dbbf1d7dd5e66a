Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleWizard

''' <summary>Helpers of the OSC, LCC and CHPA tests (kept in this class so their names stay private to these tests).</summary>
Public MustInherit Class OscLccChpaJobs
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with both licence options
    ''' cleared unless it sets them itself.
    ''' </summary>
    Public Sub New()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
    End Sub

    ''' <summary>
    ''' The licence options are shared fields of MainForm1, so they are cleared again after stopping
    ''' the program; otherwise one test's licence would carry into the next.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
    End Sub

    ''' <summary>Opens a calculator as a user does: main toolbar "SMD Calculator", pick the family, OK.</summary>
    Protected Shared Function Open(Of T As Form)(main As MainForm1, code As String) As T
        ' Main toolbar button 6 opens the family chooser as an MDI child; First throws if no
        ' SelType child is open by the time the lambda runs.
        ClickToolbar(main, 6)
        OnUi(Sub()
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 For Each it As ListViewItem In st.ListView1.Items
                     ' Every item's selection is set, so only rows whose text holds the code in
                     ' parentheses stay selected: code "OSC" selects a row showing "(OSC)" and
                     ' deselects the rest.
                     it.Selected = it.Text.Contains("(" & code & ")")
                 Next
                 st.ButtonOK.PerformClick()
                 ' Pumps pending messages so the calculator opened by OK is among the MDI children
                 ' before FindChild looks for it.
                 Application.DoEvents()
             End Sub)
        Return FindChild(Of T)(main)
    End Function

    ''' <summary>Clicks button index of a calculator's own toolbar (its ButtonClick handler runs).</summary>
    Protected Shared Sub Bar(tb As ToolBar, index As Integer)
        OnUi(Sub()
                 ' OnButtonClick is protected, so it is reached by reflection; invoking it raises
                 ' ButtonClick with the chosen button, as a real click does, and an index outside
                 ' tb.Buttons throws.
                 Dim raise = GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                 Try
                     raise.Invoke(tb, New Object() {New ToolBarButtonClickEventArgs(tb.Buttons(index))})
                 Catch ex As TargetInvocationException
                     ' Reflection wraps whatever the handler throws in TargetInvocationException;
                     ' rethrowing the inner exception lets a test see the handler's own exception
                     ' type.
                     Throw ex.InnerException
                 End Try
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>Rows of the shipped surface-mount library whose component starts with the given text (e.g. "OSC;CV;").</summary>
    Protected Shared Function Rows(start As String) As List(Of String())
        Dim found As New List(Of String())
        ' Skip(2) passes over the two header lines, the same two that OwnLibrary copies; each
        ' remaining line holds tab-separated cells, with the encrypted component string in cell 0.
        For Each line In File.ReadAllLines(Path.Combine(ShippedFolder, "CAD Data", "SMN7351A.plb")).Skip(2)
            Dim cells = line.Split(ControlChars.Tab)
            ' Only cell 0 is decrypted and matched by prefix, and the raw cells are kept, so
            ' row(0) stays encrypted for FromSearch and OwnLibrary.
            If Utilities.DecryptComponent(cells(0), Utilities.ComponentPW).StartsWith(start) Then found.Add(cells)
        Next
        Return found
    End Function

    ''' <summary>True when the picture holds something other than the black background.</summary>
    Protected Shared Function Drawn(img As Image) As Boolean
        ' A missing picture counts as nothing drawn.
        If img Is Nothing Then Return False
        ' The cast throws if the image is not a Bitmap.
        Dim bmp = CType(img, Bitmap)
        ' Only every third pixel in each direction is read, which keeps GetPixel calls few; a mark
        ' that falls between sampled pixels is not seen.
        For x = 0 To bmp.Width - 1 Step 3
            For y = 0 To bmp.Height - 1 Step 3
                Dim c = bmp.GetPixel(x, y)
                ' Channels are widened to Integer because Byte addition would overflow at 255 +
                ' 255; a sum above 60 counts as drawn, so dark noise such as (20, 20, 20) still
                ' reads as background.
                If CInt(c.R) + CInt(c.G) + CInt(c.B) > 60 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Hands a part to the calculator as the master Search window does.</summary>
    Protected Shared Sub FromSearch(main As MainForm1, row As String(), Optional land As String = Nothing)
        ' The View comes from an open Search window, which a closed calculator activates again.
        If FindChild(Of Search)(main) Is Nothing Then ClickToolbar(main, 2)
        ' These shared fields carry the part as the Search window leaves them: cell 0 component, 1
        ' process, 2 land, 3 land name, 5 link; they must be set before the viewer call below
        ' reads them.
        MainForm1.ZENVEREXComponent = row(0)
        MainForm1.ZENVEREXProcess = row(1)
        ' With no land given, the row's own land from cell 2 is used.
        MainForm1.ZENVEREXLand = If(land, row(2))
        MainForm1.LandName = row(3)
        MainForm1.dataLink = row(5)
        OnUi(Sub()
                 ' SearchResultsSMDViewer is a non-public MainForm1 method; calling it on the UI
                 ' thread opens the calculator in viewer mode with the fields set above.
                 GetType(MainForm1).GetMethod("SearchResultsSMDViewer", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing)
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>A .Land cell whose first land dimension no longer matches the calculation.</summary>
    Protected Shared Function OtherLand(land As String, field As Integer) As String
        ' The land cell is a semicolon-separated list; field picks which entry changes.
        Dim f = land.Split(";"c)
        ' Adds 500 to that entry, e.g. "1200" becomes "1700"; a non-numeric entry makes CInt
        ' throw, and an index past the end throws too.
        f(field) = (CInt(f(field)) + 500).ToString()
        Return String.Join(";", f)
    End Function

    ''' <summary>Prints through the calculator's toolbar with a preview controller; returns the pages made.</summary>
    Protected Shared Function Pages(tb As ToolBar, doc As PrintDocument) As Integer
        ' The preview controller renders pages in memory instead of sending them to a printer, so
        ' they can be counted afterwards.
        Dim ctl As New PreviewPrintController()
        OnUi(Sub() doc.PrintController = ctl)
        ' Answers the print dialog opened by toolbar button 0 with OK; it has to be queued before
        ' the click that shows it.
        DialogHandlers.Enqueue(Sub(d) d.DialogResult = DialogResult.OK)
        Bar(tb, 0)
        ' GetPreviewPageInfo holds one entry for each page made, so its length is the page count.
        Return OnUi(Function() ctl.GetPreviewPageInfo().Length)
    End Function

    ''' <summary>What the web opener stand-in recorded in the program folder.</summary>
    Protected Shared Function Opened() As String
        ' The log is looked for in the current directory, which the tests use as the program
        ' folder.
        Dim log = Path.Combine(Directory.GetCurrentDirectory(), "opened.log")
        ' Polls up to 50 times at 100 ms, about five seconds, because the file is written by
        ' another process; if it never appears, the result is an empty string.
        For i = 1 To 50
            If File.Exists(log) Then Return File.ReadAllText(log)
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' DoubleClick has no public raiser, so protected OnDoubleClick is invoked by reflection;
    ''' DoEvents lets the windows it opens settle.
    ''' </summary>
    Protected Shared Sub DoubleClickOn(c As Control)
        OnUi(Sub()
                 GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>The calculator the main window opened last (its childform field).</summary>
    Protected Shared Function Current(Of T As Form)(main As MainForm1, field As String) As T
        ' Reads a non-public instance property of MainForm1 by its name and casts it to T; a wrong
        ' name leaves GetProperty returning Nothing, and the GetValue call then fails.
        Return OnUi(Function() CType(GetType(MainForm1).GetProperty(field, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(main), T))
    End Function

    ''' <summary>
    ''' Full path of the settings file that preferences are saved to; the preferences test reads it
    ''' back for a saved flag.
    ''' </summary>
    Protected Shared Function DatPath() As String
        Return Path.Combine(MainForm1.DATPath, MainForm1.DatFile)
    End Function
End Class

''' <summary>The oscillator calculator (issue 8).</summary>
Public Class OSCTests
    Inherits OscLccChpaJobs

    ''' <summary>Makes the OSC default library a file in CAD Data holding the shipped header and the given rows.</summary>
    Private Shared Function OwnLibrary(name As String, ParamArray rows As String()) As String
        ' The file is written into the same CAD Data folder from which the shipped header is read.
        Dim folder = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data")
        Dim own = Path.Combine(folder, name)
        ' The shipped two header lines come first, so the file keeps the library format that Rows
        ' and the calculator skip past; each row must already be tab-joined.
        File.WriteAllLines(own, File.ReadAllLines(Path.Combine(folder, "SMN7351A.plb")).Take(2).Concat(rows))
        ' OSClib keeps the "OSCLib=" prefix in front of the path; the doubled-separator test
        ' strips it to get the bare path.
        MainForm1.OSClib = "OSCLib=" & own
        ' The session list is semicolon-separated, so the new file is added after a separator.
        MainForm1.SessionLibFiles &= ";" & own
        Return own
    End Function

    <Fact>
    Public Sub Viewer_lists_filters_previews_and_shows_a_part()
        Dim m = StartProgram()
        Dim f = Open(Of OSC)(m, "OSC")
        Dim cv = Rows("OSC;CV;")(0)
        ' The side-concave style (13 fields) filters on its own boxes too.
        OnUi(Sub()
                 ' Lead style index 1 is the side-concave style, whose own SL1nom box also filters
                 ' the search.
                 f.ComboBoxLeadStyle.SelectedIndex = 1
                 f.TextBoxSL1nom.Text = "5.00"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        ' Another lead style empties the list; Search lists that style's parts.
        OnUi(Sub() f.ComboBoxLeadStyle.SelectedIndex = 0)
        Assert.Equal(0, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        ' A typed body length is a filter that the part's own value passes.
        OnUi(Sub()
                 f.TextBoxCL1nom.Text = "3.20"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        ' Selecting a row loads the part and draws its preview.
        OnUi(Sub() f.ListView1.Items(0).Selected = True)
        Assert.True(OnUi(Function() Drawn(f.PictureBoxPreview.Image)))
        ' The double-click opens the viewer group, whose land name must equal cell 3 of the
        ' shipped row.
        DoubleClickOn(f.ListView1)
        Assert.True(OnUi(Function() f.GroupBoxVeiwer.Visible))
        Assert.Equal(cv(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtX1.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub A_typed_pitch_filters_the_side_concave_and_J_lead_searches()
        Dim m = StartProgram()
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub()
                 f.ComboBoxLeadStyle.SelectedIndex = 1
                 ' A pitch of 1.27 matches no side-concave part, while 2.54 matches the one part.
                 f.TextBoxSPitch.Text = "1.27"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(0, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub()
                 f.TextBoxSPitch.Text = "2.54"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub()
                 ' The J-lead style with pitch 2.54 finds no part.
                 f.ComboBoxLeadStyle.SelectedIndex = 2
                 f.TextBoxJLPitch.Text = "2.54"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(0, OnUi(Function() f.ListView1.Items.Count))
    End Sub

    <Fact>
    Public Sub A_short_library_row_ends_the_search_with_the_read_message()
        Dim m = StartProgram()
        ' "OSCshort" is a row with a single cell, so reading it fails; the search must show the
        ' read message, leave the list empty and restore the default cursor.
        OwnLibrary("Short.plb", "OSCshort", String.Join(vbTab, Rows("OSC;CV;")(0)))
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Contains("Error reading file", BoxText())
        Assert.Equal(0, OnUi(Function() f.ListView1.Items.Count))
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
    End Sub

    <Fact>
    Public Sub A_bad_record_stops_the_search_after_one_message()
        Dim m = StartProgram()
        Dim bad = CType(Rows("OSC;CV;")(0).Clone(), String())
        ' A non-numeric length; this record's encrypted form holds no tab or line break, so the row keeps its fields.
        bad(0) = Utilities.EncryptComponent("OSC;CV;4;x;200;5000;200;1600;150;2950;150;1500", Utilities.ComponentPW)
        ' The same bad record appears twice, yet exactly one "Error reading data stream" line is
        ' expected, so the search stops at the first bad record.
        OwnLibrary("Bad.plb", String.Join(vbTab, bad), String.Join(vbTab, bad))
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Single(BoxText().Split(ChrW(10)), Function(b) b.StartsWith("Error reading data stream"))
    End Sub

    <Fact>
    Public Sub A_list_pick_loads_after_a_search_of_a_vanished_library()
        Dim m = StartProgram()
        Dim own = OwnLibrary("Gone.plb", String.Join(vbTab, Rows("OSC;CV;")(0)))
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' The library is deleted after the first search, so the second search reports "File not
        ' found" while the list keeps its item; picking that item still fills L1nom with "3.20".
        File.Delete(own)
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = False
                 f.TextBoxCL1nom.Text = ""
                 f.ListView1.Items(0).Selected = True
             End Sub)
        Assert.Contains("File not found", BoxText())
        Assert.Equal("3.20", OnUi(Function() f.TextBoxCL1nom.Text))
    End Sub

    <Fact>
    Public Sub Search_again_after_a_multiple_selection_loads_the_reselected_part()
        Dim m = StartProgram()
        Dim a = CType(Rows("OSC;CV;")(0).Clone(), String())
        Dim b = CType(a.Clone(), String())
        ' The two rows differ only in land name, cell 3.
        a(3) = "OSCA"
        b(3) = "OSCB"
        OwnLibrary("Two.plb", String.Join(vbTab, a), String.Join(vbTab, b))
        ' The edition that allows several selected rows; the form reads it only while it loads.
        Dim edition = MainForm1.ZENVEREXVersion
        MainForm1.ZENVEREXVersion = True
        Dim f = Open(Of OSC)(m, "OSC")
        ' The edition flag is shared, so it is restored as soon as the form has loaded.
        MainForm1.ZENVEREXVersion = edition
        ' The second search keys on the dimensions that the first one's pick filled in; the third keeps that key.
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ButtonSearch.PerformClick()
             End Sub)
        Dim first = OnUi(Function() f.TextBoxlandName.Text)
        OnUi(Sub()
                 For Each it As ListViewItem In f.ListView1.Items
                     it.Selected = True
                 Next
                 ' With every row selected, searching again must keep the land name that the
                 ' earlier pick showed.
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(first, OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub A_doubled_separator_in_the_library_list_keeps_the_chosen_library()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim chosen = MainForm1.OSClib.Replace("OSCLib=", "")
        ' The leading ";;" puts empty entries at the start of the session list.
        MainForm1.SessionLibFiles = ";;" & MainForm1.SessionLibFiles
        Dim f = Open(Of OSC)(m, "OSC")
        Assert.Equal(chosen, OnUi(Function() CStr(f.ComboBoxLibrary.SelectedItem)))
        Dim inPref As String = Nothing
        ' Runs when toolbar button 5 opens the preferences dialog; it records the dialog's chosen
        ' library and closes the dialog.
        DialogHandlers.Enqueue(Sub(d)
                                   inPref = CStr(CType(d, OSCPref).ComboBoxLibrary.SelectedItem)
                                   d.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        Assert.Equal(chosen, inPref)
    End Sub

    <Fact>
    Public Sub Search_hand_off_shows_the_part_read_only_and_reports_a_different_land()
        Dim m = StartProgram()
        Dim row = Rows("OSC;SOJ;")(0)
        ' Field 2 of the land is moved by 500, so the stored land differs from the calculation.
        FromSearch(m, row, OtherLand(row(2), 2))
        Dim f = FindChild(Of OSC)(m)
        Assert.StartsWith("LP Viewer - ", OnUi(Function() f.Text))
        Assert.False(OnUi(Function() f.GroupBoxComponent.Enabled))
        Assert.Equal(row(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.Contains("doesn't match current calculation", OnUi(Function() f.TextBoxMessage.Text))
        ' A stored land of six fields is reported as corrupted, without the previous land's differences.
        FromSearch(m, row, String.Join(";", row(2).Split(";"c).Take(6)))
        f = FindChild(Of OSC)(m)
        Assert.Contains("Corrupted", OnUi(Function() f.TextBoxMessage.Text))
        Assert.DoesNotContain("Original", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_demo_and_recalculate()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub()
                 f.ComboBoxLeadStyle.SelectedIndex = 2
                 f.TextBoxJLPitch.Text = "5.08"
                 f.TextBoxJLLnom.Text = "9.60"
                 f.TextBoxJLLTol.Text = "0.20"
                 f.TextBoxJLTCnom.Text = "7.62"
                 f.TextBoxJLWnom.Text = "0.51"
                 f.TextBoxJLWTol.Text = "0.10"
                 f.TextBoxJLAmax.Text = "8.85"
                 f.TextBoxJLBmax.Text = "14.00"
                 f.TextBoxJLHmax.Text = "4.70"
                 f.ButtonOK.PerformClick()
             End Sub)
        ' The name carries the pitch, A, B and H in hundredths: 5.08 gives 508, 8.85 gives 885,
        ' 14.00 gives 1400 and 4.70 gives 470.
        Assert.Equal("OSCJ508P885X1400X470-4N", OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtZ1max.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        Dim z1 = OnUi(Function() f.txtZ1max.Text)
        OnUi(Sub()
                 ' Own settings with a fabrication tolerance of 0.40 must change Z1max from the
                 ' first result.
                 f.CheckBoxSettings.Checked = True
                 f.TextBoxFabTol.Text = "0.40"
                 f.ButtonCalculate.PerformClick()
             End Sub)
        Assert.NotEqual(z1, OnUi(Function() f.txtZ1max.Text))
        ' Environment index 0 gives a land name ending in "M".
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 0)
        Assert.EndsWith("M", OnUi(Function() f.TextBoxlandName.Text))
        OnUi(Sub()
                 ' Demo after Reset refills the J-lead demo values, e.g. L nom 9.60.
                 f.ButtonReset.PerformClick()
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.Equal("9.60", OnUi(Function() f.TextBoxJLLnom.Text))
        Assert.NotEqual("", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub A_corner_concave_gap_raised_on_one_axis_warns_of_the_heel_trim()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub()
                 f.ButtonDemo.PerformClick()
                 ' Raising only the CS1 gap on the demo part triggers the heel-trim warning.
                 f.TextBoxCS1nom.Text = "0.30"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Heel is being trimmed", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_forms_message()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub()
                 f.ButtonDemo.PerformClick()
                 ' A non-numeric L1nom stops the calculation with the form's own message.
                 f.TextBoxCL1nom.Text = "abc"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for L1nom.", BoxText())
    End Sub

    <Fact>
    Public Sub Preferences_are_saved_read_back_and_used()
        Dim m = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of OSC)(m, "OSC")
        Dim typeAfter As Integer = -1
        Dim kept As String = Nothing
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, OSCPref)
                                   ' The corner-concave row carries the "use my settings" flag for every style.
                                   p.CheckBoxOSCSettings.Checked = True
                                   ' Switching the lead type asks to save ("Yes"); the save fails, so the type and the edit stay.
                                   Dim fab = p.TextBoxOSCFabTol.Text
                                   ' "0,12x" is not a number, so the save prompted by the type
                                   ' switch fails; the asserts expect the type to stay at 0 and
                                   ' the edit to remain.
                                   p.TextBoxOSCFabTol.Text = "0,12x"
                                   ' The save prompt raised by the type switch takes its answer
                                   ' from the Answers queue.
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   p.ComboBoxOSCType.SelectedIndex = 1
                                   typeAfter = p.ComboBoxOSCType.SelectedIndex
                                   kept = p.TextBoxOSCFabTol.Text
                                   ' A valid value is put back before the explicit save.
                                   p.TextBoxOSCFabTol.Text = fab
                                   p.SaveChanges()
                                   p.ComboBoxOSCType.SelectedIndex = 1     ' side concave (2V)
                                   p.CheckBoxOSCSettings.Checked = True
                                   p.TextBoxOSCFabTol.Text = "0.12"
                                   ' Saving the side-concave style with own settings writes
                                   ' "OSC2V=1;" to the settings file.
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        Assert.Equal(0, typeAfter)
        Assert.Equal("0,12x", kept)
        Assert.Contains("OSC2V=1;", File.ReadAllText(DatPath()))
        ' Restarting in the same folder reads the saved preferences, so the demo uses 0.12 in both
        ' the form and the calculation module.
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = Open(Of OSC)(m, "OSC")
        OnUi(Sub()
                 f.ComboBoxLeadStyle.SelectedIndex = 1
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.Equal("0.12", OnUi(Function() f.TextBoxFabTol.Text))
        Assert.Equal(0.12, ModuleOSCCalc.OSCCalc.FabTol, 3)
    End Sub

    <Fact>
    Public Sub Saving_while_presets_show_keeps_the_users_own_goals_and_settings()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of OSC)(m, "OSC")
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, OSCPref)
                                   p.ComboBoxOSCType.SelectedIndex = 3     ' L bend
                                   p.ComboBoxOSCEnviron.SelectedIndex = 3  ' user
                                   p.TextBoxOSCSideGoal.Text = "0.33"
                                   p.CheckBoxOSCSettings.Checked = True
                                   p.TextBoxOSCFabTol.Text = "0.12"
                                   ' The first save stores the user's side goal 0.33 and
                                   ' fabrication tolerance 0.12.
                                   p.SaveChanges()
                                   p.ComboBoxOSCEnviron.SelectedIndex = 0  ' most: preset goals show
                                   p.CheckBoxOSCSettings.Checked = False   ' default settings show
                                   ' The second save happens while preset goals and default
                                   ' settings show, and it must not overwrite the user's values.
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        ' Splitting on both ";" and "=" puts the stored values at slots 5 and 7, in thousandths:
        ' 0.33 is "330" and 0.12 is "120".
        Dim slots = MainForm1.usrOSC(4).Split(";"c, "="c)
        Assert.Equal("330", slots(5))
        Assert.Equal("120", slots(7))
    End Sub

    <Fact>
    Public Sub Print_renders_the_datasheet_pages()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' The demo datasheet prints as two pages.
        Assert.Equal(2, Pages(f.ToolBar1, f.PrintDocument1))
    End Sub

    <Fact>
    Public Sub A_print_that_fails_is_reported()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub()
                 f.ButtonDemo.PerformClick()
                 ' NoPrinter makes the print job throw as it starts, and the calculator must
                 ' report that failure.
                 f.PrintDocument1.PrintController = New NoPrinter()
             End Sub)
        DialogHandlers.Enqueue(Sub(d) d.DialogResult = DialogResult.OK)
        Bar(f.ToolBar1, 0)
        Assert.Contains("Printing could not be completed", BoxText())
    End Sub

    ''' <summary>A print controller that fails as a print job does when no printer is available.</summary>
    Private Class NoPrinter
        Inherits StandardPrintController
        Public Overrides Sub OnStartPrint(document As PrintDocument, e As PrintEventArgs)
            ' Throwing at start of print stops the job before any page is made.
            Throw New InvalidPrinterException(document.PrinterSettings)
        End Sub
    End Class

    <Fact>
    Public Sub Web_link_hands_the_parts_link_to_the_main_window()
        Dim m = StartProgram()
        Dim f = Open(Of OSC)(m, "OSC")
        Dim row = Rows("OSC;CV;")(0)
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        ' Toolbar button 3 copies the selected part's link, cell 5, into dataLink.
        Bar(f.ToolBar1, 3)
        Assert.Equal(row(5), MainForm1.dataLink)
        ' Under Mono Process.Start does not reach the opener stand-in; WebLink then names the link in its message.
        Assert.Contains(row(5), Opened() & BoxText())
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        ' The wizard button needs both the calculator and librarian options.
        MainForm1.OptionLibrarian = True
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.True(OnUi(Function() f.ToolBarButtonWizard.Enabled))
        ' Button 2 opens the first wizard dialog and passes on the pattern type and the land name
        ' as the decal name.
        Bar(f.ToolBar1, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal("OSC", Wizard.W_Type)
        Assert.Equal(OnUi(Function() f.TextBoxlandName.Text), Wizard.DecalName)
    End Sub

    <Fact>
    Public Sub A_corrupt_part_record_is_refused_with_the_parse_message()
        Dim m = StartProgram()
        Dim row = CType(Rows("OSC;CV;")(0).Clone(), String())
        ' The second field is a number too large for a 32-bit integer, so the part record fails to
        ' parse.
        row(0) = Utilities.EncryptComponent("OSC;CV;4;99999999999;200;5000;200;1600;150;2950;150;1500", Utilities.ComponentPW)
        FromSearch(m, row)
        Assert.Contains("Error parsing component data string", BoxText())
    End Sub

    <Fact>
    Public Sub Reset_after_a_list_pick_clears_the_form()
        Dim m = StartProgram()
        Dim f = Open(Of OSC)(m, "OSC")
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        Assert.Equal("3.20", OnUi(Function() f.TextBoxCL1nom.Text))
        ' Reset after a list pick clears the inputs and sets the title back to Untitled.
        OnUi(Sub() f.ButtonReset.PerformClick())
        Assert.Equal("", OnUi(Function() f.TextBoxCL1nom.Text))
        Assert.EndsWith("Untitled", OnUi(Function() f.Text))
    End Sub

End Class
