Imports System.Drawing.Printing
Imports System.Reflection
Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleWizard

''' <summary>
''' The jobs the Chip, MLD and MELF calculators share, run through the program's own path (main toolbar 6 → SelType →
''' OpenCalculator, or the master Search hand-off), for one family at a time.
''' </summary>
Friend Class TwoPinJobs

    ''' <summary>A family: its code, the Demo part (the first library part) and its land name, the second library part as
    ''' typed dimensions, a filter that keeps only that part, its land name and link, and its preference dialog.</summary>
    Friend Class Fam
        Public Code As String
        Public Name1 As String
        Public Part2 As String()
        Public Filter As String()
        Public Name2 As String
        Public Link2 As String
        Public PrefSettings As String
        Public PrefFab As String
        Public DatKey As String
        Public PrefRowCombo As String
        Public PrefRow As Integer
    End Class

    Friend Shared Sub Run(name As String, job As Action)
        Try
            job()
        Catch ex As Exception
            File.AppendAllText("/tmp/twopin-fail.log", name & ": " & ex.ToString() & vbLf & BoxText() & vbLf & String.Join(",", Dialogs) & vbLf & "----" & vbLf)
            Throw
        End Try
    End Sub

    Friend Shared Function C(Of T)(f As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = f.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return CType(p.GetValue(f, Nothing), T)
        Return CType(f.GetType().GetField(name, flags).GetValue(f), T)
    End Function

    Friend Shared Function TextOf(f As Form, name As String) As String
        Return OnUi(Function() C(Of Control)(f, name).Text)
    End Function

    ''' <summary>Types the values into the named boxes (a combo box gets the index).</summary>
    Friend Shared Sub Enter(f As Form, pairs As String())
        OnUi(Sub()
                 For i As Integer = 0 To pairs.Length - 1 Step 2
                     Dim ctl = C(Of Control)(f, pairs(i))
                     If TypeOf ctl Is ComboBox Then CType(ctl, ComboBox).SelectedIndex = CInt(pairs(i + 1)) Else ctl.Text = pairs(i + 1)
                 Next
             End Sub)
    End Sub

    Friend Shared Sub Click(f As Form, name As String)
        OnUi(Sub()
                 Dim b = C(Of Button)(f, name)
                 ' A button on a tab page is clicked with its page shown, as a user does.
                 If TypeOf b.Parent Is TabPage OrElse TypeOf b.Parent?.Parent Is TabPage Then
                     Dim page = If(TypeOf b.Parent Is TabPage, CType(b.Parent, TabPage), CType(b.Parent.Parent, TabPage))
                     CType(page.Parent, TabControl).SelectedTab = page
                 End If
                 b.PerformClick()
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>Clicks button index of a form's own ToolBar1 (its ButtonClick handler runs).</summary>
    Friend Shared Sub Tool(f As Form, index As Integer)
        OnUi(Sub()
                 Dim bar = C(Of ToolBar)(f, "ToolBar1")
                 Try
                     GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic) _
                         .Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(index))})
                 Catch ex As TargetInvocationException
                     Throw ex.InnerException
                 End Try
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>Main toolbar 6 (SMD Calculator), then the family picked in SelType and its OK.</summary>
    Friend Shared Function Open(main As MainForm1, code As String) As Form
        ClickToolbar(main, 6)
        Dim sel = FindChild(Of SelType)(main)
        OnUi(Sub()
                 For Each it As ListViewItem In sel.ListView1.Items
                     it.Selected = it.Text.Contains("(" & code & ")")
                 Next
                 sel.ButtonOK.PerformClick()
                 Application.DoEvents()
             End Sub)
        Return OnUi(Function() main.MdiChildren.First(Function(m) Not TypeOf m Is SelType AndAlso Not m.IsDisposed))
    End Function

    ''' <summary>The row of the shipped library (in the program folder) whose Land Pattern is name, by column name.</summary>
    Friend Shared Function LibRow(name As String) As Dictionary(Of String, String)
        Dim lines = File.ReadAllLines(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"))
        Dim heads = lines(1).Split(vbTab(0))
        For Each line In lines.Skip(2)
            Dim cells = line.Split(vbTab(0))
            If cells(3) = name Then
                Dim row As New Dictionary(Of String, String)
                For i As Integer = 0 To heads.Length - 1
                    row(heads(i)) = cells(i)
                Next
                Return row
            End If
        Next
        Throw New ArgumentException(name)
    End Function

    ''' <summary>X1 of a library part as the form shows it (the .Land cell holds it in µm, fifth field).</summary>
    Friend Shared Function LibX1(name As String) As String
        Return (CInt(LibRow(name)(".Land").Split(";"c)(4)) / 1000.0).ToString("0.00")
    End Function

    Friend Shared Function Listed(f As Form) As List(Of String)
        Return OnUi(Function()
                        Dim lv = C(Of ListView)(f, "ListView1")
                        Return lv.Items.Cast(Of ListViewItem)().Select(Function(it) it.SubItems.Cast(Of ListViewItem.ListViewSubItem)() _
                            .Select(Function(x) x.Text).First(Function(t) t.StartsWith("RES") Or t.StartsWith("CAP") Or t.StartsWith("DIO"))).ToList()
                    End Function)
    End Function

    ''' <summary>Viewer: the default library is listed by Search, a typed dimension filters it, a pick draws the preview and
    ''' OK shows the part in the viewer with its library name, results and no difference message.</summary>
    Friend Shared Sub ViewerJob(main As MainForm1, d As Fam)
        OnUi(Sub() MainForm1.OptionCalculator = False)
        Dim f = Open(main, d.Code)
        Assert.False(OnUi(Function() C(Of Button)(f, "ButtonDemo").Visible))
        Click(f, "ButtonSearch")
        Assert.Equal({d.Name1, d.Name2}, Listed(f).OrderBy(Function(s) s = d.Name2).ToArray())
        Click(f, "ButtonCloseSearch")
        Enter(f, d.Filter)
        Click(f, "ButtonSearch")
        Assert.Equal({d.Name2}, Listed(f).ToArray())
        OnUi(Sub() C(Of ListView)(f, "ListView1").Items(0).Selected = True)
        Assert.NotNull(OnUi(Function() C(Of PictureBox)(f, "PictureBoxPreview").Image))
        Click(f, "ButtonOK")
        OnUi(Sub()
                 Assert.True(C(Of GroupBox)(f, "GroupBoxVeiwer").Visible)
                 Assert.NotNull(C(Of PictureBox)(f, "PictureBoxViewer").Image)
                 Assert.Equal(d.Name2, C(Of TextBox)(f, "TextBoxlandName").Text)
                 Assert.Equal(LibX1(d.Name2), C(Of Label)(f, "txtX1").Text)
                 Assert.DoesNotContain("doesn't match", C(Of TextBox)(f, "TextBoxMessage").Text)
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>Master Search hand-off: the part opens read-only in the viewer; a library land that differs from the
    ''' recalculation is reported.</summary>
    Friend Shared Sub HandOffJob(main As MainForm1, d As Fam)
        Dim row = LibRow(d.Name1)
        ' The library part's process with another courtyard excess than the calculator's defaults.
        Dim proc = row(".Process").Split(";"c)
        proc(7) = (CInt(proc(7)) + 100).ToString()
        ' The View comes from an open Search window, which a closed calculator activates again.
        If FindChild(Of Search)(main) Is Nothing Then ClickToolbar(main, 2)
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 MainForm1.ZENVEREXComponent = row(".Component")
                 MainForm1.ZENVEREXProcess = String.Join(";", proc)
                 MainForm1.ZENVEREXLand = row(".Land")
                 MainForm1.LandName = d.Name1
                 GetType(MainForm1).GetMethod("SearchResultsSMDViewer", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing)
                 Application.DoEvents()
             End Sub)
        Dim f = OnUi(Function() main.MdiChildren.First(Function(m) Not m.IsDisposed AndAlso Not TypeOf m Is Search))
        OnUi(Sub()
                 Assert.StartsWith("LP Viewer - ", f.Text)
                 Assert.False(C(Of GroupBox)(f, "GroupBoxComponent").Enabled)
                 Assert.False(C(Of Button)(f, "ButtonDemo").Visible)
                 Assert.Equal(d.Name1, C(Of TextBox)(f, "TextBoxlandName").Text)
                 Assert.Contains("doesn't match current calculation", C(Of TextBox)(f, "TextBoxMessage").Text)
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>Behind the licence: typed dimensions → OK → name, results and drawing; an environment change and a
    ''' settings change recalculate; Demo fills and calculates its part.</summary>
    Friend Shared Sub CalcJob(main As MainForm1, d As Fam)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, d.Code)
        Enter(f, d.Part2)
        Click(f, "ButtonOK")
        OnUi(Sub()
                 Assert.Equal(d.Name2, C(Of TextBox)(f, "TextBoxlandName").Text)
                 Assert.Equal(LibX1(d.Name2), C(Of Label)(f, "txtX1").Text)
                 Assert.NotNull(C(Of PictureBox)(f, "PictureBoxViewer").Image)
                 Assert.True(C(Of GroupBox)(f, "GroupBoxSettings").Enabled)
             End Sub)
        ' Least environment (the environment tab recalculates at once): the name ends in L.
        Enter(f, {"ComboBoxEnvironment", "2"})
        Assert.Equal(d.Name2.Remove(d.Name2.Length - 1) & "L", TextOf(f, "TextBoxlandName"))
        ' Own settings with a larger fabrication tolerance: Recalculate from the settings tab.
        OnUi(Sub() C(Of CheckBox)(f, "CheckBoxSettings").Checked = True)
        Enter(f, {"TextBoxFabTol", "0.40"})
        Assert.True(OnUi(Function() C(Of Button)(f, "ButtonCalculate").Enabled))
        Click(f, "ButtonCalculate")
        Assert.StartsWith("T;", Wizard.ZENVEREXProcess)
        Assert.Equal("400", Wizard.ZENVEREXProcess.Split(";"c)(2))
        Assert.NotEqual("", TextOf(f, "TextBoxlandName"))
        Click(f, "ButtonReset")
        Click(f, "ButtonDemo")
        Assert.Equal(d.Name1, TextOf(f, "TextBoxlandName"))
        Assert.Equal(LibX1(d.Name1), TextOf(f, "txtX1"))
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>The form's own check: a non-numeric dimension gets its message and nothing is calculated.</summary>
    Friend Shared Sub BadDimensionJob(main As MainForm1, d As Fam)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, d.Code)
        Enter(f, d.Part2)
        Enter(f, {"TextBoxLmin", "abc"})
        Click(f, "ButtonOK")
        Assert.Equal("Invalid entry for Lmin.", BoxText())
        Assert.NotEqual(d.Name2, TextOf(f, "TextBoxlandName"))
    End Sub

    ''' <summary>Print: the setup dialog accepted, the two datasheet pages render through a PreviewPrintController.</summary>
    Friend Shared Sub PrintJob(main As MainForm1, d As Fam)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, d.Code)
        Enter(f, d.Part2)
        Click(f, "ButtonOK")
        Dim preview As New PreviewPrintController()
        OnUi(Sub() C(Of PrintDocument)(f, "PrintDocument1").PrintController = preview)
        DialogHandlers.Enqueue(Sub(dlg) dlg.DialogResult = DialogResult.OK)
        Tool(f, 0)
        Assert.Equal(2, preview.GetPreviewPageInfo().Length)
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>Web: the picked library part's On-Line-Link reaches MainForm1.WebLink.</summary>
    Friend Shared Sub WebJob(main As MainForm1, d As Fam)
        OnUi(Sub() MainForm1.OptionCalculator = False)
        Dim f = Open(main, d.Code)
        Enter(f, d.Filter)
        Click(f, "ButtonSearch")
        OnUi(Sub() C(Of ListView)(f, "ListView1").Items(0).Selected = True)
        Assert.True(OnUi(Function() C(Of ToolBarButton)(f, "ToolBarButtonWeb").Enabled))
        Tool(f, 3)
        Assert.Equal(d.Link2, OnUi(Function() MainForm1.dataLink))
        ' Without a browser on this machine WebLink reports the link it could not open.
        If BoxText() <> "" Then Assert.Contains(d.Link2, BoxText())
    End Sub

    ''' <summary>Wizard: behind the librarian option the calculated pattern is handed on and MainForm1 opens the wizard.</summary>
    Friend Shared Sub WizardJob(main As MainForm1, d As Fam, wType As String)
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 MainForm1.OptionLibrarian = True
             End Sub)
        Dim f = Open(main, d.Code)
        Enter(f, d.Part2)
        Click(f, "ButtonOK")
        Assert.True(OnUi(Function() C(Of ToolBarButton)(f, "ToolBarButtonWizard").Enabled))
        Tool(f, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal(wType, Wizard.W_Type)
        Assert.Equal(d.Name2, Wizard.DecalName)
        Assert.Equal(LibRow(d.Name2)(".Process"), Wizard.ZENVEREXProcess)
        Assert.Equal(LibRow(d.Name2)(".Component"), Utilities.EncryptComponent(Wizard.ZENVEREXComponent, Utilities.ComponentPW))
    End Sub

    ''' <summary>Preferences: the dialog (toolbar 5) saves "use my settings" and a Fab tolerance through WriteDat; the next
    ''' start reads them back and they change the calculation. Returns the calculator of the next start.</summary>
    Friend Shared Function PrefJob(main As MainForm1, d As Fam, Optional more As Action(Of Form) = Nothing) As Form
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, d.Code)
        Enter(f, d.Part2)
        Click(f, "ButtonOK")
        Dim z0 = CDbl(TextOf(f, "txtZ1max"))
        DialogHandlers.Enqueue(Sub(dlg)
                                   If d.PrefRowCombo IsNot Nothing Then C(Of ComboBox)(dlg, d.PrefRowCombo).SelectedIndex = d.PrefRow
                                   C(Of CheckBox)(dlg, d.PrefSettings).Checked = True
                                   C(Of TextBox)(dlg, d.PrefFab).Text = "0.40"
                                   If more IsNot Nothing Then more(dlg)
                                   Dim bar = C(Of ToolBar)(dlg, "ToolBar1")
                                   GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic) _
                                       .Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(1))})
                                   dlg.DialogResult = DialogResult.OK
                               End Sub)
        Tool(f, 5)
        Assert.Single(Dialogs)
        Dim folder = Directory.GetCurrentDirectory()
        Dim dat = File.ReadAllLines(Path.Combine(folder, "default.dat")).First(Function(l) l.StartsWith(d.DatKey & "="))
        Assert.StartsWith(d.DatKey & "=1;", dat)
        Assert.Contains(";400;", dat)
        main = StartProgram(folder)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        f = Open(main, d.Code)
        Enter(f, d.Part2)
        Click(f, "ButtonOK")
        OnUi(Sub()
                 Assert.True(C(Of CheckBox)(f, "CheckBoxSettings").Checked)
                 Assert.Equal("0.40", C(Of TextBox)(f, "TextBoxFabTol").Text)
             End Sub)
        Assert.True(CDbl(TextOf(f, "txtZ1max")) > z0)
        Assert.Equal("", BoxText())
        Return f
    End Function

End Class

''' <summary>The Chip calculator (family CHP).</summary>
Public Class ChipTests
    Implements IDisposable

    Private ReadOnly main As MainForm1

    Friend Shared ReadOnly D As New TwoPinJobs.Fam With {.Code = "CHP", .Name1 = "CAPC3216X135N", .Name2 = "RESC1608X55N",
        .Part2 = {"ComboBoxFamily", "6", "TextBoxLmin", "1.45", "TextBoxLmax", "1.75", "TextBoxTmin", "0.25", "TextBoxTmax", "0.45",
                  "TextBoxWmin", "0.70", "TextBoxWmax", "0.95", "TextBoxHmax", "0.55"},
        .Filter = {"TextBoxLmin", "1.45"}, .Link2 = "http://www.example.com/parts/resc1608",
        .PrefSettings = "CheckBoxCHPSettings", .PrefFab = "TextBoxCHPFabTol", .DatKey = "CHP2",
        .PrefRowCombo = "ComboBoxCHPType", .PrefRow = 1}

    Public Sub New()
        main = StartProgram()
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
        TwoPinJobs.Run("Chip ViewerJob", Sub() TwoPinJobs.ViewerJob(main, D))
    End Sub

    <Fact>
    Public Sub Search_hand_off_is_read_only_and_reports_a_differing_land()
        TwoPinJobs.Run("Chip HandOffJob", Sub() TwoPinJobs.HandOffJob(main, D))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_recalculates_and_demo()
        TwoPinJobs.Run("Chip CalcJob", Sub() TwoPinJobs.CalcJob(main, D))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_form_message()
        TwoPinJobs.Run("Chip BadDimensionJob", Sub() TwoPinJobs.BadDimensionJob(main, D))
    End Sub

    <Fact>
    Public Sub Print_renders_the_two_datasheet_pages()
        TwoPinJobs.Run("Chip PrintJob", Sub() TwoPinJobs.PrintJob(main, D))
    End Sub

    <Fact>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink()
        TwoPinJobs.Run("Chip WebJob", Sub() TwoPinJobs.WebJob(main, D))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        TwoPinJobs.Run("Chip WizardJob", Sub() TwoPinJobs.WizardJob(main, D, "CHP"))
    End Sub

    ''' <summary>Saved for the small size class (CHP1), while the Demo part that Reset calculates is of the other: the first
    ''' OK of a typed 1005 capacitor still reads that class's "use my settings".</summary>
    <Fact>
    Public Sub Preferences_are_saved_read_back_and_change_the_calculation()
        Dim small As New TwoPinJobs.Fam With {.Code = "CHP", .PrefSettings = D.PrefSettings, .PrefFab = D.PrefFab, .DatKey = "CHP1",
            .PrefRowCombo = D.PrefRowCombo, .PrefRow = 0,
            .Part2 = {"ComboBoxFamily", "1", "TextBoxLmin", "0.95", "TextBoxLmax", "1.05", "TextBoxTmin", "0.10", "TextBoxTmax", "0.30",
                      "TextBoxWmin", "0.45", "TextBoxWmax", "0.55", "TextBoxHmax", "0.55"}}
        TwoPinJobs.Run("Chip PrefJob", Sub() TwoPinJobs.PrefJob(main, small))
    End Sub

    ''' <summary>As a librarian: open Chip, Search the library and select every listed part (a batch).</summary>
    Private Function SearchAndSelectEveryPart() As Form
        OnUi(Sub()
                 MainForm1.OptionCalculator = False
                 MainForm1.OptionLibrarian = True
                 MainForm1.ZENVEREXVersion = True
             End Sub)
        Dim f = TwoPinJobs.Open(main, "CHP")
        TwoPinJobs.Click(f, "ButtonSearch")
        OnUi(Sub()
                 For Each it As ListViewItem In TwoPinJobs.C(Of ListView)(f, "ListView1").Items
                     it.Selected = True
                 Next
             End Sub)
        Return f
    End Function

    ''' <summary>The batch wizard's dialog saves a PADS part-type and decal file and no CAD data file.</summary>
    Private Shared Sub AnswerBatchWizard(partFile As String, decalFile As String)
        DialogHandlers.Enqueue(Sub(dlg)
                                   MainForm1.SaveBatch = True
                                   Wiz1_IO.TargetSystem = "PADS"
                                   Wiz1_IO.PartFilename = partFile
                                   Wiz1_IO.DecalFilename = decalFile
                                   Wiz1_IO.CADFilename = ""
                                   dlg.DialogResult = DialogResult.OK
                               End Sub)
    End Sub

    ''' <summary>The batch wizard writes each built part's part type (Wizard.txtPartType) into the part-type file.</summary>
    <Fact>
    Public Sub Batch_wizard_writes_each_part_type_it_builds()
        Dim folder = Directory.GetCurrentDirectory()
        Dim f = SearchAndSelectEveryPart()
        Assert.True(MainForm1.BuildBatch)
        Dim parts = Path.Combine(folder, "batch.p")
        AnswerBatchWizard(parts, Path.Combine(folder, "batch.d"))
        Try
            TwoPinJobs.Tool(f, 2)
        Catch
        End Try
        Dim text = File.ReadAllText(parts)
        Assert.Contains(D.Name1.Remove(D.Name1.Length - 1) & "N ", text)
        Assert.Contains(D.Name2.Remove(D.Name2.Length - 1) & "N ", text)
    End Sub

    ''' <summary>The batch wizard with a part-type file that cannot be created (its folder is missing) reports the failure
    ''' instead of going on silently.</summary>
    <Fact>
    Public Sub Batch_wizard_reports_a_file_it_cannot_create()
        Dim folder = Directory.GetCurrentDirectory()
        Dim f = SearchAndSelectEveryPart()
        AnswerBatchWizard(Path.Combine(folder, "missing", "batch.p"), Path.Combine(folder, "batch.d"))
        TwoPinJobs.Tool(f, 2)
        Assert.Contains("Error saving data", BoxText())
    End Sub

    ''' <summary>Rewrites the library of the program folder: change gets its data rows and returns the new ones.</summary>
    Private Shared Sub ChangeLibrary(change As Func(Of List(Of String), IEnumerable(Of String)))
        Dim libFile = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        Dim lines = File.ReadAllLines(libFile).ToList()
        File.WriteAllLines(libFile, lines.Take(2).Concat(change(lines.Skip(2).ToList())).ToArray())
    End Sub

    ''' <summary>A user file whose library list starts with an empty entry (a blank LibFile= line): the calculator and its
    ''' preferences still select the Chip library, and Search lists its parts.</summary>
    <Fact>
    Public Sub An_empty_library_entry_still_selects_the_chip_library()
        StopProgram()
        Dim folder = Directory.GetCurrentDirectory()
        Dim dat = Path.Combine(folder, "default.dat")
        Dim lines = File.ReadAllLines(dat).ToList()
        lines.Insert(lines.FindIndex(Function(l) l.StartsWith("LibFile=")), "LibFile=")
        File.WriteAllLines(dat, lines.ToArray())
        Dim m = StartProgram(folder)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(m, "CHP")
        Dim chosen = OnUi(Function() TwoPinJobs.C(Of ComboBox)(f, "ComboBoxLibrary").Text)
        Assert.EndsWith("SMN7351A.plb", chosen)
        Dim inPref As String = Nothing
        DialogHandlers.Enqueue(Sub(dlg)
                                   inPref = TwoPinJobs.C(Of ComboBox)(dlg, "ComboBoxLibrary").Text
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        TwoPinJobs.Tool(f, 5)
        Assert.Equal(chosen, inPref)
        TwoPinJobs.Click(f, "ButtonSearch")
        Assert.Equal(2, TwoPinJobs.Listed(f).Count)
    End Sub

    ''' <summary>Search while the library file is missing gets its message; the part the user picks from the list
    ''' afterwards is still taken.</summary>
    <Fact>
    Public Sub After_a_search_with_the_library_missing_a_picked_part_is_taken()
        OnUi(Sub() MainForm1.OptionCalculator = False)
        Dim f = TwoPinJobs.Open(main, "CHP")
        TwoPinJobs.Click(f, "ButtonSearch")
        Dim libFile = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        File.Move(libFile, libFile & ".away")
        TwoPinJobs.Click(f, "ButtonSearch")
        File.Move(libFile & ".away", libFile)
        Assert.StartsWith("File not found:", BoxText())
        Dim other = OnUi(Function()
                             Dim lv = TwoPinJobs.C(Of ListView)(f, "ListView1")
                             Dim it = lv.Items.Cast(Of ListViewItem)().First(Function(i) Not i.Selected)
                             lv.SelectedItems.Clear()
                             it.Selected = True
                             Return it.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text).First(Function(t) t.StartsWith("RES") Or t.StartsWith("CAP"))
                         End Function)
        TwoPinJobs.Click(f, "ButtonOK")
        Assert.Equal(other, TwoPinJobs.TextOf(f, "TextBoxlandName"))
    End Sub

    ''' <summary>A library row with fewer cells than the header ends the search with the read error; the wait cursor
    ''' and the progress bar go.</summary>
    <Fact>
    Public Sub A_short_library_row_ends_the_search_with_the_read_error()
        Dim row = TwoPinJobs.LibRow(D.Name1)
        ChangeLibrary(Function(rows) rows.Prepend(row(".Component") & vbTab & row(".Process")))
        OnUi(Sub() MainForm1.OptionCalculator = False)
        Dim f = TwoPinJobs.Open(main, "CHP")
        TwoPinJobs.Click(f, "ButtonSearch")
        Assert.Contains("Error reading file", BoxText())
        OnUi(Sub()
                 Assert.Equal(Cursors.Default, f.Cursor)
                 Assert.False(TwoPinJobs.C(Of ProgressBar)(f, "ProgressBar1").Visible)
             End Sub)
    End Sub

    ''' <summary>Records whose dimensions are not numbers: the first one gets its message and ends the search.</summary>
    <Fact>
    Public Sub The_first_record_with_a_bad_number_ends_the_search()
        Dim row = TwoPinJobs.LibRow(D.Name2)
        Dim bad = String.Join(vbTab, {Utilities.EncryptComponent("CHP;RESC;1450;abc;250;450;700;950;550", Utilities.ComponentPW),
                                      row(".Process"), row(".Land"), row("Land Pattern"), row("Description"), row("On-Line-Link")})
        ChangeLibrary(Function(rows) rows.Prepend(bad).Prepend(bad))
        OnUi(Sub() MainForm1.OptionCalculator = False)
        Dim f = TwoPinJobs.Open(main, "CHP")
        TwoPinJobs.Click(f, "ButtonSearch")
        Assert.Equal(1, BoxText().Split(vbLf(0)).Count(Function(b) b.StartsWith("Error reading data stream")))
    End Sub

    ''' <summary>With the land on top, hiding the silkscreen leaves the land on top.</summary>
    <Fact>
    Public Sub Hiding_a_layer_that_is_not_on_top_keeps_the_top_layer()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, "CHP")
        TwoPinJobs.Click(f, "ButtonDemo")
        OnUi(Sub()
                 TwoPinJobs.C(Of CheckBox)(f, "CheckBoxGoalsOn").Checked = True
                 TwoPinJobs.C(Of CheckBox)(f, "CheckBoxSilkOn").Checked = True
                 TwoPinJobs.C(Of RadioButton)(f, "RadioButtonLandTop").Checked = True
                 TwoPinJobs.C(Of CheckBox)(f, "CheckBoxSilkOn").Checked = False
                 Assert.True(TwoPinJobs.C(Of RadioButton)(f, "RadioButtonLandTop").Checked)
             End Sub)
    End Sub

    ''' <summary>Preferences: an invalid value, then the other size class and Yes to saving: the save fails, so the
    ''' dialog stays on the edited class with the edit in place.</summary>
    <Fact>
    Public Sub Preferences_keep_an_edit_that_fails_to_save_on_a_class_change()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = TwoPinJobs.Open(main, "CHP")
        Dim index = -1
        Dim fab As String = Nothing
        DialogHandlers.Enqueue(Sub(dlg)
                                   TwoPinJobs.C(Of CheckBox)(dlg, "CheckBoxCHPSettings").Checked = True
                                   TwoPinJobs.C(Of TextBox)(dlg, "TextBoxCHPFabTol").Text = "abc"
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   TwoPinJobs.C(Of ComboBox)(dlg, "ComboBoxCHPType").SelectedIndex = 1
                                   index = TwoPinJobs.C(Of ComboBox)(dlg, "ComboBoxCHPType").SelectedIndex
                                   fab = TwoPinJobs.C(Of TextBox)(dlg, "TextBoxCHPFabTol").Text
                                   Answers.Enqueue(MsgBoxResult.No)
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        TwoPinJobs.Tool(f, 5)
        Assert.Equal(0, index)
        Assert.Equal("abc", fab)
    End Sub

End Class
