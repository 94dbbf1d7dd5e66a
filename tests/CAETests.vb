Imports System.Drawing.Printing
Imports System.Reflection
Imports ELMEDEX.ModuleWizard

''' <summary>The aluminium electrolytic capacitor calculator (family CAE) and its preference dialog.</summary>
Public Class CAETests
    Implements IDisposable

    ''' <summary>
    ''' Replaced when a test restarts the program on the same folder.
    ''' </summary>
    Private main As MainForm1
    ''' <summary>
    ''' The working folder that holds CAD Data, default.dat and the opener log.
    ''' </summary>
    Private ReadOnly folder As String

    ''' <summary>
    ''' Each test gets a freshly started program and the directory it runs in.
    ''' </summary>
    Public Sub New()
        main = StartProgram()
        folder = Directory.GetCurrentDirectory()
        ClearBoxes()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    ' Main toolbar "SMD Calculator" -> family list -> OK, as the user does.
    Private Function Open(Optional licensed As Boolean = False) As CAE
        ' Sets the licence flag on the UI thread before the form opens; without it the Demo button
        ' stays hidden, as the viewer test checks.
        OnUi(Sub() MainForm1.OptionCalculator = licensed)
        ClickToolbar(main, 6)
        OnUi(Sub()
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 For Each it As ListViewItem In st.ListView1.Items
                     If it.Text.Contains("(CAE)") Then it.Selected = True
                 Next
                 st.ButtonOK.PerformClick()
             End Sub)
        Return FindChild(Of CAE)(main)
    End Function

    ' Runs the control's protected On<Event> method, as the user's action does.
    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Chooses the overload by the exact argument type and reaches protected methods such as
        ' OnKeyDown.
        Dim m = target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing)
        Try
            m.Invoke(target, {e})
        Catch ex As TargetInvocationException
            ' Rethrows the handler's own exception rather than the reflection wrapper.
            Throw ex.InnerException
        End Try
        ' Lets queued messages run before the test checks the outcome.
        Application.DoEvents()
    End Sub

    Private Shared Sub ClickBar(bar As ToolBar, index As Integer)
        ' Raises the toolbar's click for the zero-based button index.
        Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(index)))
    End Sub

    ' The opener stand-in (stubs/xdg-open, on PATH in CI) logs the address in the program folder; without an
    ' opener, WebLink's own box names it.
    Private Function LinkOpened(address As String) As Boolean
        Dim log = Path.Combine(folder, "opened.log")
        ' Checks for about ten seconds, 100 times at 100 ms, since the opener logs from its own
        ' process.
        For i As Integer = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllText(log).Contains(address) Then Return True
            ' The program's own error box naming the address also counts as an attempt.
            If BoxText().Contains("Unable to open link to:") AndAlso BoxText().Contains(address) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    Private Shared Function Lands(lv As ListView) As String()
        ' Finds the column by its header and sorts the names, so neither column nor row order
        ' matters.
        Dim col = lv.Columns.Cast(Of ColumnHeader)().First(Function(c) c.Text = "Land Pattern").Index
        Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(col).Text).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>
    ''' The land name, then C1, Y1, X1 and V1, the order used by the result asserts.
    ''' </summary>
    Private Shared Function Results(c As CAE) As String()
        Return {c.TextBoxlandName.Text, c.txtC1.Text, c.txtY1.Text, c.txtX1.Text, c.txtV1.Text}
    End Function

    ' Types the body size as filter and searches the default library; the first match is picked and previewed.
    Private Sub SearchBody(c As CAE, body As String)
        OnUi(Sub()
                 c.ButtonReset.PerformClick()
                 c.TextBoxABmax.Text = body
                 c.ButtonSearch.PerformClick()
             End Sub)
    End Sub

    ''' <summary>
    ''' Dimensions that give CAPAE430X580N: the body 4.30 and height 5.80 appear in hundredths in
    ''' the name; L, S and W are given as min and max pairs.
    ''' </summary>
    Private Sub TypeSmallPart(c As CAE)
        c.TextBoxLmin.Text = "4.50" : c.TextBoxLmax.Text = "4.90" : c.TextBoxSmin.Text = "1.00" : c.TextBoxSmax.Text = "1.60"
        c.TextBoxWmin.Text = "0.50" : c.TextBoxWmax.Text = "0.80" : c.TextBoxABmax.Text = "4.30" : c.TextBoxHmax.Text = "5.80"
    End Sub

    <Fact>
    Public Sub Viewer_lists_the_library_filters_by_dimension_previews_and_shows_the_part()
        Dim c = Open()
        OnUi(Sub()
                 ' The CAE calculator opens on its own default library, SMN7351A.plb.
                 Assert.EndsWith("SMN7351A.plb", c.ComboBoxLibrary.SelectedItem.ToString())
                 Assert.False(c.Buttondemo.Visible)
                 c.ButtonSearch.PerformClick()
                 ' An unfiltered search lists all three electrolytic parts of that library, sorted
                 ' by Lands.
                 Assert.Equal({"CAPAE1030X1050N", "CAPAE430X580N", "CAPAE660X550N"}, Lands(c.ListView1))
             End Sub)
        SearchBody(c, "4.30")
        OnUi(Sub()
                 ' The 4.30 body filter keeps only the small part, which is selected and
                 ' previewed.
                 Assert.Equal({"CAPAE430X580N"}, Lands(c.ListView1))
                 Assert.True(c.ListView1.Items(0).Selected)
                 Assert.NotNull(c.PictureBoxPreview.Image)
                 ' Enter opens the selected part in the viewer with its stored results.
                 Raise(c.ListView1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                 Assert.True(c.PictureBoxViewer.Visible)
                 Assert.Equal({"CAPAE430X580N", "3.60", "2.35", "1.65", "7.00"}, Results(c))
                 Assert.EndsWith("CAPAE430X580N", c.Text)
                 Assert.NotNull(c.PictureBoxViewer.Image)
                 Assert.DoesNotContain("doesn't match", c.TextBoxMessage.Text)
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub From_the_master_search_the_part_is_read_only_and_a_changed_land_is_reported()
        Dim plb = Path.Combine(folder, "CAD Data", "SMN7351A.plb")
        ' The library's land record says X1 = 1.70 where the calculation gives 1.65.
        Assert.Contains(";5200;3300;1650;9500;7600", File.ReadAllText(plb))
        ' Only X1 changes, to 1700, so the viewer must report Original X1 = 1.70 against its
        ' calculated 1.65.
        File.WriteAllText(plb, File.ReadAllText(plb).Replace(";5200;3300;1650;9500;7600", ";5200;3300;1700;9500;7600"))
        ' Main toolbar button 2 opens the master search.
        ClickToolbar(main, 2)
        Dim s = FindChild(Of Search)(main)
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedItem = s.ComboBoxLibrary.Items.Cast(Of Object)().First(Function(o) o.ToString().EndsWith("SMN7351A.plb"))
                 s.ButtonGo.PerformClick()
                 ' The row is picked by any cell equal to the land name.
                 s.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(x) x.Text = "CAPAE660X550N")).Selected = True
                 ' Search toolbar button 2 opens the part in the CAE calculator as LP Viewer.
                 ClickBar(s.ToolBar1, 2)
             End Sub)
        Dim c = FindChild(Of CAE)(main)
        OnUi(Sub()
                 Assert.StartsWith("LP Viewer - ", c.Text)
                 ' Opened from the search, the inputs are disabled.
                 Assert.False(c.GroupBoxComponent.Enabled)
                 Assert.False(c.GroupBoxSettings.Enabled)
                 Assert.Equal("CAPAE660X550N", c.TextBoxlandName.Text)
                 Assert.True(c.PanelMsgbox.Visible)
                 Assert.Contains("doesn't match current calculation", c.TextBoxMessage.Text)
                 Assert.Contains("Original X1 = 1.70", c.TextBoxMessage.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub An_empty_entry_in_the_profiles_library_list_leaves_the_stored_library_chosen()
        Dim plb = Path.Combine(folder, "CAD Data", "SMN7351A.plb")
        ' An empty LibFile line comes before the valid one, and CAELib names the stored library
        ' that must stay chosen.
        File.AppendAllText(Path.Combine(folder, "default.dat"), "LibFile=" & vbCrLf & "LibFile=" & plb & vbCrLf & "CAELib=" & plb & vbCrLf)
        ' Restarting makes the program read the appended profile.
        main = StartProgram(folder)
        Dim c = Open(True)
        Dim chosen As String = Nothing
        ' Queued before button 5 opens CAEPref; BeginInvoke defers reading the library choice and
        ' closing the form until the handler returns.
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                          chosen = CType(f, CAEPref).ComboBoxLibrary.SelectedItem.ToString()
                                                                          f.Close()
                                                                      End Sub)))
        OnUi(Sub()
                 Assert.Equal(plb, c.ComboBoxLibrary.SelectedItem.ToString())
                 ClickBar(c.ToolBar1, 5)
             End Sub)
        Assert.Equal(plb, chosen)
    End Sub

    <Fact>
    Public Sub A_library_line_shorter_than_the_header_is_reported_and_the_search_ends_cleanly()
        Dim plb = Path.Combine(folder, "CAD Data", "SMN7351A.plb")
        Dim lines = File.ReadAllLines(plb).ToList()
        ' Becomes the third line, with only two tab-separated fields.
        lines.Insert(2, "short" & vbTab & "line")
        File.WriteAllLines(plb, lines)
        Dim c = Open()
        OnUi(Sub()
                 c.ButtonSearch.PerformClick()
                 ' The error must still restore the cursor and hide the progress bar.
                 Assert.Equal(Cursors.Default, c.Cursor)
                 Assert.False(c.ProgressBar1.Visible)
             End Sub)
        Assert.StartsWith("Error reading file", BoxText())
    End Sub

    <Fact>
    Public Sub Licensed_typed_dimensions_calculate_Demo_fills_and_both_tabs_recalculate()
        Dim c = Open(True)
        OnUi(Sub()
                 TypeSmallPart(c)
                 c.ButtonOK.PerformClick()
                 ' Typed dimensions give the same results the library holds for this part in the
                 ' viewer test.
                 Assert.Equal({"CAPAE430X580N", "3.60", "2.35", "1.65", "7.00"}, Results(c))
                 Assert.NotNull(c.PictureBoxViewer.Image)

                 c.Buttondemo.PerformClick()
                 ' Demo fills a larger part: L from 6.90 to 7.50, body 6.60 and height 5.50,
                 ' giving CAPAE660X550N.
                 Assert.Equal({"6.90", "7.50", "6.60", "5.50"}, {c.TextBoxLmin.Text, c.TextBoxLmax.Text, c.TextBoxABmax.Text, c.TextBoxHmax.Text})
                 Assert.Equal({"CAPAE660X550N", "5.20", "3.30", "1.65", "9.50"}, Results(c))

                 ' Settings: my settings with a larger fabrication tolerance, then Recalculate.
                 c.TabControl1.SelectedTab = c.TabPageSettings
                 c.CheckBoxSettings.Checked = True
                 c.TextBoxFabTol.Text = "0.30"
                 ' The edited tolerance clears Y1 until Calculate runs again.
                 Assert.Equal("", c.txtY1.Text)
                 c.ButtonCalculate.PerformClick()
                 Assert.Equal("CAPAE660X550N", c.TextBoxlandName.Text)
                 Dim wider = c.txtY1.Text
                 ' A fabrication tolerance of 0.30 must change Y1 from the Demo's 3.30.
                 Assert.NotEqual("3.30", wider)
                 ' Environment: "A MOST" recalculates at once.
                 c.ComboBoxEnvironment.SelectedIndex = 0
                 Assert.Equal("CAPAE660X550M", c.TextBoxlandName.Text)
                 Assert.NotEqual(wider, c.txtY1.Text)
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_forms_message_and_no_result()
        Dim c = Open(True)
        OnUi(Sub()
                 c.Buttondemo.PerformClick()
                 ' Demo fills every box, so only Hmax is invalid.
                 c.TextBoxHmax.Text = "abc"
                 c.ButtonOK.PerformClick()
                 ' A rejected entry leaves no land name.
                 Assert.Equal("", c.TextBoxlandName.Text)
             End Sub)
        Assert.Equal("Invalid entry for Hmax.", BoxText())
    End Sub

    <Fact>
    Public Sub A_length_changed_to_zero_no_longer_counts_as_given()
        Dim c = Open(True)
        OnUi(Sub()
                 TypeSmallPart(c)
                 c.ButtonOK.PerformClick()
                 Assert.Equal("CAPAE430X580N", c.TextBoxlandName.Text)
                 ' After a successful calculation, a zero Lmin must stop L counting as given, and
                 ' the land name is cleared.
                 c.TextBoxLmin.Text = "0"
                 c.ButtonOK.PerformClick()
                 Assert.Equal("", c.TextBoxlandName.Text)
             End Sub)
        Assert.Equal("Enter a valid number for at least two of L, S or T", BoxText())
    End Sub

    ''' <summary>Saved for the tall class (CAE10), while the Demo part that Reset calculates is of the other: the first OK of
    ''' a typed tall part still reads that class's "use my settings".</summary>
    <Fact>
    Public Sub Preferences_save_my_settings_to_the_profile_and_the_next_start_calculates_with_them()
        Dim c = Open(True)
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                          Dim d = CType(f, CAEPref)
                                                                          ' Index 1 is the tall class, saved under the CAE10
                                                                          ' key.
                                                                          d.ComboBoxCAEType.SelectedIndex = 1
                                                                          d.CheckBoxCAESettings.Checked = True
                                                                          d.TextBoxCAEFabTol.Text = "0.30"
                                                                          ' Button 1 saves and button 0 closes.
                                                                          ClickBar(d.ToolBar1, 1)
                                                                          ClickBar(d.ToolBar1, 0)
                                                                      End Sub)))
        OnUi(Sub() ClickBar(c.ToolBar1, 5))
        Assert.Equal({"CAEPref"}, Dialogs.ToArray())
        Assert.Equal("", BoxText())
        ' The fabrication tolerance of 0.30 is stored as 300, in thousandths, in the CAE10 line.
        Assert.Contains("CAE10=1;1;700;-50;500;500;300;50;", File.ReadAllText(Path.Combine(folder, "default.dat")))

        main = StartProgram(folder)
        c = Open(True)
        OnUi(Sub()
                 ' A 10.30 by 10.50 tall part picks up the saved tall-class settings on its first
                 ' OK.
                 c.TextBoxLmin.Text = "10.00" : c.TextBoxLmax.Text = "10.60" : c.TextBoxSmin.Text = "4.00" : c.TextBoxSmax.Text = "4.60"
                 c.TextBoxWmin.Text = "0.90" : c.TextBoxWmax.Text = "1.20" : c.TextBoxABmax.Text = "10.30" : c.TextBoxHmax.Text = "10.50"
                 c.ButtonOK.PerformClick()
                 Assert.True(c.CheckBoxSettings.Checked)
                 Assert.Equal("0.30", c.TextBoxFabTol.Text)
                 Assert.Equal("CAPAE1030X1050N", c.TextBoxlandName.Text)
             End Sub)
        ' The process string handed to the wizard carries the same 300 in its third field.
        Assert.Equal("300", Wizard.ZENVEREXProcess.Split(";"c)(2))
    End Sub

    <Fact>
    Public Sub Preferences_saved_with_a_preset_environment_and_without_my_settings_keep_my_stored_values()
        Dim dat = Path.Combine(folder, "default.dat")
        ' First field 0 matches my settings off, as the dialog shows below, and second field 3 is
        ' the environment that the save replaces.
        File.AppendAllText(dat, "CAE=0;3;450;-90;400;500;70;60;100;200;200" & vbCrLf)
        main = StartProgram(folder)
        Dim c = Open(True)
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                          Dim d = CType(f, CAEPref)
                                                                          Assert.False(d.CheckBoxCAESettings.Checked)
                                                                          d.ComboBoxCAEEnviron.SelectedIndex = 0
                                                                          ClickBar(d.ToolBar1, 1)
                                                                          ClickBar(d.ToolBar1, 0)
                                                                      End Sub)))
        OnUi(Sub() ClickBar(c.ToolBar1, 5))
        Assert.Equal({"CAEPref"}, Dialogs.ToArray())
        ' Choosing a preset environment asks whether to make it the default for all families.
        Assert.Equal("Would you like to make this the default environment for all component families?", BoxText())
        ' Only the environment field changes, from 3 to 0; the other stored values stay as
        ' written.
        Assert.Contains("CAE=0;0;450;-90;400;500;70;60;100;200;200" & vbCrLf, File.ReadAllText(dat))
    End Sub

    <Fact>
    Public Sub Preferences_keep_an_edit_that_fails_to_save_when_the_height_class_is_switched()
        Dim c = Open(True)
        Dim kept As String = Nothing
        Dim heightClass As Integer = -1
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                                                          Dim d = CType(f, CAEPref)
                                                                          d.CheckBoxCAESettings.Checked = True
                                                                          ' The comma and the x make the tolerance invalid, so
                                                                          ' the save asked for on switching fails.
                                                                          d.TextBoxCAEFabTol.Text = "0,3x"
                                                                          ' Switching asks to save the change first ("Yes"); the save fails.
                                                                          Answers.Enqueue(MsgBoxResult.Yes)
                                                                          d.ComboBoxCAEType.SelectedIndex = 1
                                                                          kept = d.TextBoxCAEFabTol.Text
                                                                          ' Read after the failed save: the edit is kept and
                                                                          ' the class selection returns to 0.
                                                                          heightClass = d.ComboBoxCAEType.SelectedIndex
                                                                          ' No discards the edit, so the close goes through.
                                                                          Answers.Enqueue(MsgBoxResult.No)
                                                                          ClickBar(d.ToolBar1, 0)
                                                                      End Sub)))
        OnUi(Sub() ClickBar(c.ToolBar1, 5))
        Assert.Equal({"CAEPref"}, Dialogs.ToArray())
        Assert.Equal("Save changes?" & vbLf & "Invalid entry for Fab Tol." & vbLf & "Save changes?", BoxText())
        Assert.Equal("0,3x", kept)
        Assert.Equal(0, heightClass)
    End Sub

    <Fact>
    Public Sub Print_renders_the_two_datasheet_pages()
        Dim c = Open(True)
        Dim preview As New PreviewPrintController()
        OnUi(Sub()
                 c.Buttondemo.PerformClick()
                 ' Preview rendering keeps the pages in memory so they can be counted.
                 c.PrintDocument1.PrintController = preview
             End Sub)
        ' The handler accepts the print dialog with OK.
        DialogHandlers.Enqueue(Sub(f) f.DialogResult = DialogResult.OK)
        OnUi(Sub() ClickBar(c.ToolBar1, 0))
        Assert.Equal(2, preview.GetPreviewPageInfo().Length)
    End Sub

    <Fact>
    Public Sub Web_link_opens_the_selected_parts_address()
        Dim c = Open()
        SearchBody(c, "4.30")
        OnUi(Sub()
                 Assert.True(c.ToolBarButtonWeb.Enabled)
                 ClickBar(c.ToolBar1, 3)
             End Sub)
        ' Mono's first shell start of a web address in a process returns without opening or failing: the
        ' second click shows what happens to the address.
        OnUi(Sub() ClickBar(c.ToolBar1, 3))
        ' dataLink holds the selected part's address.
        Assert.Equal("http://www.example.com/parts/cae43", MainForm1.dataLink)
        Assert.True(LinkOpened(MainForm1.dataLink))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_calculated_pattern_to_the_wizard()
        ' The librarian option is on before opening; the wizard button must then be enabled.
        OnUi(Sub() MainForm1.OptionLibrarian = True)
        Dim c = Open(True)
        OnUi(Sub()
                 c.Buttondemo.PerformClick()
                 Assert.True(c.ToolBarButtonWizard.Enabled)
                 ClickBar(c.ToolBar1, 2)
             End Sub)
        Assert.Equal({"Wiz1_IO"}, Dialogs.ToArray())
        Assert.Equal("CAE", Wizard.W_Type)
        Assert.Equal("CAPAE660X550N", Wizard.DecalName)
        ' The component string starts with the family and then Lmin and Lmax in thousandths, 6900
        ' and 7500 for the Demo's 6.90 and 7.50.
        Assert.StartsWith("CAE;6900;7500;", Wizard.ZENVEREXComponent)
    End Sub

End Class
