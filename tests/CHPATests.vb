Imports ELMEDEX.ModuleWizard
Imports ELMEDEX.ModuleUtility

''' <summary>The chip array calculator (issue 12).</summary>
Public Class CHPATests
    Inherits OscLccChpaJobs

    ''' <summary>
    ''' Walks the viewer path end to end: a filtered search, a selection that draws the preview, and
    ''' a double click that loads the part into the viewer group. The land name shown must equal
    ''' field 3 of the first row Rows returns for the same prefix, so the search filter and that row
    ''' have to stay in step.
    ''' </summary>
    <Fact>
    Public Sub Viewer_lists_filters_previews_and_shows_a_part()
        Dim m = StartProgram()
        Dim f = Open(Of CHPA)(m, "CHPA")
        Dim part = Rows("CHPA;RESCA;2V;")(0)
        OnUi(Sub()
                 ' Lead style index 1 together with L1min 1.45 must leave exactly one match in the
                 ' test library. Changing either value or the library data breaks the count
                 ' assertion below.
                 f.ComboBoxLeadStyle.SelectedIndex = 1
                 f.TextBoxL1min.Text = "1.45"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub() f.ListView1.Items(0).Selected = True)
        ' Selecting the item is what draws the preview. The double click that follows is what
        ' fills the viewer fields.
        Assert.True(OnUi(Function() Drawn(f.PictureBoxPreview.Image)))
        DoubleClickOn(f.ListView1)
        Assert.True(OnUi(Function() f.GroupBoxVeiwer.Visible))
        Assert.Equal(part(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtX1.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' A part loaded from the form's own search carries no mismatch note, unlike the hand-off
        ' test below.
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    ''' <summary>
    ''' Hands a row over as if from the main search, with field 2 altered by OtherLand. The form
    ''' must open as a read-only viewer with the component group disabled and must report that the
    ''' land differs.
    ''' </summary>
    <Fact>
    Public Sub Search_hand_off_shows_the_part_read_only_and_reports_a_different_land()
        Dim m = StartProgram()
        Dim row = Rows("CHPA;")(0)
        FromSearch(m, row, OtherLand(row(2), 2))
        ' FromSearch opens the form itself, so the test fetches it with FindChild instead of Open.
        Dim f = FindChild(Of CHPA)(m)
        Assert.StartsWith("LP Viewer - ", OnUi(Function() f.Text))
        Assert.False(OnUi(Function() f.GroupBoxComponent.Enabled))
        Assert.Equal(row(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.Contains("doesn't match current calculation", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    ' Starts the licensed calculator and calculates a 0.80-pitch array of 4 pins a side (RESCAV80P...-8N), L2 from l2min to l2max.
    Private Function CalculateEightPinArray(l2min As String, l2max As String) As CHPA
        Dim m = StartProgram()
        ' Set before Open, as in every calculating test here; the viewer-only tests leave it off.
        MainForm1.OptionCalculator = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub()
                 f.ComboBoxLeadStyle.SelectedIndex = 1
                 ' The dimensions match the expected name RESCAV80P160X320X100-8N. L1 1.45–1.75
                 ' has midpoint 1.60, L2 3.00–3.40 has midpoint 3.20, Hmax 1.00 gives the 100, and
                 ' 4 pins a side gives 8.
                 f.ComboBoxFamily.SelectedIndex = 3
                 f.TextBoxPitch.Text = "0.80"
                 f.TextBoxPinsL2.Text = "4"
                 f.TextBoxL1min.Text = "1.45"
                 f.TextBoxL1max.Text = "1.75"
                 f.TextBoxL2min.Text = l2min
                 f.TextBoxL2max.Text = l2max
                 f.TextBoxT1min.Text = "0.20"
                 f.TextBoxT1max.Text = "0.60"
                 f.TextBoxW1min.Text = "0.25"
                 f.TextBoxW1max.Text = "0.60"
                 f.TextBoxHmax.Text = "1.00"
                 ' OK runs the calculation in the same UI call, after all the fields are filled.
                 f.ButtonOK.PerformClick()
             End Sub)
        Return f
    End Function

    <Fact>
    Public Sub Licensed_calculation_demo_and_recalculate()
        Dim f = CalculateEightPinArray("3.00", "3.40")
        Assert.Equal("RESCAV80P160X320X100-8N", OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtZ1max.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' Z1max is kept so the test can show that a recalculation with a 0.40 fab tolerance moves
        ' it. The settings box is checked first so that the form's own tolerance is the one used.
        Dim z1 = OnUi(Function() f.txtZ1max.Text)
        OnUi(Sub()
                 f.CheckBoxSettings.Checked = True
                 f.TextBoxFabTol.Text = "0.40"
                 f.ButtonCalculate.PerformClick()
             End Sub)
        Assert.NotEqual(z1, OnUi(Function() f.txtZ1max.Text))
        ' Environment index 0 must change the land suffix to M on selection alone, without another
        ' Calculate.
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 0)
        Assert.EndsWith("M", OnUi(Function() f.TextBoxlandName.Text))
        OnUi(Sub()
                 f.ButtonReset.PerformClick()
                 f.ButtonDemo.PerformClick()
             End Sub)
        ' Demo must refill L1min after Reset, with the same 1.45 the calculating helper uses.
        Assert.Equal("1.45", OnUi(Function() f.TextBoxL1min.Text))
        Assert.NotEqual("", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_forms_message()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub()
                 ' Demo fills valid values first, so pitch is the only bad field and the message
                 ' names it.
                 f.ButtonDemo.PerformClick()
                 f.TextBoxPitch.Text = "abc"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for Pitch.", BoxText())
    End Sub

    <Fact>
    Public Sub Preferences_are_saved_read_back_and_used()
        Dim m = StartProgram()
        ' Kept so the second StartProgram reads the preference file written in this folder.
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        Dim typeBefore, typeAfter As Integer
        Dim kept As String = Nothing
        ' Queued before toolbar button 5 opens the CHPAPref dialog, because the handler runs while
        ' that dialog is up.
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, CHPAPref)
                                   p.CheckBoxCHPASettings.Checked = True
                                   ' Switching the class asks to save ("Yes"); the save fails, so the class and the edit stay.
                                   p.TextBoxCHPAFabTol.Text = "0,12x"
                                   typeBefore = p.ComboBoxCHPAType.SelectedIndex
                                   ' The answer has to be queued before the index change, because
                                   ' that change raises the save prompt.
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   ' Mod wraps the index: with 3 items and index 2, the next one
                                   ' is 0.
                                   p.ComboBoxCHPAType.SelectedIndex = (typeBefore + 1) Mod p.ComboBoxCHPAType.Items.Count
                                   typeAfter = p.ComboBoxCHPAType.SelectedIndex
                                   kept = p.TextBoxCHPAFabTol.Text
                                   p.TextBoxCHPAFabTol.Text = "0.12"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        Assert.Equal(typeBefore, typeAfter)
        Assert.Equal("0,12x", kept)
        ' Its own key (not the Chip keys CHP1/CHP2), so the Chip settings stay as they were.
        Dim chip = MainForm1.usrCHP(1)
        ' The first field, 1, is the own-settings flag checked in the dialog.
        Assert.Contains("CHPA1=1;", File.ReadAllText(DatPath()))
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.Equal("0.12", OnUi(Function() f.TextBoxFabTol.Text))
        ' The third argument compares to 3 decimal places, so 0.12 read back from 120 thousandths
        ' passes.
        Assert.Equal(0.12, ModuleCHPACalc.CHPACalc.FabTol, 3)
        Assert.Equal(chip, MainForm1.usrCHP(1))
    End Sub

    <Fact>
    Public Sub Print_renders_the_datasheet_pages()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' With the demo part loaded, printing must render exactly two pages.
        Assert.Equal(2, Pages(f.ToolBar1, f.PrintDocument1))
    End Sub

    <Fact>
    Public Sub Web_link_hands_the_parts_link_to_the_main_window()
        Dim m = StartProgram()
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub()
                 ' The search runs with the form's default filters, so item 0 exists without any
                 ' input.
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        ' Subitem 5 holds the part's link; it is the same field 5 that the multiple-selection test
        ' edits with "/b".
        Dim link = OnUi(Function() f.ListView1.Items(0).SubItems(5).Text)
        Bar(f.ToolBar1, 3)
        Assert.StartsWith("http://www.example.com/parts/chpa", link)
        Assert.Equal(link, MainForm1.dataLink)
        ' The link may be opened or shown in a message box, so the two texts are joined and either
        ' one passes.
        Assert.Contains(link, Opened() & BoxText())
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        Dim m = StartProgram()
        ' The wizard button needs both the calculator and librarian options, and both are set
        ' before Open.
        MainForm1.OptionCalculator = True
        MainForm1.OptionLibrarian = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.True(OnUi(Function() f.ToolBarButtonWizard.Enabled))
        Bar(f.ToolBar1, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        ' W_Type and DecalName are shared state that the wizard reads after toolbar button 2 hands
        ' the pattern over.
        Assert.Equal("CHPA", Wizard.W_Type)
        Assert.Equal(OnUi(Function() f.TextBoxlandName.Text), Wizard.DecalName)
    End Sub

    <Fact>
    Public Sub Changing_the_environment_writes_the_preference_file()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' Deleting the file first proves that the environment change alone writes it again.
        File.Delete(DatPath())
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 2)
        Assert.True(File.Exists(DatPath()))
    End Sub

    <Fact>
    Public Sub Courtyard_covers_a_pad_column_wider_than_the_body()
        Dim f = CalculateEightPinArray("2.50", "2.70")
        ' The pad column (3 pitches plus one pad width) is wider than the 2.70 body.
        Dim column = 3 * 0.8 + CDbl(OnUi(Function() f.txtX1.Text))
        Assert.True(column > 2.7)
        Dim excess = CDbl(OnUi(Function() f.TextBoxCYExcess.Text))
        ' The courtyard must span the column plus the excess on both sides. The 0.001 allows for
        ' rounding in the displayed values.
        Assert.True(CDbl(OnUi(Function() f.txtV2.Text)) >= column + 2 * excess - 0.001)
    End Sub

    <Fact>
    Public Sub Search_after_a_missing_library_still_loads_the_library_picked_next()
        Dim m = StartProgram()
        Dim f = Open(Of CHPA)(m, "CHPA")
        Dim plb = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        Dim index = OnUi(Function() f.ComboBoxLibrary.SelectedIndex)
        ' Renamed rather than deleted, so the same file can be put back.
        File.Move(plb, plb & ".away")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Contains("SMN7351A.plb", BoxText())
        File.Move(plb & ".away", plb)
        OnUi(Sub()
                 f.ComboBoxLibrary.SelectedIndex = 0
                 ' OnClick is protected on Control, so reflection raises the click a user would
                 ' make. Setting index 0 first makes the final assignment a real change whenever
                 ' the saved index is not 0.
                 GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.ComboBoxLibrary, New Object() {EventArgs.Empty})
                 f.ComboBoxLibrary.SelectedIndex = index
             End Sub)
        ' Items listed after repicking show that the library loads even though the earlier search
        ' failed.
        Assert.True(OnUi(Function() f.ListView1.Items.Count) > 0)
    End Sub

    <Fact>
    Public Sub Search_again_after_a_multiple_selection_loads_the_part_it_selects()
        Dim m = StartProgram()
        OnUi(Sub() MainForm1.ZENVEREXVersion = True)
        ' A second 2 side flat part: the first one with another land name and link.
        Dim plb = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        Dim lines = File.ReadAllLines(plb).ToList()
        ' Field 0 holds the encrypted key. Its decrypted field 2 is the lead style code, and 2F
        ' marks the two side flat parts.
        Dim flat = Rows("CHPA;").First(Function(r) Utilities.DecryptComponent(r(0), Utilities.ComponentPW).Split(";"c)(2) = "2F")
        ' Clone gives a separate array, so the edits below leave the original row as it was.
        Dim twin = CType(flat.Clone(), String())
        twin(3) = twin(3) & "B"
        twin(5) = twin(5) & "/b"
        lines.Add(String.Join(ControlChars.Tab, twin))
        File.WriteAllLines(plb, lines)
        Dim f = Open(Of CHPA)(m, "CHPA")
        ' The first search fills the boxes with the loaded part, so the second one searches again with them.
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(2, OnUi(Function() f.ListView1.Items.Count))
        Dim first = OnUi(Function() f.ListView1.SelectedItems(0).Index)
        Dim firstLink = MainForm1.dataLink
        ' With two items, 1 - first picks the other one: if first is 0, item 1 is added to the
        ' selection.
        OnUi(Sub() f.ListView1.Items(1 - first).Selected = True)
        Assert.Equal(2, OnUi(Function() f.ListView1.SelectedItems.Count))
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' Searching with two items selected must keep the first part loaded and drop the extra
        ' selection.
        Assert.Equal(firstLink, MainForm1.dataLink)
        Assert.Equal({first}, OnUi(Function() f.ListView1.SelectedItems.Cast(Of ListViewItem)().Select(Function(it) it.Index).ToArray()))
    End Sub

    <Fact>
    Public Sub A_blank_line_in_the_library_is_skipped_by_the_search()
        Dim m = StartProgram()
        Dim plb = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        Dim lines = File.ReadAllLines(plb).ToList()
        ' Inserting the blank line after the first three lines puts it among the records rather
        ' than at the end of the file.
        lines.Insert(3, "")
        File.WriteAllLines(plb, lines)
        Dim f = Open(Of CHPA)(m, "CHPA")
        ' The lead style box starts at 2 side flat, so the search lists the 2F parts.
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Dim flat = Rows("CHPA;").Where(Function(r) Utilities.DecryptComponent(r(0), Utilities.ComponentPW).Split(";"c)(2) = "2F").Count()
        Assert.True(flat > 0)
        ' The list must hold exactly the 2F rows, so the blank line neither adds an item nor stops
        ' the search.
        Assert.Equal(flat, OnUi(Function() f.ListView1.Items.Count))
    End Sub

    <Fact>
    Public Sub Saving_with_a_preset_environment_and_own_settings_off_keeps_the_users_values()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, CHPAPref)
                                   p.CheckBoxCHPASettings.Checked = True
                                   p.TextBoxCHPAFabTol.Text = "0.12"
                                   p.ComboBoxCHPAEnviron.SelectedIndex = 3
                                   p.TextBoxCHPAToeGoal.Text = "0.77"
                                   p.SaveChanges()
                                   ' The second save turns own settings off and picks environment
                                   ' 0. The stored toe and fab values must still survive it.
                                   p.CheckBoxCHPASettings.Checked = False
                                   p.ComboBoxCHPAEnviron.SelectedIndex = 0
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        Bar(f.ToolBar1, 5)
        ' CHPA1=flag;environment;toe;heel;side;courtyard;fab;...
        Dim values = MainForm1.usrCHPA(1).Replace("CHPA1=", "").Split(";"c)
        Assert.Equal("0", values(0))
        ' Values are stored in thousandths, so 0.77 is saved as 770 and 0.12 as 120.
        Assert.Equal("770", values(2))
        Assert.Equal("120", values(6))
    End Sub

    <Fact>
    Public Sub A_jitter_of_the_mouse_does_not_zoom_and_a_large_zoom_box_does()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Dim pixels = Function() OnUi(Function()
                                         Dim bmp = CType(f.PictureBoxViewer.Image, Drawing.Bitmap)
                                         Dim all As New List(Of Integer)
                                         ' Step 4 samples one pixel in 16. Colours are taken as
                                         ' ARGB integers, so the arrays compare by value.
                                         For x = 0 To bmp.Width - 1 Step 4
                                             For y = 0 To bmp.Height - 1 Step 4
                                                 all.Add(bmp.GetPixel(x, y).ToArgb())
                                             Next
                                         Next
                                         Return all.ToArray()
                                     End Function)
        Dim drag = Sub(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
                       OnUi(Sub()
                                Dim raise = Sub(name As String, x As Integer, y As Integer)
                                                ' The protected mouse handlers are invoked through
                                                ' reflection with left-button event arguments,
                                                ' standing in for a real drag.
                                                GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.PictureBoxViewer, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                                            End Sub
                                raise("OnMouseDown", x1, y1)
                                raise("OnMouseMove", x2, y2)
                                raise("OnMouseUp", x2, y2)
                            End Sub)
                   End Sub
        Dim before = pixels()
        ' A 2-pixel move must leave every sampled pixel unchanged.
        drag(100, 100, 102, 102)
        Assert.Equal(before, pixels())
        ' A box round the centre, 90 % of the window: the view zooms in by about 1.1.
        Dim w = OnUi(Function() f.PictureBoxViewer.Width)
        Dim h = OnUi(Function() f.PictureBoxViewer.Height)
        ' On a 400-pixel-wide viewer the box runs from 20 to 380.
        drag(CInt(w * 0.05), CInt(h * 0.05), CInt(w * 0.95), CInt(h * 0.95))
        Assert.False(before.SequenceEqual(pixels()))
    End Sub

    <Fact>
    Public Sub A_library_holding_only_its_signature_line_gets_the_read_error_and_is_released()
        Dim m = StartProgram()
        Dim plb = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        ' The file keeps only its first line, so the search has no records to read.
        File.WriteAllText(plb, "PrivaRio V4 text Libfile" & vbCrLf)
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Contains("Error reading file", BoxText())
        ' The wait cursor must be restored even though reading failed.
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
        ' An exclusive open throws if the form still holds the file, so passing this line shows it
        ' was released.
        File.Open(plb, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
    End Sub

    <Fact>
    Public Sub Unreadable_records_stop_the_search_with_one_message()
        Dim m = StartProgram()
        Dim plb = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        ' The key encrypts a record whose last field is "abc", followed by five tab-separated
        ' fields. Two copies are appended to the library.
        Dim bad = Utilities.EncryptComponent("CHPA;RESCA;2F;;abc", Utilities.ComponentPW) & vbTab & "p" & vbTab & "l" & vbTab & "BAD" & vbTab & "" & vbTab & ""
        File.AppendAllText(plb, bad & vbCrLf & bad & vbCrLf)
        Dim f = Open(Of CHPA)(m, "CHPA")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' One occurrence of the phrase splits the text into 2 pieces, so a length of 2 means the
        ' message appeared once for the two bad records.
        Assert.Equal(2, BoxText().Split({"Error reading data stream"}, StringSplitOptions.None).Length)
    End Sub

End Class
