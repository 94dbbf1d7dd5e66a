Imports System.Reflection
Imports ELMEDEX.ModuleWizard

Public Class QFNTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts with the three option flags off; they are set through the class name, so a
    ''' value left by one test would otherwise be seen by the next.
    ''' </summary>
    Public Sub New()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
        MainForm1.ZENVEREXVersion = False
    End Sub

    ''' <summary>
    ''' Stops the program the test started, then clears the flags again so a test that turned an
    ''' option on leaves it off for the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
        MainForm1.ZENVEREXVersion = False
    End Sub

    <Fact>
    Public Sub Viewer_lists_searches_previews_and_shows_a_part()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        Dim rows = LibRows("QFN")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' With every dimension box empty, the search is expected to list exactly the library rows
        ' whose second decrypted field is "F"; the expected count comes from the shipped file
        ' through LibRows, not from the form.
        Assert.Equal(rows.Where(Function(r) Plain(r)(1) = "F").Count(), OnUi(Function() f.ListView1.Items.Count))
        ' The listed part fills the dimension boxes; Reset clears them for a filter.
        OnUi(Sub() f.ButtonReset.PerformClick())
        ' The test expects no listed part with a 0.65 pitch, so the filtered search must empty the
        ' list.
        OnUi(Sub()
                 f.TextBoxPitch.Text = "0.65"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(0, OnUi(Function() f.ListView1.Items.Count))
        ' The first row whose second field is "T" becomes the part to find once pullback is
        ' ticked.
        Dim part = rows.First(Function(r) Plain(r)(1) = "T")
        ' Ticking pullback runs Demo and Reset, which leaves the boxes clear for the filter.
        OnUi(Sub() f.CheckBoxPullback.Checked = True)
        OnUi(Sub()
                 ' Field 3 holds the pitch in thousandths: "500" gives 500 / 1000 = 0.5, written
                 ' with two decimals as "0.50".
                 f.TextBoxPitch.Text = (CInt(Plain(part)(3)) / 1000).ToString("0.00")
                 f.ButtonSearch.PerformClick()
             End Sub)
        ' Exactly one part must match both pullback and that pitch; the selection and viewer
        ' checks below use Items(0) and rely on it.
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        ' Selecting the row alone must draw the small preview, before any double-click.
        OnUi(Sub() f.ListView1.Items(0).Selected = True)
        Assert.True(OnUi(Function() Drawn(f.PictureBoxPreview.Image)))
        ' The double-click opens the viewer group, which must show cell 3 of the raw row as the
        ' land name and fill the dimension boxes.
        DoubleClick(f.ListView1)
        Assert.True(OnUi(Function() f.GroupBoxVeiwer.Visible))
        Assert.Equal(part(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtX1.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' A part shown straight from the library must agree with its own calculation, so no
        ' mismatch note may appear.
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Search_hand_off_shows_the_part_read_only_and_reports_a_different_land()
        Dim m = StartProgram()
        Dim row = LibRows("QFN")(1)
        ' Row 1 is handed over with its own land cell, so the viewer should open read-only and
        ' without a mismatch note.
        HandOff(m, row)
        Dim f = FindChild(Of QFN)(m)
        ' The "LP Viewer - " title and the disabled component group are what mark the read-only
        ' view.
        Assert.StartsWith("LP Viewer - ", OnUi(Function() f.Text))
        Assert.False(OnUi(Function() f.GroupBoxComponent.Enabled))
        Assert.Equal(row(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
        ' A fresh program is started for the second hand-off, so the first viewer cannot answer
        ' for it.
        m = StartProgram()
        ' OtherLand shifts one land dimension by 500, so the stored land no longer equals what the
        ' calculator derives for the same component.
        HandOff(m, row, OtherLand(row(2)))
        f = FindChild(Of QFN)(m)
        Assert.Contains("doesn't match current calculation", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Fact>
    Public Sub Licensed_calculation_demo_and_recalculate()
        Dim m = StartProgram()
        ' The calculator option is turned on before the family form opens.
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        ' A 0.50 pitch part with 6 pins on each side, body, terminal and height ranges, and the
        ' tab option off.
        OnUi(Sub()
                 f.TextBoxPitch.Text = "0.50"
                 f.TextBoxPinsA.Text = "6" : f.TextBoxPinsB.Text = "6"
                 f.TextBoxAmin.Text = "3.90" : f.TextBoxAmax.Text = "4.10"
                 f.TextBoxBmin.Text = "3.90" : f.TextBoxBmax.Text = "4.10"
                 f.TextBoxT1min.Text = "0.30" : f.TextBoxT1max.Text = "0.50"
                 f.TextBoxW1min.Text = "0.18" : f.TextBoxW1max.Text = "0.30"
                 f.TextBoxHmax.Text = "0.90"
                 f.CheckBoxTab.Checked = False
                 f.ButtonOK.PerformClick()
             End Sub)
        Dim land = OnUi(Function() f.TextBoxlandName.Text)
        ' The land name must carry "50P" for the 0.50 pitch; the box text is added to the failure
        ' message so a validation box shows up in the report.
        Assert.True(land.Contains("50P"), land & " | " & BoxText())
        Assert.NotEqual("", OnUi(Function() f.txtZ1max.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' Z1max before the change is kept to prove that Recalculate used the new 0.40 tolerance.
        Dim z1 = OnUi(Function() f.txtZ1max.Text)
        OnUi(Sub()
                 f.CheckBoxSettings.Checked = True
                 f.TextBoxFabTol.Text = "0.40"
                 f.ButtonCalculate.PerformClick()
             End Sub)
        Assert.NotEqual(z1, OnUi(Function() f.txtZ1max.Text))
        ' Only the selection is changed, with no Calculate click, so choosing index 0 alone must
        ' recalculate and end the name with "M".
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 0)
        Assert.EndsWith("M", OnUi(Function() f.TextBoxlandName.Text))
        ' After Reset, Demo must refill its own sample, whose pitch is 0.80, and produce a land
        ' name again.
        OnUi(Sub()
                 f.ButtonReset.PerformClick()
                 f.ButtonDemo.PerformClick()
             End Sub)
        Assert.Equal("0.80", OnUi(Function() f.TextBoxPitch.Text))
        Assert.NotEqual("", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub An_empty_dimension_gets_the_forms_message()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        ' Only the pitch is filled, so validation must stop at Pins A and name it.
        OnUi(Sub()
                 f.TextBoxPitch.Text = "0.50"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for Pins A.", BoxText())
        ' A pin count past the integer range gets the same message, while typing and on OK.
        ClearBoxes()
        ' Pins B is set to 6 so only Pins A can be at fault; 99999999999 is far above 2147483647,
        ' the largest Integer.
        OnUi(Sub()
                 f.TextBoxPinsB.Text = "6"
                 f.TextBoxPinsA.Text = "99999999999"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for Pins A.", BoxText())
    End Sub

    <Fact>
    Public Sub A_blank_line_in_the_library_is_passed_over()
        Dim m = StartProgram()
        ' Two blank lines go into the working copy under the current directory; LibRows reads the
        ' shipped copy, so the expected count does not change.
        File.AppendAllText(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), vbCrLf & vbCrLf)
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' The QFN search must skip the blank lines and still list every "F" row.
        Assert.Equal(LibRows("QFN").Where(Function(r) Plain(r)(1) = "F").Count(), OnUi(Function() f.ListView1.Items.Count))
        ' The cursor being back at Default shows the search finished and restored it.
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
    End Sub

    <Fact>
    Public Sub An_empty_entry_in_the_session_library_list_keeps_the_default_library()
        Dim m = StartProgram()
        ' A second library file with the same content, made the configured QFN library on the next
        ' line.
        Dim own = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "QFN only.plb")
        File.Copy(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), own)
        MainForm1.QFNlib = "QFNLib=" & own
        ' The ";;" leaves an empty entry in the session list ahead of the new file; the form must
        ' pass over it and still select the configured file.
        MainForm1.SessionLibFiles &= ";;" & own
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        Assert.Equal(own, OnUi(Function() CStr(f.ComboBoxLibrary.SelectedItem)))
    End Sub

    <Fact>
    Public Sub Pullback_preferences_come_back_at_the_next_start_and_are_used_for_pullback_parts()
        Dim m = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        ' The queued No answers the one message box expected while the preferences are saved.
        Answers.Enqueue(MsgBoxResult.No)
        ' Runs when the preferences dialog opens: picks type index 1, enables the settings, enters
        ' a 0.12 fabrication tolerance and saves.
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, QFNPref)
                                   p.ComboBoxQFNType.SelectedIndex = 1     ' pullback
                                   p.CheckBoxQFNSettings.Checked = True
                                   p.TextBoxQFNFabTol.Text = "0.12"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        ' Toolbar button 5 opens the preferences dialog, where the handler above runs.
        ClickBar(f.ToolBar1, 5)
        Assert.Contains("QFN2=1;", DatText())
        ' Restarting in the same folder makes the new program read the data file written above.
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub()
                 f.CheckBoxPullback.Checked = True
                 f.ButtonDemo.PerformClick()
             End Sub)
        ' The pullback demo must use the saved 0.12 tolerance.
        Assert.Equal("0.12", OnUi(Function() f.TextBoxFabTol.Text))
        OnUi(Sub()
                 f.ButtonReset.PerformClick()
                 f.CheckBoxPullback.Checked = False
                 f.ButtonDemo.PerformClick()
             End Sub)
        ' With pullback off, Demo must not take the pullback tolerance.
        Assert.NotEqual("0.12", OnUi(Function() f.TextBoxFabTol.Text))
    End Sub

    <Fact>
    Public Sub Switching_the_type_with_unsaved_edits_and_cancel_keeps_them_and_a_local_environment()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        ' GenVar(2) gets a marker so any change made to it by the dialog would show.
        MainForm1.GenVar(2) = "X"
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        Dim seen As String = ""
        ' Cancel answers the prompt raised when the type is switched with unsaved edits.
        Answers.Enqueue(MsgBoxResult.Cancel)
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, QFNPref)
                                   p.CheckBoxQFNSettings.Checked = True
                                   p.TextBoxQFNFabTol.Text = "0.12"
                                   p.ComboBoxQFNType.SelectedIndex = 1
                                   seen = p.ComboBoxQFNType.SelectedIndex & ";" & p.TextBoxQFNFabTol.Text
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        ClickBar(f.ToolBar1, 5)
        ' "0;0.12" is read right after the switch: the type went back to index 0 and the typed
        ' 0.12 stayed in its box.
        Assert.Equal("0;0.12", seen)
        ' The marker is unchanged, so the environment stayed local to the dialog.
        Assert.Equal("X", MainForm1.GenVar(2))
    End Sub

    <Fact>
    Public Sub A_changed_library_file_is_offered_for_reload()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' A write time an hour ahead makes the library look changed since the search loaded it.
        File.SetLastWriteTimeUtc(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), DateTime.UtcNow.AddHours(1))
        ' No declines the reload, so only the message is checked.
        Answers.Enqueue(MsgBoxResult.No)
        ' OnActivated is protected on Form, so reflection raises Activated the way switching back
        ' to the window would.
        OnUi(Sub() GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {EventArgs.Empty}))
        Assert.Contains("has changed", BoxText())
    End Sub

    <Fact>
    Public Sub Print_renders_the_datasheet_pages()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' Demo gives the form a calculated part, whose datasheet must print on exactly two pages.
        Assert.Equal(2, PrintPages(f.ToolBar1, f.PrintDocument1))
    End Sub

    <Fact>
    Public Sub Unreadable_parts_in_the_library_stop_the_search_at_the_first()
        Dim m = StartProgram()
        Dim row = LibRows("QFN").First(Function(r) Plain(r)(1) = "F")
        Dim p = Plain(row)
        ' Field 7 is made non-numeric, then the row is encrypted again with its other cells kept,
        ' so it still decrypts and passes the family check but cannot be read as a part.
        p(7) = "x"
        Dim bad = ELMEDEX.ModuleUtility.Utilities.EncryptComponent(String.Join(";", p), ELMEDEX.ModuleUtility.Utilities.ComponentPW) & vbTab & String.Join(vbTab, row.Skip(1))
        ' The bad row is appended twice, so a search that went on past the first would report
        ' twice.
        File.AppendAllText(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), bad & vbCrLf & bad & vbCrLf)
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' Splitting on the phrase gives one more piece than there are occurrences, so one
        ' occurrence splits the text in two; exactly one is expected.
        Assert.Equal(1, BoxText().Split({"Error reading data stream"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub A_search_with_the_library_gone_leaves_the_listed_parts_selectable()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Dim libFile = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        ' The library is moved away only after a first search has filled the list.
        File.Move(libFile, libFile & ".away")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' The second search must name the missing file in its message.
        Assert.Contains("SMN7351A.plb", BoxText())
        ' Deselecting and then selecting raises the selection change again, so the Web button
        ' state is worked out with the file gone.
        OnUi(Sub()
                 f.ListView1.Items(0).Selected = False
                 f.ListView1.Items(0).Selected = True
             End Sub)
        Assert.True(OnUi(Function() f.ToolBarButtonWeb.Enabled))
    End Sub

    <Fact>
    Public Sub Web_link_hands_the_parts_link_to_the_main_window()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        ' Cell 5 of the listed row holds the part's link.
        Dim link = OnUi(Function() f.ListView1.Items(0).SubItems(5).Text)
        ' Toolbar button 3 is the web link button.
        ClickBar(f.ToolBar1, 3)
        Assert.Equal(link, MainForm1.dataLink)
        Assert.True(Opened(link))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        MainForm1.OptionLibrarian = True
        Dim f = OpenFamily(Of QFN)(m, "QFN")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' Demo makes a pattern, which must enable the wizard button when both options are on.
        Assert.True(OnUi(Function() f.ToolBarButtonWizard.Enabled))
        ' Toolbar button 2 starts the wizard; it must open the Wiz1_IO dialog with the family type
        ' and the current land name.
        ClickBar(f.ToolBar1, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal("QFN", Wizard.W_Type)
        Assert.Equal(OnUi(Function() f.TextBoxlandName.Text), Wizard.DecalName)
    End Sub

    ''' <summary>A batch whose CAD data file cannot be created (its folder is missing) stops and tells the user.</summary>
    <Fact>
    Public Sub Batch_data_file_that_cannot_be_created_is_reported()
        Dim m = StartProgram()
        MainForm1.OptionLibrarian = True
        MainForm1.ZENVEREXVersion = True
        ' A second part to select with the shipped one.
        Dim row = LibRows("QFN").First(Function(r) Plain(r)(1) = "F")
        ' The row is written back unchanged, tab-joined, so it reads as a valid second copy.
        File.AppendAllText(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), String.Join(vbTab, row) & vbCrLf)
        ' The batch target lies in a folder that does not exist, so its data file cannot be
        ' created.
        MELFTests.BatchAll(OpenFamily(Of QFN)(m, "QFN"), Path.Combine(Directory.GetCurrentDirectory(), "no-such-folder", "batch.plb"))
        ' Only the last line of the collected box text is checked, so the stop message must be the
        ' final one shown.
        Assert.StartsWith("Batch export stopped", BoxText().Split(vbLf(0)).Last())
    End Sub

End Class
