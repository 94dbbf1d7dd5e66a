Imports System.Reflection
Imports ELMEDEX.ModuleWizard

''' <summary>
''' Every test starts the program itself and drives the SON form through its controls.
''' OptionCalculator and OptionLibrarian are Shared members of MainForm1, so they outlive each form;
''' clearing them in both the constructor and Dispose keeps a test that turns them on from changing
''' the next one.
''' </summary>
Public Class SONTests
    Implements IDisposable

    Public Sub New()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
    End Sub

    ''' <summary>
    ''' StopProgram comes first, then the two Shared options go back to False whatever the test body
    ''' set.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
    End Sub

    <Fact>
    Public Sub Viewer_lists_searches_previews_and_shows_a_part()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of SON)(m, "SON")
        Dim rows = LibRows("SON")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' A search with no filter must list exactly the rows whose second Plain field is "F"; the
        ' rows marked "T" stay out until the pullback box is checked further down.
        Assert.Equal(rows.Where(Function(r) Plain(r)(1) = "F").Count(), OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub()
                 f.TextBoxPitch.Text = "0.65"
                 f.ButtonSearch.PerformClick()
             End Sub)
        ' Pitch 0.65 is typed as a filter that no listed row meets, so the same search must now
        ' list nothing.
        Assert.Equal(0, OnUi(Function() f.ListView1.Items.Count))
        ' The first "T" row becomes the target: typing its pitch and checking pullback is expected
        ' to leave it as the only match.
        Dim part = rows.First(Function(r) Plain(r)(1) = "T")
        OnUi(Sub()
                 ' The third Plain field is divided by 1000 and formatted with two decimals, e.g.
                 ' a stored 500 is typed as "0.50".
                 f.TextBoxPitch.Text = (CInt(Plain(part)(2)) / 1000).ToString("0.00")
                 f.CheckBoxPullback.Checked = True
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        ' Selecting the row is enough to draw the preview; Drawn then checks the resulting image.
        OnUi(Sub() f.ListView1.Items(0).Selected = True)
        Assert.True(OnUi(Function() Drawn(f.PictureBoxPreview.Image)))
        ' A double-click opens the row in the viewer group, whose land name must equal the raw
        ' row's fourth field and whose results and drawing must be filled.
        DoubleClick(f.ListView1)
        Assert.True(OnUi(Function() f.GroupBoxVeiwer.Visible))
        Assert.Equal(part(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtX1.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' The library part is recalculated from its own dimensions, so no difference message may
        ' appear.
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Search_hand_off_shows_the_part_read_only_and_reports_a_different_land()
        Dim m = StartProgram()
        ' Index 1 is the second SON library row; HandOff without a land argument is expected to
        ' show it with no difference.
        Dim row = LibRows("SON")(1)
        HandOff(m, row)
        Dim f = FindChild(Of SON)(m)
        Assert.StartsWith("LP Viewer - ", OnUi(Function() f.Text))
        ' A disabled component group is how read-only shows here: the handed-off part cannot be
        ' edited.
        Assert.False(OnUi(Function() f.GroupBoxComponent.Enabled))
        Assert.Equal(row(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
        ' A fresh program start gives the second hand-off its own form; OtherLand derives from
        ' row(2) a land that differs from the stored one, which must bring the difference message.
        m = StartProgram()
        HandOff(m, row, OtherLand(row(2)))
        f = FindChild(Of SON)(m)
        Assert.Contains("doesn't match current calculation", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub The_stored_library_is_picked_when_the_library_list_holds_an_empty_entry()
        Dim m = StartProgram()
        Dim data = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data")
        Dim own = Path.Combine(data, "SON own.plb")
        ' The copy gives the stored library its own path, so selecting it cannot be confused with
        ' the shipped file that is also in the list.
        File.Copy(Path.Combine(data, "SMN7351A.plb"), own)
        ' Entries are separated by ";", and ";;" puts an empty entry between the shipped library
        ' and the copy; the combo box must still select the path that SONlib names.
        MainForm1.SessionLibFiles = "LibFile=" & Path.Combine(data, "SMN7351A.plb") & ";;" & own & ";" & Path.Combine(data, "BGA7351A.plb")
        MainForm1.SONlib = "SONLib=" & own
        Dim f = OpenFamily(Of SON)(m, "SON")
        Assert.Equal(own, OnUi(Function() CStr(f.ComboBoxLibrary.SelectedItem)))
    End Sub

    <Fact>
    Public Sub A_blank_library_line_is_reported_and_the_parts_before_it_stay_listed()
        Dim m = StartProgram()
        ' One CRLF appended to the shipped library ends it with a blank line, after all the real
        ' rows.
        File.AppendAllText(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), vbCrLf)
        Dim f = OpenFamily(Of SON)(m, "SON")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' The read error is reported, yet the rows read before the blank line stay listed and the
        ' cursor is back to default.
        Assert.Contains("Error reading file", BoxText())
        Assert.Equal(LibRows("SON").Where(Function(r) Plain(r)(1) = "F").Count(), OnUi(Function() f.ListView1.Items.Count))
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
    End Sub

    <Fact>
    Public Sub After_a_search_in_a_missing_library_the_library_picked_next_is_searched()
        Dim m = StartProgram()
        Dim data = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data")
        Dim missing = Path.Combine(data, "Gone.plb")
        MainForm1.SessionLibFiles = "LibFile=" & missing & ";" & Path.Combine(data, "SMN7351A.plb")
        ' SONlib points at a path that does not exist, so the first search reports the missing
        ' file with its path appended directly after the colon.
        MainForm1.SONlib = "SONLib=" & missing
        Dim f = OpenFamily(Of SON)(m, "SON")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Contains("File not found:" & missing, BoxText())
        ' Picked with the keyboard: the list is not clicked first.
        OnUi(Sub() f.ComboBoxLibrary.SelectedIndex = 2)
        ' Changing SelectedIndex alone must search the newly picked library, giving the same count
        ' of "F" rows as the shipped library.
        Assert.Equal(LibRows("SON").Where(Function(r) Plain(r)(1) = "F").Count(), OnUi(Function() f.ListView1.Items.Count))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_demo_and_recalculate()
        Dim m = StartProgram()
        ' The option is switched on after the start and before the form opens, so the form opens
        ' in calculator mode.
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of SON)(m, "SON")
        ' A 0.50 pitch, 8 pins, ranges for A, T1 and W1 and maxima for B and H are typed with the
        ' tab off, then OK calculates.
        OnUi(Sub()
                 f.TextBoxPitch.Text = "0.50"
                 f.TextBoxPins.Text = "8"
                 f.TextBoxAmin.Text = "2.90" : f.TextBoxAmax.Text = "3.10"
                 f.TextBoxT1min.Text = "0.30" : f.TextBoxT1max.Text = "0.50"
                 f.TextBoxW1min.Text = "0.18" : f.TextBoxW1max.Text = "0.30"
                 f.TextBoxBmax.Text = "2.10" : f.TextBoxHmax.Text = "0.90"
                 f.CheckBoxTab.Checked = False
                 f.ButtonOK.PerformClick()
             End Sub)
        Dim land = OnUi(Function() f.TextBoxlandName.Text)
        ' The land name carries the pitch in hundredths, so 0.50 is expected as "50P"; the message
        ' joins the name and BoxText for diagnosis.
        Assert.True(land.Contains("50P"), land & " | " & BoxText())
        Assert.NotEqual("", OnUi(Function() f.txtZ1max.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        Dim z1 = OnUi(Function() f.txtZ1max.Text)
        OnUi(Sub()
                 ' With the settings box checked the typed fab tolerance 0.40 is used, so
                 ' Calculate has to produce a Z1max different from the first result.
                 f.CheckBoxSettings.Checked = True
                 f.TextBoxFabTol.Text = "0.40"
                 f.ButtonCalculate.PerformClick()
             End Sub)
        Assert.NotEqual(z1, OnUi(Function() f.txtZ1max.Text))
        ' Environment index 0 is expected to end the land name with "M".
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 0)
        Assert.EndsWith("M", OnUi(Function() f.TextBoxlandName.Text))
        OnUi(Sub()
                 ' Reset empties the form and Demo fills it again with pitch 0.50 and a calculated
                 ' name.
                 f.ButtonReset.PerformClick()
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.Equal("0.50", OnUi(Function() f.TextBoxPitch.Text))
        Assert.NotEqual("", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub A_silk_outline_open_at_the_ends_is_drawn_without_a_message()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of SON)(m, "SON")
        ' A 1.00 pullback leaves the body 0.8 wider than the pads: six silk segments without R1, drawn once the
        ' silk layer is switched on.
        OnUi(Sub()
                 f.CheckBoxPullback.Checked = True
                 f.TextBoxPitch.Text = "0.50"
                 f.TextBoxPins.Text = "8"
                 f.TextBoxPullback.Text = "1.00"
                 f.TextBoxAmin.Text = "2.90" : f.TextBoxAmax.Text = "3.10"
                 f.TextBoxT1min.Text = "0.30" : f.TextBoxT1max.Text = "0.50"
                 f.TextBoxW1min.Text = "0.18" : f.TextBoxW1max.Text = "0.30"
                 f.TextBoxBmax.Text = "2.10" : f.TextBoxHmax.Text = "0.90"
                 f.CheckBoxTab.Checked = False
                 f.ButtonOK.PerformClick()
                 ' The silk box is checked only after OK has calculated; the drawing must still
                 ' succeed and no message box may appear.
                 f.CheckBoxSilkOn.Checked = True
             End Sub)
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub An_empty_dimension_gets_the_forms_message()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of SON)(m, "SON")
        OnUi(Sub()
                 ' Only the pin count is typed, so the empty Pitch box is the one the message must
                 ' name.
                 f.TextBoxPins.Text = "8"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for Pitch.", BoxText())
    End Sub

    <Fact>
    Public Sub Pullback_preferences_come_back_at_the_next_start_and_are_used_for_pullback_parts()
        Dim m = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of SON)(m, "SON")
        ' One No is queued for a prompt the preference dialog raises; the handler sets the
        ' pullback type, checks the settings box, types 0.12, saves and closes.
        Answers.Enqueue(MsgBoxResult.No)
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, SONPref)
                                   p.ComboBoxSONType.SelectedIndex = 1     ' pullback
                                   p.CheckBoxSONSettings.Checked = True
                                   p.TextBoxSONFabTol.Text = "0.12"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        ' Button 5 of the form's toolbar opens the preference dialog; after the save the data text
        ' must hold a SON2 line starting with 1.
        ClickBar(f.ToolBar1, 5)
        Assert.Contains("SON2=1;", DatText())
        ' Restarting in the same folder makes the new program read what was just saved.
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = OpenFamily(Of SON)(m, "SON")
        OnUi(Sub()
                 ' With pullback checked, Demo must take the saved pullback tolerance 0.12.
                 f.CheckBoxPullback.Checked = True
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.Equal("0.12", OnUi(Function() f.TextBoxFabTol.Text))
        OnUi(Sub()
                 ' After Reset and with pullback off, Demo uses the other type's settings, so 0.12
                 ' must not reappear.
                 f.ButtonReset.PerformClick()
                 f.CheckBoxPullback.Checked = False
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.NotEqual("0.12", OnUi(Function() f.TextBoxFabTol.Text))
    End Sub

    <Fact>
    Public Sub Edits_saved_while_switching_type_go_under_the_type_edited()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of SON)(m, "SON")
        ' kept and keptType record what the dialog shows right after the failed save.
        Dim kept As String = Nothing
        Dim keptType As Integer = -1
        Answers.Enqueue(MsgBoxResult.Yes)   ' save the changes before switching; the save fails
        Answers.Enqueue(MsgBoxResult.Ok)
        Answers.Enqueue(MsgBoxResult.Yes)   ' save the changes before switching
        Answers.Enqueue(MsgBoxResult.No)
        ' The comma and x make the first save fail; Ok dismisses its error, and the type must stay
        ' at 0 with the edit intact. The second switch, with a valid 0.14, saves under type 0,
        ' whose line is SON1.
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, SONPref)
                                   p.CheckBoxSONSettings.Checked = True
                                   p.TextBoxSONFabTol.Text = "0,14x"
                                   p.ComboBoxSONType.SelectedIndex = 1
                                   ' A failed save keeps the type and the edit.
                                   keptType = p.ComboBoxSONType.SelectedIndex
                                   kept = p.TextBoxSONFabTol.Text
                                   p.TextBoxSONFabTol.Text = "0.14"
                                   p.ComboBoxSONType.SelectedIndex = 1
                                   p.Close()
                               End Sub)
        ClickBar(f.ToolBar1, 5)
        Assert.Equal(0, keptType)
        Assert.Equal("0,14x", kept)
        ' usrSON(1) holds the SON1 line in memory, and the data text must hold it too.
        Assert.StartsWith("SON1=1;", MainForm1.usrSON(1))
        Assert.Contains("SON1=1;", DatText())
    End Sub

    <Fact>
    Public Sub Print_renders_the_datasheet_pages()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of SON)(m, "SON")
        ' Demo fills and calculates, so there is a datasheet to print; PrintPages must count 2
        ' pages.
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.Equal(2, PrintPages(f.ToolBar1, f.PrintDocument1))
    End Sub

    <Fact>
    Public Sub Web_link_hands_the_parts_link_to_the_main_window()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of SON)(m, "SON")
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        ' The link is read from the sixth column of the selected row before toolbar button 3 is
        ' clicked.
        Dim link = OnUi(Function() f.ListView1.Items(0).SubItems(5).Text)
        ClickBar(f.ToolBar1, 3)
        Assert.Equal(link, MainForm1.dataLink)
        Assert.True(Opened(link))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        MainForm1.OptionLibrarian = True
        Dim f = OpenFamily(Of SON)(m, "SON")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' With both options on and a pattern calculated, the wizard button must be enabled and
        ' button 2 must open Wiz1_IO with the SON type and the current land name.
        Assert.True(OnUi(Function() f.ToolBarButtonWizard.Enabled))
        ClickBar(f.ToolBar1, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal("SON", Wizard.W_Type)
        Assert.Equal(OnUi(Function() f.TextBoxlandName.Text), Wizard.DecalName)
    End Sub

End Class
