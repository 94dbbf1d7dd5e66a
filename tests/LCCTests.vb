Imports ELMEDEX.ModuleWizard

''' <summary>The leadless chip carrier calculator (issue 12).</summary>
Public Class LCCTests
    Inherits OscLccChpaJobs

    ''' <summary>
    ''' The calculator option is never switched on here, so the form stays a viewer: Search with no
    ''' filter lists as many parts as Rows returns for "LCC;", a pin filter narrows the list,
    ''' selecting draws the preview, and a double click opens the part in the viewer.
    ''' </summary>
    <Fact>
    Public Sub Viewer_lists_filters_previews_and_shows_a_part()
        Dim m = StartProgram()
        Dim f = Open(Of LCC)(m, "LCC")
        ' parts is read before any search so its count is the expected length of the unfiltered
        ' list; parts(1)(3), the land name cell of the second row, is the part the 5-pin filter
        ' must leave.
        Dim parts = Rows("LCC;")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Equal(parts.Count, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub()
                 ' The filter is typed and Search clicked in one UI call, so the list is rebuilt
                 ' from the new pin count; exactly one listed part must match it.
                 f.TextBoxPinsL1.Text = "5"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        ' Selecting alone must already draw PictureBoxPreview; only the double click below shows
        ' GroupBoxVeiwer with the land name and the coordinate boxes.
        OnUi(Sub() f.ListView1.Items(0).Selected = True)
        Assert.True(OnUi(Function() Drawn(f.PictureBoxPreview.Image)))
        DoubleClickOn(f.ListView1)
        Assert.True(OnUi(Function() f.GroupBoxVeiwer.Visible))
        Assert.Equal(parts(1)(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtX1.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' A part opened from its own list entry is not a hand-off, so the mismatch text that the
        ' next test expects must not appear.
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Search_hand_off_shows_the_part_read_only_and_reports_a_different_land()
        Dim m = StartProgram()
        Dim row = Rows("LCC;")(0)
        ' OtherLand builds a land from row(2) that differs from the row's own, so the form opened
        ' by FromSearch must report the mismatch while still showing the row's land name
        ' read-only.
        FromSearch(m, row, OtherLand(row(2), 3))
        ' The hand-off opens the form itself, so it is looked up among the main window's children
        ' instead of being opened with Open.
        Dim f = FindChild(Of LCC)(m)
        Assert.StartsWith("LP Viewer - ", OnUi(Function() f.Text))
        Assert.False(OnUi(Function() f.GroupBoxComponent.Enabled))
        Assert.Equal(row(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.Contains("doesn't match current calculation", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_demo_and_recalculate()
        Dim m = StartProgram()
        ' The option is set before the form is opened, as in every calculator test of this class,
        ' so OK calculates from the typed dimensions instead of searching.
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 f.TextBoxPitch.Text = "1.27"
                 f.TextBoxPinsL1.Text = "5"
                 f.TextBoxPinsL2.Text = "5"
                 f.RadioButtonPin1Side.Checked = True
                 f.TextBoxL1min.Text = "8.64"
                 f.TextBoxL1max.Text = "9.14"
                 f.TextBoxL2min.Text = "8.64"
                 f.TextBoxL2max.Text = "9.14"
                 f.TextBoxT1min.Text = "1.02"
                 f.TextBoxT1max.Text = "1.52"
                 f.TextBoxW1min.Text = "0.56"
                 f.TextBoxW1max.Text = "0.71"
                 f.TextBoxHmax.Text = "2.03"
                 f.ButtonOK.PerformClick()
             End Sub)
        ' The whole generated name is compared, so any change in how these inputs are rounded or
        ' named fails here.
        Assert.Equal("LCCS127P889X889X203-20N", OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtZ1max.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' z1 keeps the default-settings Z1max, so the recalculation below can be shown to change
        ' it.
        Dim z1 = OnUi(Function() f.txtZ1max.Text)
        OnUi(Sub()
                 ' With own settings checked and a Fab tolerance of 0.40, Calculate must give a
                 ' Z1max different from z1.
                 f.CheckBoxSettings.Checked = True
                 f.TextBoxFabTol.Text = "0.40"
                 f.ButtonCalculate.PerformClick()
             End Sub)
        Assert.NotEqual(z1, OnUi(Function() f.txtZ1max.Text))
        ' Choosing environment index 0 must rename the pattern at once, ending it in M, without
        ' another OK.
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 0)
        Assert.EndsWith("M", OnUi(Function() f.TextBoxlandName.Text))
        OnUi(Sub()
                 ' Reset then Demo: Demo's own values replace everything typed above, seen as 13
                 ' pins on L1 and a name beginning LCC127P.
                 f.ButtonReset.PerformClick()
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.Equal("13", OnUi(Function() f.TextBoxPinsL1.Text))
        Assert.StartsWith("LCC127P", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_forms_message()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 ' Demo first fills every box with valid values, so L1min is the only bad entry
                 ' and the message must name that field.
                 f.ButtonDemo.PerformClick()
                 f.TextBoxL1min.Text = "abc"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for L1min.", BoxText())
    End Sub

    ''' <summary>A batch whose CAD data file cannot be created (its folder is missing) stops and tells the user.</summary>
    <Fact>
    Public Sub Batch_data_file_that_cannot_be_created_is_reported()
        Dim m = StartProgram()
        ' The batch tests of MELFTests set this flag the same way before running the batch wizard.
        MainForm1.ZENVEREXVersion = True
        ' The CAD data path lies in a folder that does not exist, so the file cannot be created;
        ' MELFTests.BatchAll does the Search, select-all and wizard steps.
        MELFTests.BatchAll(Open(Of LCC)(m, "LCC"), Path.Combine(Directory.GetCurrentDirectory(), "no-such-folder", "batch.plb"))
        ' Only the last line of the collected message text is compared, so earlier batch messages
        ' do not matter.
        Assert.Equal("Error saving data", BoxText().Split(vbLf(0)).Last())
    End Sub

    <Fact>
    Public Sub Preferences_are_saved_read_back_and_used()
        Dim m = StartProgram()
        ' folder is kept so the second StartProgram reuses the same folder and so reads the dat
        ' file the dialog wrote.
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        ' The handler is queued before the toolbar click that opens LCCPref; it checks own
        ' settings, types 0.12, saves and closes the dialog.
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, LCCPref)
                                   p.CheckBoxLCCSettings.Checked = True
                                   p.TextBoxLCCFabTol.Text = "0.12"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        ' The saved LCC line must carry the own-settings flag as 1.
        Assert.Contains("LCC=1;", File.ReadAllText(DatPath()))
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' After the restart, Demo must show the saved tolerance, and the shared QuadCalc.FabTol
        ' must hold it to three decimals.
        Assert.Equal("0.12", OnUi(Function() f.TextBoxFabTol.Text))
        Assert.Equal(0.12, ModuleQuadCalc.QuadCalc.FabTol, 3)
    End Sub

    ''' <summary>Saved with own settings off, the user's MinGy (slot 14) is carried forward; saved with them on, so is
    ''' MinG (slot 12, which has no box).</summary>
    <Fact>
    Public Sub Preferences_keep_MinG_and_MinGy_whether_own_settings_are_off_or_on()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        ' Two saves in a row, own settings off then on; each time the LCC line must hold the
        ' matching flag followed by the same value list.
        For Each own In {False, True}
            DialogHandlers.Enqueue(Sub(d)
                                       Dim p = CType(d, LCCPref)
                                       p.CheckBoxLCCSettings.Checked = own
                                       p.SaveChanges()
                                       p.Close()
                                   End Sub)
            Bar(f.ToolBar1, 5)
            ' The expected text ends in vbCrLf, so the listed values must be the whole line with
            ' nothing after the last 200.
            Assert.Contains(If(own, "LCC=1;", "LCC=0;") & "1;1;550;-150;-140;250;50;50;50;100;200;200;200" & vbCrLf, File.ReadAllText(DatPath()))
        Next
    End Sub

    ''' <summary>A new pitch after Demo drops the pattern, and OK calculates with it.</summary>
    <Fact>
    Public Sub A_new_pitch_is_taken()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 f.ButtonDemo.PerformClick()
                 ' A new pitch after Demo must clear the land name at once; OK then names the
                 ' pattern from pitch 1.00.
                 f.TextBoxPitch.Text = "1.00"
             End Sub)
        Assert.Equal("", OnUi(Function() f.TextBoxlandName.Text))
        OnUi(Sub() f.ButtonOK.PerformClick())
        Assert.StartsWith("LCC100P", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub Print_renders_the_datasheet_pages()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' After Demo, printing through the toolbar and PrintDocument1 must give two pages.
        Assert.Equal(2, Pages(f.ToolBar1, f.PrintDocument1))
    End Sub

    <Fact>
    Public Sub Web_link_hands_the_parts_link_to_the_main_window()
        Dim m = StartProgram()
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        ' SubItems(5) of the selected entry holds the part's web link; it is read before toolbar
        ' button 3 hands it on.
        Dim link = OnUi(Function() f.ListView1.Items(0).SubItems(5).Text)
        Bar(f.ToolBar1, 3)
        Assert.StartsWith("http://www.example.com/parts/lcc", link)
        Assert.Equal(link, MainForm1.dataLink)
        ' Opened() and BoxText() are joined, so the check passes whether the link was opened or
        ' shown in a message.
        Assert.Contains(link, Opened() & BoxText())
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        ' Both options are set, so after Demo the wizard button is enabled and toolbar button 2
        ' opens Wiz1_IO with type LCC and the current land name.
        MainForm1.OptionLibrarian = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.True(OnUi(Function() f.ToolBarButtonWizard.Enabled))
        Bar(f.ToolBar1, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal("LCC", Wizard.W_Type)
        Assert.Equal(OnUi(Function() f.TextBoxlandName.Text), Wizard.DecalName)
    End Sub

    ''' <summary>Rewrites the library of the program folder: change gets its data rows and returns the new ones.</summary>
    Private Shared Sub ChangeLibrary(change As Func(Of List(Of String), IEnumerable(Of String)))
        ' The edit is made to SMN7351A.plb in the program folder's CAD Data, the file the
        ' calculator searches.
        Dim libFile = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        Dim lines = File.ReadAllLines(libFile).ToList()
        ' Take(2) keeps the first two lines, the format line and the column names, unchanged;
        ' change gets a new list of the data rows, so it may prepend or append freely.
        File.WriteAllLines(libFile, lines.Take(2).Concat(change(lines.Skip(2).ToList())).ToArray())
    End Sub

    ''' <summary>A library row of the first LCC part whose component has its field at index field replaced by value (of
    ''' the same length), listed under the land name name.</summary>
    Private Shared Function BadRow(field As Integer, value As String, name As String) As String
        ' ToArray copies the row, so the rows from Rows stay as they were; row(0) is the encrypted
        ' component, decrypted with ComponentPW, split on ";", given the new field and encrypted
        ' back, e.g. BadRow(8, "1932x", "LCC-BAD") puts a non-number into field 8.
        Dim row = Rows("LCC;")(0).ToArray()
        Dim comp = Utilities.DecryptComponent(row(0), Utilities.ComponentPW).Split(";"c).ToList()
        comp(field) = value
        row(0) = Utilities.EncryptComponent(String.Join(";", comp), Utilities.ComponentPW)
        row(3) = name
        Return String.Join(vbTab, row)
    End Function

    ''' <summary>A user file whose library list starts with an empty entry (a blank LibFile= line): the calculator and its
    ''' preferences still select the LCC library, and Search lists its parts.</summary>
    <Fact>
    Public Sub An_empty_library_entry_still_selects_the_LCC_library()
        ' A first start and stop leaves default.dat in the folder, which is then edited while no
        ' program runs.
        StartProgram()
        StopProgram()
        Dim folder = Directory.GetCurrentDirectory()
        Dim dat = Path.Combine(folder, "default.dat")
        Dim lines = File.ReadAllLines(dat).ToList()
        ' The empty LibFile= line goes in front of the first existing LibFile= line, becoming the
        ' first library entry; if no such line existed, FindIndex would give -1 and Insert would
        ' throw.
        lines.Insert(lines.FindIndex(Function(l) l.StartsWith("LibFile=")), "LibFile=")
        File.WriteAllLines(dat, lines.ToArray())
        Dim m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        Dim chosen = OnUi(Function() f.ComboBoxLibrary.Text)
        Assert.EndsWith("SMN7351A.plb", chosen)
        Dim inPref As String = Nothing
        DialogHandlers.Enqueue(Sub(d)
                                   ' The handler only reads the preferences' library choice and
                                   ' closes, so nothing is saved.
                                   inPref = CType(d, LCCPref).ComboBoxLibrary.Text
                                   d.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        Assert.Equal(chosen, inPref)
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Equal(Rows("LCC;").Count, OnUi(Function() f.ListView1.Items.Count))
    End Sub

    ''' <summary>Search while the library file is missing gets its message; the part the user picks from the list
    ''' afterwards is still taken.</summary>
    <Fact>
    Public Sub After_a_search_with_the_library_missing_a_picked_part_is_taken()
        Dim m = StartProgram()
        Dim f = Open(Of LCC)(m, "LCC")
        ' The first search fills the list that the part is picked from after the failing search.
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Dim libFile = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        File.Move(libFile, libFile & ".away")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' The library is moved back before any assertion, so a failing check does not leave it
        ' missing for later tests.
        File.Move(libFile & ".away", libFile)
        Assert.StartsWith("File not found:", BoxText())
        Dim other = OnUi(Function()
                             ' The first unselected entry differs from the current selection;
                             ' clearing the selection first leaves only this one selected.
                             Dim it = f.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) Not i.Selected)
                             f.ListView1.SelectedItems.Clear()
                             it.Selected = True
                             Return it.SubItems(3).Text
                         End Function)
        DoubleClickOn(f.ListView1)
        Assert.Equal(other, OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    ''' <summary>A library row with fewer cells than the header, here the first one, ends the search with the read
    ''' error; the wait cursor and the progress bar go.</summary>
    <Fact>
    Public Sub A_short_library_row_ends_the_search_with_the_read_error()
        Dim m = StartProgram()
        Dim row = Rows("LCC;")(0)
        ' The row has only its first two cells and is prepended, so the very first data row is
        ' short.
        ChangeLibrary(Function(rows) rows.Prepend(row(0) & vbTab & row(1)))
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Contains("Error reading file", BoxText())
        ' The search must end cleanly after the error: default cursor back and progress bar
        ' hidden.
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
        Assert.False(OnUi(Function() f.ProgressBar1.Visible))
    End Sub

    ''' <summary>Records whose dimensions are not numbers: the first one gets its message and ends the search.</summary>
    <Fact>
    Public Sub The_first_record_with_a_bad_number_ends_the_search()
        Dim m = StartProgram()
        Dim bad = BadRow(8, "1932x", "LCC-BAD")
        ' Two identical bad rows are put first; the count of exactly one "Error reading data
        ' stream" line shows the search stopped at the first.
        ChangeLibrary(Function(rows) rows.Prepend(bad).Prepend(bad))
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Equal(1, BoxText().Split(vbLf(0)).Count(Function(b) b.StartsWith("Error reading data stream")))
    End Sub

    ''' <summary>A listed part whose pitch is not a number gets the parse message when picked, and is not drawn from the
    ''' part shown before.</summary>
    <Fact>
    Public Sub A_part_whose_component_cannot_be_read_gets_the_parse_message()
        Dim m = StartProgram()
        ChangeLibrary(Function(rows) rows.Append(BadRow(3, "12x0", "LCC-BAD")))
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' Messages from the search are cleared, so only what selecting the bad part produces is
        ' checked.
        ClearBoxes()
        OnUi(Sub()
                 f.ListView1.SelectedItems.Clear()
                 ' Only selecting, with no double click, must already bring the parse message for
                 ' field 3 = "12x0".
                 f.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = "LCC-BAD").Selected = True
             End Sub)
        Assert.StartsWith("Error parsing component data", BoxText())
    End Sub

    ''' <summary>With the land on top, hiding the silkscreen leaves the land on top.</summary>
    <Fact>
    Public Sub Hiding_a_layer_that_is_not_on_top_keeps_the_top_layer()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of LCC)(m, "LCC")
        OnUi(Sub()
                 ' Goals and silkscreen are shown and the land put on top before the silkscreen is
                 ' hidden again.
                 f.ButtonDemo.PerformClick()
                 f.CheckBoxGoalsOn.Checked = True
                 f.CheckBoxSilkOn.Checked = True
                 f.RadioButtonLandTop.Checked = True
                 f.CheckBoxSilkOn.Checked = False
             End Sub)
        Assert.True(OnUi(Function() f.RadioButtonLandTop.Checked))
    End Sub

End Class
