''' <summary>The MELF calculator (family MELF). The shared jobs are in TwoPinJobs (ChipTests.vb).</summary>
Public Class MELFTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets a freshly started program here
    ''' and Dispose stops it after the test.
    ''' </summary>
    Private ReadOnly main As MainForm1

    ''' <summary>
    ''' D holds what the shared jobs need for MELF: Part2 alternates control names and values (the
    ''' family combo at index 2, then dimensions), Filter is one such pair, Link2 belongs to the
    ''' second part and PrefSettings, PrefFab and DatKey name the preference controls and the dat
    ''' key.
    ''' </summary>
    Friend Shared ReadOnly D As New TwoPinJobs.Fam With {.Code = "MELF", .Name1 = "DIOMELF3516X170N", .Name2 = "RESMELF5924X250N",
        .Part2 = {"ComboBoxFamily", "2", "TextBoxLmin", "5.70", "TextBoxLmax", "6.10", "TextBoxTmin", "0.90", "TextBoxTmax", "1.30",
                  "TextBoxWmin", "2.30", "TextBoxWmax", "2.50"},
        .Filter = {"TextBoxLmin", "5.70"}, .Link2 = "http://www.example.com/parts/resmelf5924",
        .PrefSettings = "CheckBoxMLFSettings", .PrefFab = "TextBoxMLFFabTol", .DatKey = "MELF"}

    Public Sub New()
        main = StartProgram()
        ' These shared flags are set true by some jobs (batch, wizard), so each test starts with
        ' them off.
        OnUi(Sub()
                 MainForm1.ZENVEREXVersion = False
                 MainForm1.OptionLibrarian = False
             End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    <Fact>
    Public Sub Viewer_lists_filters_previews_and_shows_a_library_part()
        ' Each of these tests passes D to one shared TwoPinJobs job, under a label naming the
        ' family and the job.
        TwoPinJobs.Run("MELF ViewerJob", Sub() TwoPinJobs.ViewerJob(main, D))
    End Sub

    <Fact>
    Public Sub Search_hand_off_is_read_only_and_reports_a_differing_land()
        TwoPinJobs.Run("MELF HandOffJob", Sub() TwoPinJobs.HandOffJob(main, D))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_recalculates_and_demo()
        TwoPinJobs.Run("MELF CalcJob", Sub() TwoPinJobs.CalcJob(main, D))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_form_message()
        TwoPinJobs.Run("MELF BadDimensionJob", Sub() TwoPinJobs.BadDimensionJob(main, D))
    End Sub

    <Fact>
    Public Sub Print_renders_the_two_datasheet_pages()
        TwoPinJobs.Run("MELF PrintJob", Sub() TwoPinJobs.PrintJob(main, D))
    End Sub

    <Fact>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink()
        TwoPinJobs.Run("MELF WebJob", Sub() TwoPinJobs.WebJob(main, D))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        TwoPinJobs.Run("MELF WizardJob", Sub() TwoPinJobs.WizardJob(main, D, "MELF"))
    End Sub

    ''' <summary>After Reset no family is chosen (index -1): OK refuses with the form's message and calculates nothing.</summary>
    <Fact>
    Public Sub OK_without_a_family_gets_the_forms_message()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, "MELF")
        ' Skip(2) drops the family pair of Part2, so every dimension is typed but no family is
        ' chosen.
        TwoPinJobs.Enter(f, D.Part2.Skip(2).ToArray())
        TwoPinJobs.Click(f, "ButtonOK")
        Assert.Equal("Invalid entry for Family.", BoxText())
        ' The refused OK must leave the land name empty.
        Assert.Equal("", TwoPinJobs.TextOf(f, "TextBoxlandName"))
    End Sub

    ''' <summary>The dialog writes its line under the key ReadDat reads (MELF), so the settings survive a restart.</summary>
    <Fact>
    Public Sub Preferences_are_saved_read_back_and_change_the_calculation()
        TwoPinJobs.Run("MELF PrefJob", Sub() TwoPinJobs.PrefJob(main, D))
    End Sub

    <Fact>
    Public Sub Search_again_after_a_multiple_selection_shows_the_remembered_part()
        ' The lambda stores the library under the MLFLib= key, so the shared job needs nothing
        ' MELF-specific to set it.
        SearchAgainJob(main, D, Sub(libPath) MainForm1.MLFlib = "MLFLib=" & libPath)
    End Sub

    <Fact>
    Public Sub A_doubled_separator_in_the_library_list_keeps_the_saved_library()
        LibraryListJob(main, "MELF", "MLFLib=", Function() MainForm1.MLFlib)
    End Sub

    <Fact>
    Public Sub A_blank_last_line_of_a_library_is_reported_and_the_parts_are_listed()
        BlankLineJob(main, D, Sub(libPath) MainForm1.MLFlib = "MLFLib=" & libPath)
    End Sub

    <Fact>
    Public Sub Saving_with_a_preset_environment_and_default_settings_keeps_the_users_values()
        ' The preference controls carry the MLF prefix, and the toe goal sits at slot 3 of usrMLF
        ' once it is split.
        KeepUserSlotsJob(main, "MELF", "MLF", 3, Function() MainForm1.usrMLF)
    End Sub

    <Fact>
    Public Sub Page_Up_zooms_in_on_the_point_under_the_mouse()
        ZoomKeyJob(main, D)
    End Sub

    <Fact>
    Public Sub A_missing_library_leaves_the_next_picked_library_searchable()
        MissingLibraryJob(main, D, Function() MainForm1.MLFlib, Sub(libPath) MainForm1.MLFlib = "MLFLib=" & libPath)
    End Sub

    <Fact>
    Public Sub Batch_data_file_of_a_list_without_process_column_keeps_its_columns()
        BatchColumnsJob(main, D, Sub(libPath) MainForm1.MLFlib = "MLFLib=" & libPath)
    End Sub

    <Fact>
    Public Sub Batch_data_file_that_cannot_be_created_is_reported()
        BatchErrorJob(main, D, Sub(libPath) MainForm1.MLFlib = "MLFLib=" & libPath, "Error saving data")
    End Sub

    ''' <summary>Two library parts of the same size (the second for the least environment): Search with their size
    ''' shows the first; after both are picked together, Search again with the same size shows the first again, not
    ''' the last one of the multiple selection.</summary>
    Friend Shared Sub SearchAgainJob(main As MainForm1, d As TwoPinJobs.Fam, setLib As Action(Of String))
        Dim row = TwoPinJobs.LibRow(d.Name2)
        ' Process field 1 becomes "L", making the copied row the same part for another
        ' environment.
        Dim proc = row(".Process").Split(";"c)
        proc(1) = "L"
        Dim libPath = Path.Combine(Directory.GetCurrentDirectory(), "same-size.plb")
        File.Copy(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), libPath)
        ' The copy is named from Name2 with its last letter replaced, e.g. RESMELF5924X250N
        ' becomes RESMELF5924X250L; the other cells are taken from the original row by column
        ' name.
        File.AppendAllText(libPath, String.Join(vbTab, {row(".Component"), String.Join(";", proc), row(".Land"),
            d.Name2.Remove(d.Name2.Length - 1) & "L", row("Description"), row("On-Line-Link")}) & vbCrLf)
        ' Calculator off and batch flag on; the new library joins the session list and becomes the
        ' saved MELF library.
        OnUi(Sub()
                 MainForm1.OptionCalculator = False
                 MainForm1.ZENVEREXVersion = True
                 MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & libPath
                 setLib(libPath)
             End Sub)
        Dim f = TwoPinJobs.Open(main, d.Code)
        TwoPinJobs.Enter(f, d.Part2)
        TwoPinJobs.Click(f, "ButtonSearch")
        Assert.Equal(2, TwoPinJobs.Listed(f).Count)
        Dim first = TwoPinJobs.TextOf(f, "TextBoxlandName")
        ' With both parts listed, the shown land name must end like the first listed entry.
        Assert.Equal(TwoPinJobs.Listed(f)(0).Last(), first.Last())
        ' Selecting the second entry as well makes a multiple selection, which must turn
        ' BuildBatch on.
        OnUi(Sub() TwoPinJobs.C(Of ListView)(f, "ListView1").Items(1).Selected = True)
        Assert.True(OnUi(Function() MainForm1.BuildBatch))
        TwoPinJobs.Click(f, "ButtonCloseSearch")
        TwoPinJobs.Click(f, "ButtonSearch")
        ' After closing and searching again with the same size, the first part must be shown again
        ' with no message.
        Assert.Equal(first, TwoPinJobs.TextOf(f, "TextBoxlandName"))
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>A doubled separator in the session's library list: the calculator and its preferences still preselect
    ''' the saved library, and Search lists its parts.</summary>
    Friend Shared Sub LibraryListJob(main As MainForm1, code As String, key As String, getLib As Func(Of String))
        ' libPath is the saved library with its key removed; other is the BGA library in the same
        ' folder.
        Dim libPath = OnUi(Function() getLib().Replace(key, ""))
        Dim other = libPath.Replace("SMN7351A", "BGA7351A")
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 ' The session list holds an empty entry between the two libraries; the saved one
                 ' must still be preselected and searched.
                 MainForm1.SessionLibFiles = "LibFile=" & other & ";;" & libPath
             End Sub)
        Dim f = TwoPinJobs.Open(main, code)
        Assert.Equal(libPath, OnUi(Function() CStr(TwoPinJobs.C(Of ComboBox)(f, "ComboBoxLibrary").SelectedItem)))
        TwoPinJobs.Click(f, "ButtonSearch")
        Assert.Equal(2, TwoPinJobs.Listed(f).Count)
        Dim prefLib As String = Nothing
        DialogHandlers.Enqueue(Sub(dlg)
                                   prefLib = CStr(TwoPinJobs.C(Of ComboBox)(dlg, "ComboBoxLibrary").SelectedItem)
                                   ' Cancel closes the preferences without saving, after their
                                   ' library choice has been read.
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        TwoPinJobs.Tool(f, 5)
        Assert.Equal(libPath, prefLib)
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>A library ending in a blank line: the rows before it are listed, the read error is reported and the
    ''' search ends normally (cursor back, progress bar hidden).</summary>
    Friend Shared Sub BlankLineJob(main As MainForm1, d As TwoPinJobs.Fam, setLib As Action(Of String))
        Dim libPath = Path.Combine(Directory.GetCurrentDirectory(), "blank-end.plb")
        File.Copy(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), libPath)
        ' Appending vbCrLf after the library's last line leaves a blank line at its end.
        File.AppendAllText(libPath, vbCrLf)
        OnUi(Sub()
                 MainForm1.OptionCalculator = False
                 MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & libPath
                 setLib(libPath)
             End Sub)
        Dim f = TwoPinJobs.Open(main, d.Code)
        TwoPinJobs.Click(f, "ButtonSearch")
        Assert.Equal("Error reading file", BoxText())
        ' OrderBy on s = Name2 puts False before True, so Name1 comes first whatever order the
        ' list had.
        Assert.Equal({d.Name1, d.Name2}, TwoPinJobs.Listed(f).OrderBy(Function(s) s = d.Name2).ToArray())
        OnUi(Sub()
                 Assert.Equal(Cursors.Default, f.Cursor)
                 Assert.False(TwoPinJobs.C(Of ProgressBar)(f, "ProgressBar1").Visible)
             End Sub)
    End Sub

    ''' <summary>Preferences saved with the user environment and own settings, then again with a preset environment and
    ''' own settings off: the user's toe goal and Fab tolerance stay in their slots.</summary>
    Friend Shared Sub KeepUserSlotsJob(main As MainForm1, code As String, pref As String, toeSlot As Integer, getUsr As Func(Of String))
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, code)
        ' save raises the dialog toolbar's click for button 1 through reflection, so settings are
        ' saved while the dialog stays open for the second round.
        Dim save = Sub(dlg As Form)
                       Dim bar = TwoPinJobs.C(Of ToolBar)(dlg, "ToolBar1")
                       GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                           .Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(1))})
                   End Sub
        DialogHandlers.Enqueue(Sub(dlg)
                                   ' First round: environment 3, own settings, toe goal 0.77 and
                                   ' Fab tolerance 0.40; second round: environment 1 with own
                                   ' settings off.
                                   TwoPinJobs.C(Of ComboBox)(dlg, "ComboBox" & pref & "Environ").SelectedIndex = 3
                                   TwoPinJobs.C(Of CheckBox)(dlg, "CheckBox" & pref & "Settings").Checked = True
                                   TwoPinJobs.C(Of TextBox)(dlg, "TextBox" & pref & "ToeGoal").Text = "0.77"
                                   TwoPinJobs.C(Of TextBox)(dlg, "TextBox" & pref & "FabTol").Text = "0.40"
                                   save(dlg)
                                   TwoPinJobs.C(Of ComboBox)(dlg, "ComboBox" & pref & "Environ").SelectedIndex = 1
                                   TwoPinJobs.C(Of CheckBox)(dlg, "CheckBox" & pref & "Settings").Checked = False
                                   save(dlg)
                                   dlg.DialogResult = DialogResult.OK
                               End Sub)
        TwoPinJobs.Tool(f, 5)
        ' Splitting on both ";" and "=" puts the key at index 0; the values are stored in
        ' thousandths, so 0.77 must read 770 and 0.40 must read 400.
        Dim slots = OnUi(Function() getUsr()).Split(";"c, "="c)
        Assert.Equal("770", slots(toeSlot))
        Assert.Equal("400", slots(7))
    End Sub

    ''' <summary>Batch wizard from a library without a .Process column: the CAD data file written has as many header
    ''' names as fields in each row, and each row's .Land field stands under .Land.</summary>
    Friend Shared Sub BatchColumnsJob(main As MainForm1, d As TwoPinJobs.Fam, setLib As Action(Of String))
        Dim cad = Path.Combine(Directory.GetCurrentDirectory(), "batch.plb")
        RunBatch(main, d, setLib, cad)
        Dim written = File.ReadAllLines(cad)
        ' Four lines: the two header lines and one row for each of the two parts.
        Assert.Equal(4, written.Length)
        Dim heads = written(1).Split(vbTab(0))
        For Each line In written.Skip(2)
            Dim cells = line.Split(vbTab(0))
            Assert.Equal(heads.Length, cells.Length)
            ' Only the first ";" field of each row's .Land cell is compared with the wizard's land
            ' string.
            Assert.Equal(ModuleWizard.Wizard.ZENVEREXLand.Split(";"c)(0), cells(Array.IndexOf(heads, ".Land")).Split(";"c)(0))
        Next
    End Sub

    ''' <summary>Batch wizard whose CAD data file cannot be created (its folder does not exist): the user is told.</summary>
    Friend Shared Sub BatchErrorJob(main As MainForm1, d As TwoPinJobs.Fam, setLib As Action(Of String), message As String)
        RunBatch(main, d, setLib, Path.Combine(Directory.GetCurrentDirectory(), "no-such-folder", "batch.plb"))
        ' Only the last message line is compared, and only its start.
        Assert.StartsWith(message, BoxText().Split(vbLf(0)).Last())
    End Sub

    ''' <summary>Selects every part of the shipped library, its .Process column left out, and runs the batch wizard
    ''' writing only the CAD data file cad.</summary>
    Private Shared Sub RunBatch(main As MainForm1, d As TwoPinJobs.Fam, setLib As Action(Of String), cad As String)
        Dim folder = Directory.GetCurrentDirectory()
        Dim libPath = Path.Combine(folder, "no-process.plb")
        Dim lines = File.ReadAllLines(Path.Combine(folder, "CAD Data", "SMN7351A.plb"))
        File.WriteAllLines(libPath, lines.Select(Function(l, i) If(i = 0, l, String.Join(vbTab, l.Split(vbTab(0)).Where(Function(c, k) k <> 1)))))
        OnUi(Sub()
                 ' Calculator off, librarian and batch flag on; the new library is added to the
                 ' session list and saved as the family's library.
                 MainForm1.OptionCalculator = False
                 MainForm1.OptionLibrarian = True
                 MainForm1.ZENVEREXVersion = True
                 MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & libPath
                 setLib(libPath)
             End Sub)
        BatchAll(TwoPinJobs.Open(main, d.Code), cad)
    End Sub

    ''' <summary>Selects every part that the calculator's search lists and runs its batch wizard, writing only the CAD
    ''' data file cad.</summary>
    Friend Shared Sub BatchAll(f As Form, cad As String)
        TwoPinJobs.Click(f, "ButtonSearch")
        OnUi(Sub()
                 For Each it As ListViewItem In TwoPinJobs.C(Of ListView)(f, "ListView1").Items
                     it.Selected = True
                 Next
             End Sub)
        ' The handler is queued before toolbar button 2 opens the wizard; it asks for saving the
        ' batch, leaves no target system and names cad as the only file written.
        DialogHandlers.Enqueue(Sub(dlg)
                                   MainForm1.SaveBatch = True
                                   Wiz1_IO.TargetSystem = ""
                                   Wiz1_IO.CADFilename = cad
                                   dlg.DialogResult = DialogResult.OK
                               End Sub)
        TwoPinJobs.Tool(f, 2)
    End Sub

    ''' <summary>Search with a saved library that is missing reports it; the library the user picks next is searched.</summary>
    Friend Shared Sub MissingLibraryJob(main As MainForm1, d As TwoPinJobs.Fam, getLib As Func(Of String), setLib As Action(Of String))
        ' key is the text before "=" with the "=" put back, so libPath is the saved library's bare
        ' path.
        Dim key = OnUi(Function() getLib().Split("="c)(0) & "=")
        Dim libPath = OnUi(Function() getLib().Replace(key, ""))
        ' missing.plb is never created, so Search must report exactly "File not found:" followed
        ' by that path.
        Dim missing = Path.Combine(Directory.GetCurrentDirectory(), "missing.plb")
        OnUi(Sub()
                 MainForm1.OptionCalculator = False
                 MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & missing
                 setLib(missing)
             End Sub)
        Dim f = TwoPinJobs.Open(main, d.Code)
        TwoPinJobs.Click(f, "ButtonSearch")
        Assert.Equal("File not found:" & missing, BoxText())
        OnUi(Sub()
                 Dim combo = TwoPinJobs.C(Of ComboBox)(f, "ComboBoxLibrary")
                 ' The combo gets a click through reflection before the saved library is chosen;
                 ' the choice alone, with no Search click, must then list both parts.
                 GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                     .Invoke(combo, New Object() {EventArgs.Empty})
                 combo.SelectedIndex = combo.Items.IndexOf(libPath)
             End Sub)
        Assert.Equal({d.Name1, d.Name2}, TwoPinJobs.Listed(f).OrderBy(Function(n) n = d.Name2).ToArray())
    End Sub

    ''' <summary>After Home, Page Up with the mouse off the viewer's centre zooms in on the drawing point under the
    ''' mouse: that point comes to the centre.</summary>
    Friend Shared Sub ZoomKeyJob(main As MainForm1, d As TwoPinJobs.Fam)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, d.Code)
        TwoPinJobs.Enter(f, d.Part2)
        TwoPinJobs.Click(f, "ButtonOK")
        Dim at = Function(name As String) CDbl(TwoPinJobs.C(Of Object)(f, name))
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim point = OnUi(Function()
                             Dim box = TwoPinJobs.C(Of PictureBox)(f, "PictureBoxViewer")
                             ' Home first resets the view, so the zoom starts from a known scale
                             ' and origin.
                             GetType(Control).GetMethod("OnKeyDown", flags).Invoke(box, New Object() {New KeyEventArgs(Keys.Home)})
                             ' The mouse goes 100 px right of and 60 px below the viewer's centre;
                             ' that pixel in drawing units is x / DrawScale - OriginW, e.g.
                             ' WindowW 600, DrawScale 10 and OriginW 5 give 400 / 10 - 5 = 35.
                             Dim x = at("WindowW") / 2 + 100, y = at("WindowH") / 2 + 60
                             GetType(Control).GetMethod("OnMouseMove", flags).Invoke(box, New Object() {New MouseEventArgs(MouseButtons.None, 0, CInt(x), CInt(y), 0)})
                             Return {x / at("DrawScale") - at("OriginW"), y / at("DrawScale") - at("OriginH")}
                         End Function)
        Dim centre = OnUi(Function()
                              Dim box = TwoPinJobs.C(Of PictureBox)(f, "PictureBoxViewer")
                              Dim scale = at("DrawScale")
                              GetType(Control).GetMethod("OnKeyDown", flags).Invoke(box, New Object() {New KeyEventArgs(Keys.PageUp)})
                              ' Page Up must raise DrawScale by a factor of 1.25; the new centre
                              ' is worked out with the same formula from the window's middle.
                              Assert.Equal(scale * 1.25, at("DrawScale"), 4)
                              Return {at("WindowW") / 2 / at("DrawScale") - at("OriginW"), at("WindowH") / 2 / at("DrawScale") - at("OriginH")}
                          End Function)
        ' The point under the mouse must have come within 3 drawing units of the centre on both
        ' axes.
        Assert.InRange(centre(0) - point(0), -3, 3)
        Assert.InRange(centre(1) - point(1), -3, 3)
    End Sub

End Class
