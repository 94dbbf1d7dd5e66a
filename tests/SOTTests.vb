''' <summary>The SOT23 and SOT223 calculators and their shared preference dialog SOTPref.</summary>
Public Class SOTTests
    Implements IDisposable

    ''' <summary>
    ''' One program per test: the constructor starts it, Dispose stops it, and every job receives
    ''' it.
    ''' </summary>
    Private ReadOnly main As MainForm1

    Public Sub New()
        main = StartProgram()
        ClearBoxes()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    ''' <summary>
    ''' Each theory runs once per family code and hands the work to the DualJobs job of the same
    ''' purpose.
    ''' </summary>
    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Viewer_lists_the_library_filters_previews_and_shows_the_part(code As String)
        DualJobs.ViewerJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Search_hand_off_is_read_only_and_reports_a_land_difference(code As String)
        DualJobs.HandOffJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Licensed_demo_typed_part_and_recalculation(code As String)
        DualJobs.LicensedJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub A_non_numeric_dimension_gets_the_form_message(code As String)
        DualJobs.BadDimensionJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Print_renders_the_two_datasheet_pages(code As String)
        DualJobs.PrintJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink(code As String)
        DualJobs.WebJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Wizard_button_hands_the_pattern_on(code As String)
        DualJobs.WizardJob(main, code)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Preferences_are_saved_read_back_and_used(code As String)
        ' The SOT23 part is a mini gull-wing above 0.625 mm pitch (row 3), the SOT223 part a standard one (row 1).
        If code = "SOT23" Then
            ' Pitch row 2 for SOT23 and row 0 for SOT223 decide which preference line is written;
            ' PrefJob then checks the line keyed SOTMGW100 or SOTGW100.
            DualJobs.PrefJob(main, code, GetType(SOTPref), "CheckBoxSOTSettings", "TextBoxSOTFabTol", "SOTMGW100", "ComboBoxSOTPitch", 2)
        Else
            DualJobs.PrefJob(main, code, GetType(SOTPref), "CheckBoxSOTSettings", "TextBoxSOTFabTol", "SOTGW100", "ComboBoxSOTPitch", 0)
        End If
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub The_stored_library_is_picked_when_the_library_list_holds_an_empty_entry(code As String)
        Dim data = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data")
        Dim own = Path.Combine(data, "SOT own.plb")
        ' The copy gives the stored SOT library a path of its own next to the shipped one.
        File.Copy(Path.Combine(data, "SMN7351A.plb"), own)
        OnUi(Sub()
                 ' The empty entry made by ";;" must not stop the combo box from selecting the
                 ' path SOTlib names.
                 MainForm1.SessionLibFiles = "LibFile=" & Path.Combine(data, "SMN7351A.plb") & ";;" & own & ";" & Path.Combine(data, "BGA7351A.plb")
                 MainForm1.SOTlib = "SOTLib=" & own
             End Sub)
        Dim f = DualJobs.Open(main, code)
        Assert.Equal(own, OnUi(Function() CStr(DualJobs.C(Of ComboBox)(f, "ComboBoxLibrary").SelectedItem)))
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub A_blank_first_library_row_is_reported_and_the_search_ends(code As String)
        Dim plb = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        Dim lines = File.ReadAllLines(plb).ToList()
        ' Index 2 is the first data row after the two header lines, so the blank line comes before
        ' every part.
        lines.Insert(2, "")
        File.WriteAllLines(plb, lines)
        Dim f = DualJobs.Open(main, code)
        DualJobs.Click(f, "ButtonSearch")
        ' The text is matched without its first letter so either capital or lower case passes;
        ' nothing may be listed and the cursor must be back to default.
        Assert.Contains("rror reading", BoxText())
        Assert.Empty(DualJobs.ListedNames(f))
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub After_a_search_in_a_missing_library_the_library_picked_next_is_searched(code As String)
        Dim data = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data")
        Dim missing = Path.Combine(data, "Gone.plb")
        OnUi(Sub()
                 MainForm1.SessionLibFiles = "LibFile=" & missing & ";" & Path.Combine(data, "SMN7351A.plb")
                 MainForm1.SOTlib = "SOTLib=" & missing
             End Sub)
        Dim f = DualJobs.Open(main, code)
        DualJobs.Click(f, "ButtonSearch")
        Assert.Contains("File not found:" & missing, BoxText())
        ' Picked with the keyboard: the list is not clicked first.
        OnUi(Sub() DualJobs.C(Of ComboBox)(f, "ComboBoxLibrary").SelectedIndex = 2)
        ' The shipped library holds the family's two parts, so both must be listed after the
        ' keyboard pick.
        Assert.Equal(2, DualJobs.ListedNames(f).Count)
    End Sub

    ''' <summary>SOT223: a new tab width W2 after a calculation drops the name, and OK calculates with it.</summary>
    <Fact>
    Public Sub SOT223_a_new_tab_width_is_taken()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = DualJobs.Open(main, "SOT223")
        ' Part1 is the SOT223 library part; its X2 after OK is the baseline.
        DualJobs.Enter(f, DualJobs.Data("SOT223").Part1)
        DualJobs.Click(f, "ButtonOK")
        Dim x2 = DualJobs.TextOf(f, "txtX2")
        ' Typing a new W2 range must drop the land name at once, before any calculation.
        DualJobs.Enter(f, {"TextBoxW2min", "2.50", "TextBoxW2max", "2.70"})
        Assert.Equal("", DualJobs.TextOf(f, "TextBoxlandName"))
        ' OK with W2 from 2.50 to 2.70 must give a different X2 and raise no message.
        DualJobs.Click(f, "ButtonOK")
        Assert.NotEqual(x2, DualJobs.TextOf(f, "txtX2"))
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub Preferences_keep_the_edits_when_a_pitch_change_is_cancelled_or_its_save_fails()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = DualJobs.Open(main, "SOT23")
        Dim seen As New List(Of String)
        ' The handler records the pitch index and fab text after each change: Yes tries to save
        ' the invalid abc, the save fails with the FabTol message and the pitch stays at 0; Cancel
        ' at the second change also keeps index 0 and the text.
        DialogHandlers.Enqueue(Sub(dlg)
                                   Dim pitch = DualJobs.C(Of ComboBox)(dlg, "ComboBoxSOTPitch")
                                   Dim fab = DualJobs.C(Of TextBox)(dlg, "TextBoxSOTFabTol")
                                   DualJobs.C(Of CheckBox)(dlg, "CheckBoxSOTSettings").Checked = True
                                   fab.Text = "abc"
                                   ' "Save changes?" Yes: the save stops at the invalid field.
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   pitch.SelectedIndex = 1
                                   seen.Add(pitch.SelectedIndex & ";" & fab.Text)
                                   Answers.Enqueue(MsgBoxResult.Cancel)
                                   pitch.SelectedIndex = 2
                                   seen.Add(pitch.SelectedIndex & ";" & fab.Text)
                                   ' Closing asks again: No drops the edits.
                                   Answers.Enqueue(MsgBoxResult.No)
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        ' Button 5 opens the preference dialog; the queued handler runs while it is shown.
        DualJobs.ClickFormToolbar(f, 5)
        Assert.Contains("Invalid entry for FabTol.", BoxText())
        Assert.Equal({"0;abc", "0;abc"}, seen)
    End Sub

    <Theory, InlineData("SOT23"), InlineData("SOT223")>
    Public Sub Batch_wizard_reports_a_data_file_it_cannot_create(code As String)
        OnUi(Sub()
                 MainForm1.OptionLibrarian = True
                 MainForm1.ZENVEREXVersion = True
             End Sub)
        ' The data file path lies in a folder that does not exist, so creating it fails.
        MELFTests.BatchAll(DualJobs.Open(main, code), Path.Combine(Directory.GetCurrentDirectory(), "no-such-folder", "batch.plb"))
        ' vbLf(0) is the line-feed character, so Last takes the final message line, which must
        ' report that the batch export stopped.
        Assert.StartsWith("Batch export stopped", BoxText().Split(vbLf(0)).Last())
    End Sub

    <Fact>
    Public Sub Saving_preferences_keeps_the_SOT_library()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = DualJobs.Open(main, "SOT23")
        Dim before = OnUi(Function() MainForm1.SOTlib)
        DialogHandlers.Enqueue(Sub(dlg)
                                   DualJobs.C(Of TextBox)(dlg, "TextBoxSOTFabTol").Text = "0.05"
                                   DualJobs.C(Of CheckBox)(dlg, "CheckBoxSOTSettings").Checked = True
                                   ' Button 1 of the dialog's toolbar is clicked through the
                                   ' protected OnButtonClick to save, then the dialog closes with
                                   ' OK.
                                   Dim bar = DualJobs.C(Of ToolBar)(dlg, "ToolBar1")
                                   GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                                       .Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(1))})
                                   dlg.DialogResult = DialogResult.OK
                               End Sub)
        DualJobs.ClickFormToolbar(f, 5)
        ' Saving preferences must leave SOTlib exactly as it was before.
        Assert.Equal(before, OnUi(Function() MainForm1.SOTlib))
        ' The form re-reads its library after the dialog: the search still finds the SOT23 parts.
        DualJobs.Click(f, "ButtonSearch")
        ' Two SOT23 parts are expected in the list.
        Assert.Equal(2, OnUi(Function() DualJobs.C(Of ListView)(f, "ListView1").Items.Count))
    End Sub

End Class
