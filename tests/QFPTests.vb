Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports ELMEDEX.ModuleUtility
Imports ELMEDEX.ModuleWizard

''' <summary>Helpers shared by the QFP, QFN and SON tests.</summary>
Friend Module QuadFamilyHelp

    ''' <summary>Opens a calculator as a user does: main toolbar "SMD Calculator", pick the family, OK.</summary>
    Function OpenFamily(Of T As Form)(main As MainForm1, code As String) As T
        ' Button 6 of the main toolbar opens the family selection window.
        ClickToolbar(main, 6)
        OnUi(Sub()
                 ' The first SelType child is taken as the selection window just opened.
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 For Each it As ListViewItem In st.ListView1.Items
                     ' "(" & code & ")" or "(" & code & " " picks the family's own entry: for
                     ' "QFP" it matches "(QFP)" or "(QFP ...", never "(CQFP)", where a C and not
                     ' the parenthesis stands before QFP.
                     If it.Text.Contains("(" & code & ")") OrElse it.Text.Contains("(" & code & " ") Then it.Selected = True
                 Next
                 st.ButtonOK.PerformClick()
                 ' DoEvents lets the chosen calculator finish opening before FindChild looks for
                 ' it.
                 Application.DoEvents()
             End Sub)
        Return FindChild(Of T)(main)
    End Function

    ''' <summary>Clicks button index of a calculator's own toolbar (its ButtonClick handler runs).</summary>
    Sub ClickBar(bar As ToolBar, index As Integer)
        OnUi(Sub()
                 ' OnButtonClick is protected, so reflection is used to raise ButtonClick as a
                 ' real click would.
                 Dim raise = GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic)
                 Try
                     raise.Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(index))})
                 Catch ex As TargetInvocationException
                     Throw ex.InnerException
                 End Try
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>Rows of the shipped surface-mount library whose component belongs to the family.</summary>
    Function LibRows(family As String) As List(Of String())
        Dim rows As New List(Of String())
        ' Reads the library under ShippedFolder, not the copy under the current directory that
        ' tests append to, and skips its first two lines.
        For Each line In File.ReadAllLines(Path.Combine(ShippedFolder, "CAD Data", "SMN7351A.plb")).Skip(2)
            Dim cells = line.Split(ControlChars.Tab)
            ' Only cell 0 is decrypted; requiring family & ";" stops a family name from matching a
            ' longer code that merely begins with it.
            If Utilities.DecryptComponent(cells(0), Utilities.ComponentPW).StartsWith(family & ";") Then rows.Add(cells)
        Next
        Return rows
    End Function

    ''' <summary>
    ''' Decrypts cell 0 of a library row and splits it on semicolons into the fields the tests
    ''' index.
    ''' </summary>
    Function Plain(row As String()) As String()
        Return Utilities.DecryptComponent(row(0), Utilities.ComponentPW).Split(";"c)
    End Function

    ''' <summary>True when the picture holds something other than the black background.</summary>
    Function Drawn(img As Image) As Boolean
        ' A missing image counts as not drawn.
        If img Is Nothing Then Return False
        Dim bmp = CType(img, Bitmap)
        ' Every third pixel in both directions is sampled, about a ninth of the GetPixel calls,
        ' which still catches drawn lines in the tests.
        For x = 0 To bmp.Width - 1 Step 3
            For y = 0 To bmp.Height - 1 Step 3
                Dim c = bmp.GetPixel(x, y)
                ' CInt makes the sum Integer arithmetic, so 255 + 255 + 255 = 765 cannot overflow
                ' a Byte; above 60 counts as drawn, e.g. (20, 20, 21) sums to 61.
                If CInt(c.R) + c.G + c.B > 60 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>Opens the master Search's hand-off path with a library row, as the Search window does.</summary>
    Sub HandOff(main As MainForm1, row As String(), Optional land As String = Nothing)
        ' The View comes from an open Search window, which a closed calculator activates again.
        If FindChild(Of Search)(main) Is Nothing Then ClickToolbar(main, 2)
        ' Cells go to the fields the viewer reads: 0 component, 1 process, 2 land unless another
        ' is given, 3 land name, 5 link.
        MainForm1.ZENVEREXComponent = row(0)
        MainForm1.ZENVEREXProcess = row(1)
        MainForm1.ZENVEREXLand = If(land, row(2))
        MainForm1.LandName = row(3)
        MainForm1.dataLink = row(5)
        OnUi(Sub()
                 ' The method is not public, so it is invoked by reflection; DoEvents then lets
                 ' the viewer appear before the test looks for it.
                 GetType(MainForm1).GetMethod("SearchResultsSMDViewer", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing)
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>A .Land cell with its first land dimension changed, so it no longer matches the calculation.</summary>
    Function OtherLand(land As String) As String
        Dim f = land.Split(";"c)
        ' Field 3 must be whole-number text; "1200" becomes "1700", and the other fields are
        ' joined back unchanged.
        f(3) = (CInt(f(3)) + 500).ToString()
        Return String.Join(";", f)
    End Function

    ''' <summary>Prints through the calculator's toolbar with a preview controller; returns the pages made.</summary>
    Function PrintPages(bar As ToolBar, doc As PrintDocument) As Integer
        ' PreviewPrintController keeps the pages in memory instead of sending them to a printer,
        ' so their number can be read afterwards.
        Dim ctl As New PreviewPrintController()
        OnUi(Sub() doc.PrintController = ctl)
        ' The print dialog that opens is answered OK.
        DialogHandlers.Enqueue(Sub(d) d.DialogResult = DialogResult.OK)
        ' Toolbar button 0 is the print button.
        ClickBar(bar, 0)
        Return OnUi(Function() ctl.GetPreviewPageInfo().Length)
    End Function

    ''' <summary>True when the main window's WebLink handed the address on: the opener stand-in logs it in the
    ''' program folder, or (Mono's shell execute stops before the opener for an address) WebLink's own box names it.</summary>
    Function Opened(address As String) As Boolean
        Dim log = Path.Combine(Directory.GetCurrentDirectory(), "opened.log")
        ' Polls up to 100 times, 100 ms apart, about ten seconds, giving the log or the box time
        ' to appear.
        For i = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllText(log).Contains(address) Then Return True
            If BoxText().Contains("Unable to open link to:") AndAlso BoxText().Contains(address) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>The calculator of type T the main window opened last.</summary>
    Function Latest(Of T As Form)(main As MainForm1) As T
        ' LastOrDefault passes over hidden or disposed children and returns Nothing when no open
        ' one of type T is left.
        Return OnUi(Function() main.MdiChildren.OfType(Of T)().LastOrDefault(Function(x) Not x.IsDisposed AndAlso x.Visible))
    End Function

    ''' <summary>Double-clicks a control as a user does (its DoubleClick handlers run).</summary>
    Sub DoubleClick(c As Control)
        OnUi(Sub()
                 ' OnDoubleClick is protected, so reflection raises DoubleClick; DoEvents lets any
                 ' window it opens appear.
                 GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
                 Application.DoEvents()
             End Sub)
    End Sub

    Function DatText() As String
        ' Reads the data file the preferences dialogs write to, at DATPath joined with DatFile.
        Return File.ReadAllText(Path.Combine(MainForm1.DATPath, MainForm1.DatFile))
    End Function
End Module

Public Class QFPTests
    Implements IDisposable

    ''' <summary>
    ''' Both option flags start off for every test, so each test turns on only what it needs.
    ''' </summary>
    Public Sub New()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
    End Sub

    ''' <summary>
    ''' The program is stopped, then both flags are cleared so a licensed test leaves nothing on.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
        MainForm1.OptionCalculator = False
        MainForm1.OptionLibrarian = False
    End Sub

    <Theory>
    <InlineData("QFP", 4)>
    <InlineData("CQFP", 4)>
    <InlineData("PLCC", 3)>
    Public Sub Viewer_lists_searches_previews_and_shows_a_part(family As String, pinsField As Integer)
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFP)(m, family)
        Dim rows = LibRows(family)
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' With empty boxes every row of the family must be listed, unlike QFN, whose search lists
        ' only the "F" rows.
        Assert.Equal(rows.Count, OnUi(Function() f.ListView1.Items.Count))
        ' The listed part fills the dimension boxes (for CQFP and PLCC also locks them): Reset clears them for a filter.
        OnUi(Sub() f.ButtonReset.PerformClick())
        OnUi(Sub()
                 ' The pin count of row 1 must single out that one part; the viewer checks below
                 ' then compare against rows(1).
                 f.TextBoxPinsA.Text = Plain(rows(1))(pinsField)
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, OnUi(Function() f.ListView1.Items.Count))
        OnUi(Sub() f.ListView1.Items(0).Selected = True)
        Assert.True(OnUi(Function() Drawn(f.PictureBoxPreview.Image)))
        DoubleClick(f.ListView1)
        Assert.True(OnUi(Function() f.GroupBoxVeiwer.Visible))
        Assert.Equal(rows(1)(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtX1.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Theory>
    <InlineData("QFP")>
    <InlineData("CQFP")>
    <InlineData("PLCC")>
    Public Sub Search_hand_off_shows_the_part_read_only_and_reports_a_different_land(family As String)
        Dim m = StartProgram()
        ' The first family row is handed over with its own land, so no mismatch note is expected.
        Dim row = LibRows(family)(0)
        HandOff(m, row)
        Dim f = FindChild(Of QFP)(m)
        Assert.StartsWith("LP Viewer - ", OnUi(Function() f.Text))
        Assert.False(OnUi(Function() f.GroupBoxComponent.Enabled))
        Assert.Equal(row(3), OnUi(Function() f.TextBoxlandName.Text))
        Assert.DoesNotContain("doesn't match", OnUi(Function() f.TextBoxMessage.Text))
        ' A second program and a land shifted by OtherLand make the viewer report the mismatch.
        m = StartProgram()
        HandOff(m, row, OtherLand(row(2)))
        f = FindChild(Of QFP)(m)
        Assert.Contains("doesn't match current calculation", OnUi(Function() f.TextBoxMessage.Text))
    End Sub

    <Theory>
    <InlineData("QFP", "0.65;11;11;11.75;12.25;11.75;12.25;0.45;0.75;0.22;0.38;10.10;10.10;1.20", "65P")>
    <InlineData("CQFP", "1.27;13;13;22.23;22.47;22.23;22.47;1.02;1.27;0.20;0.33;17.78;17.78;4.92", "CQFP127P")>
    <InlineData("PLCC", "1.27;11;11;17.40;17.65;17.40;17.65;1.50;2.00;0.33;0.53;16.66;16.66;4.57", "PLCC127P")>
    Public Sub Licensed_calculation_demo_and_recalculate(family As String, values As String, prefix As String)
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFP)(m, family)
        ' The fourteen values fill the fourteen boxes in order, pitch through Hmax; for QFP that
        ' is a 0.65 pitch with 11 pins on each side.
        Dim v = values.Split(";"c)
        OnUi(Sub()
                 Dim boxes = {f.TextBoxPitch, f.TextBoxPinsA, f.TextBoxPinsB, f.TextBoxL1min, f.TextBoxL1max, f.TextBoxL2min, f.TextBoxL2max,
                              f.TextBoxT1min, f.TextBoxT1max, f.TextBoxW1min, f.TextBoxW1max, f.TextBoxAmax, f.TextBoxBmax, f.TextBoxHmax}
                 For i = 0 To boxes.Length - 1
                     boxes(i).Text = v(i)
                 Next
                 f.ButtonOK.PerformClick()
             End Sub)
        ' In these cases the expected name part carries the pitch in hundredths: 0.65 gives 65P,
        ' 1.27 gives 127P after the CQFP or PLCC code.
        Assert.Contains(prefix, OnUi(Function() f.TextBoxlandName.Text))
        Assert.NotEqual("", OnUi(Function() f.txtZ1max.Text))
        Assert.True(OnUi(Function() Drawn(f.PictureBoxViewer.Image)))
        ' Settings tab: a new fabrication tolerance, then Recalculate.
        Dim z1 = OnUi(Function() f.txtZ1max.Text)
        OnUi(Sub()
                 f.CheckBoxSettings.Checked = True
                 f.TextBoxFabTol.Text = "0.40"
                 f.ButtonCalculate.PerformClick()
             End Sub)
        ' The new 0.40 tolerance must change Z1max.
        Assert.NotEqual(z1, OnUi(Function() f.txtZ1max.Text))
        ' Environment tab: most dense recalculates and names the pattern "M".
        OnUi(Sub() f.ComboBoxEnvironment.SelectedIndex = 0)
        Assert.EndsWith("M", OnUi(Function() f.TextBoxlandName.Text))
        ' Demo fills its sample and calculates.
        OnUi(Sub()
                 f.ButtonReset.PerformClick()
                 f.ButtonDemo.PerformClick()
             End Sub)
        ' Only a non-empty pitch is checked, since each family's demo has its own sample.
        Assert.NotEqual("", OnUi(Function() f.TextBoxPitch.Text))
        Assert.NotEqual("", OnUi(Function() f.TextBoxlandName.Text))
    End Sub

    <Fact>
    Public Sub A_non_numeric_dimension_gets_the_forms_message()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub()
                 ' Demo fills every box first, so once the pitch is spoiled it is the only invalid
                 ' entry.
                 f.ButtonDemo.PerformClick()
                 f.TextBoxPitch.Text = "abc"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for Pitch.", BoxText())
        ' ClearBoxes runs between the checks, and the next assertion looks only for the Pins A
        ' message.
        ClearBoxes()
        OnUi(Sub()
                 f.TextBoxPitch.Text = "0.50"
                 ' 99999999999 exceeds 2147483647, the largest Integer, so Pins A fails even with
                 ' a valid pitch.
                 f.TextBoxPinsA.Text = "99999999999"
                 f.ButtonOK.PerformClick()
             End Sub)
        Assert.Contains("Invalid entry for Pins A.", BoxText())
    End Sub

    <Fact>
    Public Sub A_blank_line_in_the_library_ends_the_search_with_its_message()
        Dim m = StartProgram()
        ' The blank lines land after every real row of the working copy.
        File.AppendAllText(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), vbCrLf & vbCrLf)
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        ' All QFP rows come before the blank lines, so all are listed, and the search then stops
        ' with its read error.
        Assert.Equal(LibRows("QFP").Count, OnUi(Function() f.ListView1.Items.Count))
        Assert.Contains("Error reading part file", BoxText())
        ' The cursor must be back at Default after the error as well.
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
    End Sub

    ''' <summary>An edited dimension clears every result, the tab width X2 too.</summary>
    <Fact>
    Public Sub An_edited_dimension_clears_the_results()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' Demo must fill X2, the tab width, before the edit, or the clearing check below would
        ' prove nothing.
        Assert.NotEqual("", OnUi(Function() f.txtX2.Text))
        ' Changing Hmax alone must clear the land name, X1 and X2.
        OnUi(Sub() f.TextBoxHmax.Text = "1.50")
        Assert.Equal({"", "", ""}, OnUi(Function() {f.TextBoxlandName.Text, f.txtX1.Text, f.txtX2.Text}))
    End Sub

    <Fact>
    Public Sub QFP_preferences_are_saved_read_back_and_used()
        Dim m = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        Answers.Enqueue(MsgBoxResult.No)   ' not the default environment for all families
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, QFPPref)
                                   p.ComboBoxQFPPitch.SelectedIndex = 1     ' pitch <= 0.625: the demo's class
                                   p.CheckBoxQFPSettings.Checked = True
                                   p.TextBoxQFPFabTol.Text = "0.12"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        ' Button 5 opens QFPPref, where the handler above runs.
        ClickBar(f.ToolBar1, 5)
        ' The saved pitch class shows in the data file as QFPGW62=1;.
        Assert.Contains("QFPGW62=1;", DatText())
        ' Restarting in the same folder makes the new program read that data file.
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' The demo falls in the saved pitch class, so it must use the 0.12 tolerance.
        Assert.Equal("0.12", OnUi(Function() f.TextBoxFabTol.Text))
    End Sub

    <Fact>
    Public Sub Switching_the_pitch_with_unsaved_edits_and_cancel_keeps_them_and_a_local_environment()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        MainForm1.GenVar(2) = "X"
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        Dim seen As String = ""
        ' Cancel answers the prompt raised when the pitch is switched with unsaved edits.
        Answers.Enqueue(MsgBoxResult.Cancel)
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, QFPPref)
                                   p.CheckBoxQFPSettings.Checked = True
                                   p.TextBoxQFPFabTol.Text = "0.12"
                                   p.ComboBoxQFPPitch.SelectedIndex = 1
                                   seen = p.ComboBoxQFPPitch.SelectedIndex & ";" & p.TextBoxQFPFabTol.Text
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        ClickBar(f.ToolBar1, 5)
        ' "0;0.12" means the pitch went back to index 0 and the typed 0.12 stayed.
        Assert.Equal("0;0.12", seen)
        ' The marker is unchanged, so the environment stayed local to the dialog.
        Assert.Equal("X", MainForm1.GenVar(2))
    End Sub

    <Fact>
    Public Sub PLCC_preferences_come_back_at_the_next_start()
        Dim m = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFP)(m, "PLCC")
        Answers.Enqueue(MsgBoxResult.No)
        DialogHandlers.Enqueue(Sub(d)
                                   ' PLCC opens its own preferences dialog, PLCPref, not QFPPref.
                                   Dim p = CType(d, PLCPref)
                                   p.CheckBoxPLCSettings.Checked = True
                                   p.TextBoxPLCFabTol.Text = "0.13"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        ClickBar(f.ToolBar1, 5)
        ' The PLCC setting shows in the data file as PLC127=1;.
        Assert.Contains("PLC127=1;", DatText())
        ' Restarting in the same folder reads that file back.
        m = StartProgram(folder)
        MainForm1.OptionCalculator = True
        f = OpenFamily(Of QFP)(m, "PLCC")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        ' The PLCC demo must use the saved 0.13 tolerance.
        Assert.Equal("0.13", OnUi(Function() f.TextBoxFabTol.Text))
    End Sub

    <Fact>
    Public Sub PLCC_preferences_keep_the_users_toe_and_heel_goals_apart()
        Dim m = StartProgram()
        MainForm1.OptionCalculator = True
        Dim f = OpenFamily(Of QFP)(m, "PLCC")
        Dim seen As String = ""
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, PLCPref)
                                   ' Environment index 3 with different toe and heel goals, 1.25
                                   ' and 2.50, so a swap of the two would show.
                                   p.ComboBoxPLCEnviron.SelectedIndex = 3
                                   p.TextBoxPLCToeGoal.Text = "1.25"
                                   p.TextBoxPLCHeelGoal.Text = "2.50"
                                   p.SaveChanges()
                                   p.Close()
                               End Sub)
        ClickBar(f.ToolBar1, 5)
        DialogHandlers.Enqueue(Sub(d)
                                   Dim p = CType(d, PLCPref)
                                   seen = p.TextBoxPLCToeGoal.Text & ";" & p.TextBoxPLCHeelGoal.Text
                                   p.Close()
                               End Sub)
        ' Reopening the dialog reads the values back; "1.25;2.50" means each goal came back in its
        ' own box.
        ClickBar(f.ToolBar1, 5)
        Assert.Equal("1.25;2.50", seen)
    End Sub

    <Fact>
    Public Sub PLCC_opens_with_its_own_default_library()
        Dim m = StartProgram()
        Dim own = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "PLCC only.plb")
        ' A copy of the library, made the configured PLCC library on the next line.
        File.Copy(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), own)
        MainForm1.PLClib = "PLCLib=" & own
        ' Here the session list gets a single ";" separator, with no empty entry.
        MainForm1.SessionLibFiles &= ";" & own
        Dim f = OpenFamily(Of QFP)(m, "PLCC")
        Assert.Equal(own, OnUi(Function() CStr(f.ComboBoxLibrary.SelectedItem)))
    End Sub

    <Fact>
    Public Sub Print_renders_the_datasheet_pages()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        ' Only the calculator option is left off; Demo must still give a part whose datasheet
        ' prints on two pages.
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.Equal(2, PrintPages(f.ToolBar1, f.PrintDocument1))
    End Sub

    <Fact>
    Public Sub Unreadable_parts_in_the_library_stop_the_search_at_the_first()
        Dim m = StartProgram()
        Dim row = LibRows("QFP")(0)
        Dim p = Plain(row)
        ' Field 3 is made non-numeric and the row is encrypted again, so it passes the family
        ' check but cannot be read as a part.
        p(3) = "x"
        Dim bad = Utilities.EncryptComponent(String.Join(";", p), Utilities.ComponentPW) & vbTab & String.Join(vbTab, row.Skip(1))
        ' The bad row goes in twice, so a search that went on past the first would report twice.
        File.AppendAllText(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), bad & vbCrLf & bad & vbCrLf)
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub()
                 ' The search runs with a 0.50 pitch filter, and the phrase must still appear
                 ' exactly once.
                 f.TextBoxPitch.Text = "0.50"
                 f.ButtonSearch.PerformClick()
             End Sub)
        Assert.Equal(1, BoxText().Split({"Error reading data stream"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub A_search_with_the_library_gone_leaves_the_listed_parts_selectable()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Dim libFile = Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")
        ' The file is moved away only after the first search has listed parts.
        File.Move(libFile, libFile & ".away")
        OnUi(Sub() f.ButtonSearch.PerformClick())
        Assert.Contains("SMN7351A.plb", BoxText())
        ' Deselecting then selecting raises the selection change with the file gone; the Web
        ' button must stay enabled.
        OnUi(Sub()
                 f.ListView1.Items(0).Selected = False
                 f.ListView1.Items(0).Selected = True
             End Sub)
        Assert.True(OnUi(Function() f.ToolBarButtonWeb.Enabled))
    End Sub

    <Fact>
    Public Sub Web_link_hands_the_parts_link_to_the_main_window()
        Dim m = StartProgram()
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub()
                 f.ButtonSearch.PerformClick()
                 f.ListView1.Items(0).Selected = True
             End Sub)
        ' Cell 5 of the listed row holds the link that must reach dataLink.
        Dim link = OnUi(Function() f.ListView1.Items(0).SubItems(5).Text)
        ' Toolbar button 3 is the web link button.
        ClickBar(f.ToolBar1, 3)
        Assert.Equal(link, MainForm1.dataLink)
        Assert.True(Opened(link))
    End Sub

    <Fact>
    Public Sub Wizard_button_hands_the_pattern_on()
        Dim m = StartProgram()
        ' Only the librarian option is set here; Demo must still give a pattern that enables the
        ' wizard button.
        MainForm1.OptionLibrarian = True
        Dim f = OpenFamily(Of QFP)(m, "QFP")
        OnUi(Sub() f.ButtonDemo.PerformClick())
        Assert.True(OnUi(Function() f.ToolBarButtonWizard.Enabled))
        ' Toolbar button 2 starts the wizard, which must open Wiz1_IO with type "QFP" and the
        ' current land name.
        ClickBar(f.ToolBar1, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal("QFP", Wizard.W_Type)
        Assert.Equal(OnUi(Function() f.TextBoxlandName.Text), Wizard.DecalName)
    End Sub

End Class
