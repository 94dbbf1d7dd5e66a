Imports System.Drawing.Printing
Imports System.Reflection
Imports ELMEDEX.ModuleWizard

''' <summary>The ball/land grid array calculator (families BGA and LGA share the BGA form) and its preference dialogs.</summary>
Public Class BGATests
    Implements IDisposable

    ''' <summary>
    ''' Reassigned when a test restarts the program on the same folder, so the later steps of that
    ''' test find their forms on the new main window.
    ''' </summary>
    Private main As MainForm1
    ''' <summary>
    ''' The working directory at start: the tests edit the library under its CAD Data folder and the
    ''' default.dat profile there, and the opener log is looked for in it.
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

    ' The shipped library's parts: land pattern, pad diameter, courtyard V1 (the first one per family is found
    ' by the 0.80 mm pitch filter and carries an On-Line-Link).
    Private Shared Function Part(family As String, index As Integer) As String()
        ' Each row holds the land pattern name, pad diameter, courtyard V1 and web address. The
        ' typed-dimensions test shows how the name follows the input: 12 by 12 balls at 0.80
        ' pitch, a 10.00 by 10.00 body and 1.20 height give BGA144C80P12X12_1000X1000X120.
        Dim parts As New Dictionary(Of String, String()()) From {
            {"BGA", {New String() {"BGA144C80P12X12_1000X1000X120", "0.35", "12.00", "http://www.example.com/parts/bga144"},
                     New String() {"BGA225C100P15X15_1700X1700X350", "0.45", "19.00", "http://www.example.com/parts/bga225"}}},
            {"LGA", {New String() {"LGA100-80P10X10_900X900X120", "0.45", "11.00", "http://www.example.com/parts/lga100"},
                     New String() {"LGA144-100P12X12_1300X1300X150", "0.45", "15.00", "http://www.example.com/parts/lga144"}}}}
        ' Index 0 is the part the 0.80 mm filter finds; index 1 is the larger part the
        ' master-search tests edit.
        Return parts(family)(index)
    End Function

    ' Main toolbar "SMD Calculator" -> family list -> OK, as the user does.
    Private Function Open(family As String) As BGA
        ClickToolbar(main, 6)
        OnUi(Sub()
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 For Each it As ListViewItem In st.ListView1.Items
                     ' Matches on the parenthesised code, so "(BGA)" never selects the LGA entry;
                     ' every matching item is selected before OK.
                     If it.Text.Contains("(" & family & ")") Then it.Selected = True
                 Next
                 st.ButtonOK.PerformClick()
             End Sub)
        Return FindChild(Of BGA)(main)
    End Function

    Private Function OpenLicensed(family As String) As BGA
        ' Set on the UI thread before the form opens; the viewer test, which opens without it,
        ' finds the Demo button hidden.
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Return Open(family)
    End Function

    ' Runs the control's protected On<Event> method, as the user's action does.
    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' The overload is chosen by the exact runtime type of e, so a KeyEventArgs reaches
        ' OnKeyDown(KeyEventArgs); the NonPublic flag is needed because On<Event> methods are
        ' protected.
        Dim m = target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing)
        Try
            m.Invoke(target, {e})
        Catch ex As TargetInvocationException
            ' Unwraps the reflection wrapper so the test sees the handler's own exception type.
            Throw ex.InnerException
        End Try
        ' Pumps the messages the handler queued before the caller goes on to check results.
        Application.DoEvents()
    End Sub

    Private Shared Sub ClickBar(bar As ToolBar, index As Integer)
        ' Builds the same event arguments a click on that button gives; the index counts from 0
        ' over the whole Buttons collection.
        Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(index)))
    End Sub

    ' The opener stand-in (stubs/xdg-open, on PATH in CI) logs the address in the program folder; without an
    ' opener, WebLink's own box names it.
    Private Function LinkOpened(address As String) As Boolean
        Dim log = Path.Combine(folder, "opened.log")
        ' Polls up to 100 times at 100 ms, about ten seconds, because the opener runs in another
        ' process and may write its log later.
        For i As Integer = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllText(log).Contains(address) Then Return True
            ' Either outcome counts: the address reached an opener, or the program's own error box
            ' showed it.
            If BoxText().Contains("Unable to open link to:") AndAlso BoxText().Contains(address) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    Private Shared Function Lands(lv As ListView) As String()
        ' The column is found by its header text, so column order does not matter; sorting makes
        ' the comparison independent of row order.
        Dim col = lv.Columns.Cast(Of ColumnHeader)().First(Function(c) c.Text = "Land Pattern").Index
        Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(col).Text).OrderBy(Function(s) s).ToArray()
    End Function

    ' Types the filter, searches the default library and picks the first match (its preview is drawn).
    Private Sub SearchPitch(b As BGA, pitch As String)
        OnUi(Sub()
                 b.ButtonReset.PerformClick()
                 b.TextBoxRowPitch.Text = pitch
                 b.ButtonSearch.PerformClick()
             End Sub)
    End Sub

    <Theory>
    <InlineData("BGA")>
    <InlineData("LGA")>
    Public Sub Viewer_lists_the_library_filters_by_dimension_previews_and_shows_the_part(family As String)
        Dim b = Open(family)
        Dim p = Part(family, 0)
        OnUi(Sub()
                 ' Both families open on the same default library, which holds two BGA and two LGA
                 ' parts.
                 Assert.EndsWith("BGA7351A.plb", b.ComboBoxLibrary.SelectedItem.ToString())
                 Assert.False(b.ButtonDemo.Visible)
                 ' An unfiltered search lists both of the family's parts; the expected pair is
                 ' sorted the same way Lands sorts.
                 b.ButtonSearch.PerformClick()
                 Assert.Equal({p(0), Part(family, 1)(0)}.OrderBy(Function(s) s).ToArray(), Lands(b.ListView1))
             End Sub)
        SearchPitch(b, "0.80")
        OnUi(Sub()
                 Assert.Equal({p(0)}, Lands(b.ListView1))
                 Assert.True(b.ListView1.Items(0).Selected)
                 Assert.NotNull(b.PictureBoxPreview.Image)
                 ' Enter on the selected row opens it in the viewer group, which fills the name,
                 ' window title, X1 and V1 from the stored record.
                 Raise(b.ListView1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                 Assert.True(b.GroupBoxVeiwer.Visible)
                 Assert.Equal(p(0), b.TextBoxlandName.Text)
                 Assert.EndsWith(p(0), b.Text)
                 Assert.Equal({p(1), p(2)}, {b.txtX1.Text, b.txtV1.Text})
                 Assert.NotNull(b.PictureBoxViewer.Image)
                 ' A part read back unchanged gives no mismatch note.
                 Assert.DoesNotContain("doesn't match", b.TextBoxMessage.Text)
             End Sub)
        ' No message box was shown during the whole test.
        Assert.Equal("", BoxText())
    End Sub

    <Theory>
    <InlineData("BGA")>
    <InlineData("LGA")>
    Public Sub From_the_master_search_the_part_is_read_only_and_a_changed_land_is_reported(family As String)
        Dim p = Part(family, 1)
        ' The library's land record says 0.50 where the calculation gives 0.45.
        Dim plb = Path.Combine(folder, "CAD Data", "BGA7351A.plb")
        ' The land record stores millimetres times 1000: for BGA index 1 this is ";450;19000;"
        ' (pad 0.45, V1 19.00), for LGA ";450;15000;". The Contains check fails the test at once
        ' if that text is not in the library.
        Dim stored = ";450;" & CInt(CDbl(p(2)) * 1000) & ";"
        Assert.Contains(stored, File.ReadAllText(plb))
        ' Only the pad value changes, so the viewer must compare the stored 0.50 with its
        ' calculated 0.45 and report it.
        File.WriteAllText(plb, File.ReadAllText(plb).Replace(stored, ";500;" & CInt(CDbl(p(2)) * 1000) & ";"))
        ' Main toolbar button 2 opens the master search form.
        ClickToolbar(main, 2)
        Dim s = FindChild(Of Search)(main)
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedItem = s.ComboBoxLibrary.Items.Cast(Of Object)().First(Function(o) o.ToString().EndsWith("BGA7351A.plb"))
                 s.ButtonGo.PerformClick()
                 ' The row is found by any cell equal to the land name, without relying on a
                 ' column position.
                 s.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(c) c.Text = p(0))).Selected = True
                 ' Search toolbar button 2 opens the selected part in the family's calculator,
                 ' titled LP Viewer.
                 ClickBar(s.ToolBar1, 2)
             End Sub)
        Dim b = FindChild(Of BGA)(main)
        OnUi(Sub()
                 Assert.StartsWith("LP Viewer - ", b.Text)
                 ' Opened from the search, the component and settings groups are disabled, so the
                 ' stored part cannot be recalculated there.
                 Assert.False(b.GroupBoxComponent.Enabled)
                 Assert.False(b.GroupBoxSettings.Enabled)
                 Assert.Equal(p(0), b.TextBoxlandName.Text)
                 Assert.True(b.PanelMsgbox.Visible)
                 Assert.Contains("doesn't match current calculation", b.TextBoxMessage.Text)
                 Assert.Contains("Original pad diameter = 0.50", b.TextBoxMessage.Text)
                 Assert.Contains("Calculated pad diameter = 0.45", b.TextBoxMessage.Text)
             End Sub)
    End Sub

    <Theory>
    <InlineData("BGA")>
    <InlineData("LGA")>
    Public Sub An_empty_entry_in_the_profiles_library_list_leaves_the_stored_library_chosen(family As String)
        Dim plb = Path.Combine(folder, "CAD Data", "BGA7351A.plb")
        ' Appends an empty LibFile entry ahead of a valid one, plus the family's own library key;
        ' the restart below reads this profile.
        File.AppendAllText(Path.Combine(folder, "default.dat"), "LibFile=" & vbCrLf & "LibFile=" & plb & vbCrLf & family & "Lib=" & plb & vbCrLf)
        main = StartProgram(folder)
        Dim b = OpenLicensed(family)
        Dim chosen As String = Nothing
        ' Queued before the click that opens the dialog; BeginInvoke defers the work so it runs
        ' after the handler returns rather than inside it.
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                   ' Controls.Find searches nested controls by name, which works
                                   ' for both BGAPref and LGAPref without casting to either.
                                   chosen = CType(f.Controls.Find("ComboBoxLibrary", True)(0), ComboBox).SelectedItem.ToString()
                                   f.Close()
                               End Sub)))
        OnUi(Sub()
                 Assert.Equal(plb, b.ComboBoxLibrary.SelectedItem.ToString())
                 ' Button 5 of the calculator toolbar opens the family's preference dialog, which
                 ' the queued handler reads and closes.
                 ClickBar(b.ToolBar1, 5)
             End Sub)
        Assert.Equal(plb, chosen)
    End Sub

    <Fact>
    Public Sub A_library_line_shorter_than_the_header_is_reported_and_the_search_ends_cleanly()
        Dim plb = Path.Combine(folder, "CAD Data", "BGA7351A.plb")
        Dim lines = File.ReadAllLines(plb).ToList()
        ' Becomes the third line; with only two tab-separated fields it is shorter than the header
        ' line.
        lines.Insert(2, "short" & vbTab & "line")
        File.WriteAllLines(plb, lines)
        Dim b = Open("BGA")
        OnUi(Sub()
                 b.ButtonSearch.PerformClick()
                 ' After the read error the cursor and progress bar must be restored, not left as
                 ' the aborted search set them.
                 Assert.Equal(Cursors.Default, b.Cursor)
                 Assert.False(b.ProgressBar1.Visible)
             End Sub)
        Assert.StartsWith("Error reading file", BoxText())
    End Sub

    <Fact>
    Public Sub From_the_master_search_a_part_on_my_settings_reports_no_courtyard_difference()
        Dim p = Part("BGA", 1)
        Dim plb = Path.Combine(folder, "CAD Data", "BGA7351A.plb")
        ' Changes a stored F to T in each record carrying this settings text, so the part counts
        ' as calculated with my settings.
        File.WriteAllText(plb, File.ReadAllText(plb).Replace(vbTab & "F;50;50;200;50;1000;-250" & vbTab, vbTab & "T;50;50;200;50;1000;-250" & vbTab))
        ClickToolbar(main, 2)
        Dim s = FindChild(Of Search)(main)
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedItem = s.ComboBoxLibrary.Items.Cast(Of Object)().First(Function(o) o.ToString().EndsWith("BGA7351A.plb"))
                 s.ButtonGo.PerformClick()
                 s.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Any(Function(c) c.Text = p(0))).Selected = True
                 ClickBar(s.ToolBar1, 2)
             End Sub)
        Dim b = FindChild(Of BGA)(main)
        OnUi(Sub()
                 Assert.Equal(p(0), b.TextBoxlandName.Text)
                 ' The T in the record turns on the settings check box, and with those settings
                 ' the courtyard gives no mismatch note.
                 Assert.True(b.CheckBoxSettings.Checked)
                 Assert.DoesNotContain("Courtyard", b.TextBoxMessage.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub Licensed_typed_dimensions_calculate_Demo_fills_and_Recalculate_uses_the_settings()
        Dim b = OpenLicensed("BGA")
        OnUi(Sub()
                 ' The dimensions of BGA index 0: 12 by 12 at 0.80 pitch, ball 0.40 with a 0.05
                 ' variation, body 10.00 by 10.00 and Hmax 1.20.
                 b.TextBoxRows.Text = "12" : b.TextBoxColumns.Text = "12" : b.TextBoxRowPitch.Text = "0.80"
                 b.TextBoxBall.Text = "0.40" : b.TextBoxBallVar.Text = "0.05"
                 b.TextBoxAref.Text = "10.00" : b.TextBoxBref.Text = "10.00" : b.TextBoxHmax.Text = "1.20"
                 b.ButtonOK.PerformClick()
                 Assert.Equal("BGA144C80P12X12_1000X1000X120", b.TextBoxlandName.Text)
                 ' C1 8.80 equals (12 − 1) × 0.80, and the 144 pins are 12 × 12.
                 Assert.Equal({"0.35", "8.80", "12.00", "144"}, {b.txtX1.Text, b.txtC1.Text, b.txtV1.Text, b.txtPinsTotal.Text})
                 Assert.NotNull(b.PictureBoxViewer.Image)

                 b.ButtonDemo.PerformClick()
                 ' The Demo gives the rows as the label R; with 15 columns, the name's 15X15 and
                 ' 225 pins show it stands for 15 rows.
                 Assert.Equal({"R", "15", "1.00", "0.60"}, {b.TextBoxRows.Text, b.TextBoxColumns.Text, b.TextBoxRowPitch.Text, b.TextBoxBall.Text})
                 Assert.Equal("BGA225C100P15X15_1700X1700X350", b.TextBoxlandName.Text)
                 ' X1 fits the default ball percentage of −25 shown in the preference test: 0.60 ×
                 ' (1 − 0.25) = 0.45.
                 Assert.Equal({"0.45", "0.35"}, {b.txtX1.Text, b.txtLMC.Text})

                 b.TabControl1.SelectedTab = b.TabPageSettings
                 b.TextBoxFabTol.Text = "0.10"
                 ' Editing a setting clears the previous results, so no stale value can be read
                 ' before Recalculate runs.
                 Assert.Equal("", b.txtLMC.Text)
                 b.ButtonRecalculate.PerformClick()
                 ' A fabrication tolerance of 0.10 widens X1 by 0.05 and narrows LMC by the same
                 ' amount.
                 Assert.Equal({"0.50", "0.30"}, {b.txtX1.Text, b.txtLMC.Text})
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub LGA_licensed_Demo_calculates_and_Recalculate_follows_the_courtyard_excess()
        Dim b = OpenLicensed("LGA")
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 Assert.Equal("LGA225-100P15X15_1700X1700X350", b.TextBoxlandName.Text)
                 Assert.Equal({"0.60", "19.00"}, {b.txtX1.Text, b.txtV1.Text})
                 b.TabControl1.SelectedTab = b.TabPageSettings
                 b.TextBoxCYExcess.Text = "2.00"
                 b.ButtonRecalculate.PerformClick()
                 ' The results fit V1 = body + 2 × excess: 17.00 + 2 × 1.00 = 19.00 before and
                 ' 17.00 + 2 × 2.00 = 21.00 after; BGA index 0 fits too, 10.00 + 2 × 1.00 = 12.00.
                 Assert.Equal("21.00", b.txtV1.Text)
             End Sub)
    End Sub

    <Theory>
    <InlineData("BGA")>
    <InlineData("LGA")>
    Public Sub An_empty_dimension_gets_the_forms_message_and_no_result(family As String)
        Dim b = OpenLicensed(family)
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 ' Demo fills every box first, so Hmax is the only entry the form can complain
                 ' about.
                 b.TextBoxHmax.Text = ""
                 b.ButtonOK.PerformClick()
                 ' The failed check leaves no land name rather than a half-calculated one.
                 Assert.Equal("", b.TextBoxlandName.Text)
             End Sub)
        Assert.Equal("Invalid entry for Hmax.", BoxText())
    End Sub

    <Fact>
    Public Sub Modify_pattern_removes_a_range_and_adds_a_pin_back()
        Dim b = OpenLicensed("BGA")
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 ' Kept to prove that the viewer drew a new image object after the change.
                 Dim before = b.PictureBoxViewer.Image
                 b.RadioButtonRemoveRange.Checked = True
                 ' Row C, columns 5 to 9: five balls, so 225 becomes 220 and the pin count in the
                 ' name follows.
                 b.TextBoxFromRowColumn.Text = "C5"
                 b.TextBoxToRowColumn.Text = "C9"
                 b.ButtonOK.PerformClick()
                 Assert.Equal("220", b.txtPinsTotal.Text)
                 Assert.StartsWith("BGA220C100P15X15_", b.TextBoxlandName.Text)
                 Assert.NotSame(before, b.PictureBoxViewer.Image)
                 b.RadioButtonAddPin.Checked = True
                 ' Lower case c7 is accepted and puts back one ball from the removed range, giving
                 ' 221.
                 b.TextBoxFromRowColumn.Text = "c7"
                 b.ButtonOK.PerformClick()
                 Assert.Equal("221", b.txtPinsTotal.Text)
                 ' The shared wizard state is updated along with the text box.
                 Assert.Equal(221, Wizard.W_PinsTotal)
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub A_row_label_past_the_label_sequence_gets_the_size_message()
        Dim b = OpenLicensed("BGA")
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 b.RadioButtonAddPin.Checked = True
                 ' AAA lies past the row label sequence, so the add is refused with the size
                 ' message and the count stays 225.
                 b.TextBoxFromRowColumn.Text = "AAA1"
                 b.ButtonOK.PerformClick()
                 Assert.Equal("225", b.txtPinsTotal.Text)
                 ' Typing the same label as the row count raises the message again; BoxText gives
                 ' both, joined by line feeds.
                 b.TextBoxRows.Text = "AAA"
             End Sub)
        Assert.Equal("Illegal BGA size" & vbLf & "Illegal BGA size", BoxText())
    End Sub

    <Fact>
    Public Sub My_settings_stored_by_a_recalculation_come_back_in_their_own_boxes()
        Dim b = OpenLicensed("BGA")
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 b.TabControl1.SelectedTab = b.TabPageSettings
                 b.CheckBoxSettings.Checked = True
                 b.TextBoxXRnd.Text = "0.02" : b.TextBoxFabTol.Text = "0.07" : b.TextBoxAsyTol.Text = "0.06" : b.TextBoxMinGx.Text = "0.15"
                 b.ButtonRecalculate.PerformClick()
                 ' Switching the settings off and on again reloads the stored values.
                 b.CheckBoxSettings.Checked = False
                 b.CheckBoxSettings.Checked = True
                 ' The courtyard excess was not edited and comes back at 1.00.
                 Assert.Equal({"0.02", "0.07", "0.06", "0.15", "1.00"},
                              {b.TextBoxXRnd.Text, b.TextBoxFabTol.Text, b.TextBoxAsyTol.Text, b.TextBoxMinGx.Text, b.TextBoxCYExcess.Text})
             End Sub)
    End Sub

    <Fact>
    Public Sub BGA_preferences_show_my_percentage_save_it_to_the_profile_and_change_the_next_calculation()
        Dim b = OpenLicensed("BGA")
        Dim shown As String = Nothing
        ' The handler turns on the BGA settings, records the shown percentage, types −30, saves
        ' with button 1 and closes with button 0.
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                   Dim d = CType(f, BGAPref)
                                   d.CheckBoxBGASettings.Checked = True
                                   shown = d.TextBoxBallPercent.Text
                                   d.TextBoxBallPercent.Text = "-30"
                                   ClickBar(d.ToolBar1, 1)
                                   ClickBar(d.ToolBar1, 0)
                               End Sub)))
        OnUi(Sub() ClickBar(b.ToolBar1, 5))
        ' Only the preference form was shown, with no message box or other dialog.
        Assert.Equal({"BGAPref"}, Dialogs.ToArray())
        Assert.Equal("-25", shown)
        Assert.Equal("X", MainForm1.GenVar(2))
        Dim dat = File.ReadAllText(Path.Combine(folder, "default.dat"))
        ' The −30 % is stored as −300 in the BGA60 line.
        Assert.Contains("BGA60=1;-300;150;50;50;50;200" & vbCrLf, dat)
        Assert.Contains("GenVar=T;X" & vbCrLf, dat)

        ' The next start reads the profile back: the Demo ball (0.60) uses my -30 %.
        main = StartProgram(folder)
        ' The restarted program reads the profile, so the settings check box is on and the Demo's
        ' X1 drops from 0.45 to 0.40.
        b = OpenLicensed("BGA")
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 Assert.True(b.CheckBoxSettings.Checked)
                 Assert.Equal("-30", b.TextBoxBallPercent.Text)
                 Assert.Equal("0.40", b.txtX1.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub BGA_preferences_keep_an_edit_that_fails_to_save_when_the_ball_size_is_switched_or_the_form_closed()
        Dim b = OpenLicensed("BGA")
        Dim kept As String = Nothing
        Dim ballSize As Integer = -1
        Dim stayedOpen As Boolean
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                   Dim d = CType(f, BGAPref)
                                   d.CheckBoxBGASettings.Checked = True
                                   ' A first save succeeds.
                                   ClickBar(d.ToolBar1, 1)
                                   ' The comma and the x make the value invalid, so each later
                                   ' save attempt fails.
                                   d.TextBoxBGAFabTol.Text = "0,05x"
                                   ' Switching asks to save the change first ("Yes"); the save fails.
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   d.ComboBoxBGABall.SelectedIndex = 1
                                   kept = d.TextBoxBGAFabTol.Text
                                   ' Both are read after the failed save: the edit is kept and the
                                   ' ball size selection returns to index 0.
                                   ballSize = d.ComboBoxBGABall.SelectedIndex
                                   ' Closing asks again ("Yes"); the save fails, so the form stays open.
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   ClickBar(d.ToolBar1, 0)
                                   stayedOpen = d.Visible
                                   ' The third answer, No, discards the edit, so this second close
                                   ' goes through.
                                   Answers.Enqueue(MsgBoxResult.No)
                                   ClickBar(d.ToolBar1, 0)
                               End Sub)))
        OnUi(Sub() ClickBar(b.ToolBar1, 5))
        Assert.Equal({"BGAPref"}, Dialogs.ToArray())
        ' Three save prompts, the first two each followed by the tolerance error from the failed
        ' save.
        Assert.Equal("Save changes?" & vbLf & "Invalid entry for Fabrication Tol.." & vbLf &
                     "Save changes?" & vbLf & "Invalid entry for Fabrication Tol.." & vbLf & "Save changes?", BoxText())
        Assert.Equal("0,05x", kept)
        Assert.Equal(0, ballSize)
        Assert.True(stayedOpen)
    End Sub

    <Fact>
    Public Sub LGA_preferences_save_the_height_option_on_closing_and_the_next_start_names_without_height()
        Dim b = OpenLicensed("LGA")
        Dim chosen As String = Nothing
        DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub()
                                   Dim d = CType(f, LGAPref)
                                   chosen = d.ComboBoxLibrary.SelectedItem.ToString()
                                   ' Clearing the height option leaves an unsaved change for the
                                   ' close prompt.
                                   d.CheckBoxHinName.Checked = False
                                   ' Closing with the change pending asks to save it ("Yes").
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   ClickBar(d.ToolBar1, 0)
                               End Sub)))
        OnUi(Sub() ClickBar(b.ToolBar1, 5))
        Assert.Equal({"LGAPref"}, Dialogs.ToArray())
        Assert.EndsWith("BGA7351A.plb", chosen)
        Assert.Contains("Save changes?", BoxText())
        Dim dat = File.ReadAllText(Path.Combine(folder, "default.dat"))
        ' GenVar's first field turns from T to F; the BGA preference test found T stored.
        Assert.Contains("GenVar=F;X" & vbCrLf, dat)
        Assert.Contains("LGALib=", dat)

        main = StartProgram(folder)
        b = OpenLicensed("LGA")
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 ' The name now lacks the X350 height part that the Demo name had before.
                 Assert.Equal("LGA225-100P15X15_1700X1700", b.TextBoxlandName.Text)
             End Sub)
    End Sub

    <Theory>
    <InlineData("BGA")>
    <InlineData("LGA")>
    Public Sub Print_renders_the_two_datasheet_pages(family As String)
        Dim b = OpenLicensed(family)
        ' The preview controller renders the pages to memory instead of a printer, so the page
        ' count can be read afterwards.
        Dim preview As New PreviewPrintController()
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 b.PrintDocument1.PrintController = preview
             End Sub)
        ' The handler sets OK on the print dialog so printing goes ahead.
        DialogHandlers.Enqueue(Sub(f) f.DialogResult = DialogResult.OK)
        OnUi(Sub() ClickBar(b.ToolBar1, 0))
        Assert.Equal(2, preview.GetPreviewPageInfo().Length)
    End Sub

    <Theory>
    <InlineData("BGA")>
    <InlineData("LGA")>
    Public Sub Web_link_opens_the_selected_parts_address(family As String)
        Dim b = Open(family)
        Dim p = Part(family, 0)
        SearchPitch(b, "0.80")
        OnUi(Sub()
                 Assert.True(b.ToolBarButtonWeb.Enabled)
                 ' Button 3 of the calculator toolbar is the web link.
                 ClickBar(b.ToolBar1, 3)
             End Sub)
        ' Mono's first shell start of a web address in a process returns without opening or failing: the
        ' second click shows what happens to the address.
        OnUi(Sub() ClickBar(b.ToolBar1, 3))
        ' dataLink holds the selected part's address as listed in Part.
        Assert.Equal(p(3), MainForm1.dataLink)
        Assert.True(LinkOpened(p(3)))
    End Sub

    <Theory>
    <InlineData("BGA")>
    <InlineData("LGA")>
    Public Sub Wizard_button_hands_the_calculated_pattern_to_the_wizard(family As String)
        ' Set before the form opens; the test then expects the wizard button to be enabled.
        OnUi(Sub() MainForm1.OptionLibrarian = True)
        Dim b = OpenLicensed(family)
        OnUi(Sub()
                 b.ButtonDemo.PerformClick()
                 Assert.True(b.ToolBarButtonWizard.Enabled)
                 ClickBar(b.ToolBar1, 2)
             End Sub)
        ' Button 2 opened only the wizard's first dialog.
        Assert.Equal({"Wiz1_IO"}, Dialogs.ToArray())
        Assert.Equal(family, Wizard.W_Type)
        Assert.Equal(225, Wizard.W_PinsTotal)
        Assert.StartsWith(family & "225", Wizard.DecalName)
        ' The wizard's component string starts with the family and then 0.225.
        Assert.StartsWith(family & ";0.225;", Wizard.ZENVEREXComponent)
    End Sub

End Class
