Imports System.Linq
Imports System.Net
Imports System.Reflection

''' <summary>The main window (issue 3): start, update check, SMD calculator chooser, toolbar links and help,
''' user profile and registration behind the licence.</summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Each test starts the program itself, because this class has no constructor; Dispose stops it
    ''' and resets the shared OptionCalculator, which several tests turn on, so the next test does
    ''' not inherit it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
        MainForm1.OptionCalculator = False
    End Sub

    ''' <summary>
    ''' Looks up a private instance field of MainForm1 by name through reflection; callers then use
    ''' GetValue or SetValue with the form, and a misspelled name gives Nothing, so the test fails
    ''' on that call.
    ''' </summary>
    Private Shared Function Field(main As MainForm1, name As String) As FieldInfo
        Return GetType(MainForm1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic)
    End Function

    ''' <summary>
    ''' Calls a protected Control method such as OnClick or OnDoubleClick with empty event args, so
    ''' the control raises its event as a user action would, without any real mouse input.
    ''' </summary>
    Private Shared Sub Raise(control As Control, method As String)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>True when the program handed the address to the opener (stubs/xdg-open writes opened.log in the
    ''' program folder). Mono's shell execute stops before it runs the opener for an address that is not a
    ''' file, so there WebLink ends in its own "Unable to open link to:" box, which names the address too.</summary>
    Private Shared Function LinkOpened(address As String) As Boolean
        ' Polls up to 50 times with a 100 ms wait each time, about 5 seconds in all, and returns
        ' True as soon as either the opener log or the message box names the address.
        Dim log = Path.Combine(Directory.GetCurrentDirectory(), "opened.log")
        For i As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllText(log).Contains(address) Then Return True
            If BoxText().Contains("Unable to open link to:" & vbCrLf & address) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>
    ''' Uses the same 5-second polling as LinkOpened, but returns the whole log once it is
    ''' non-empty; it returns "" on timeout, so a Contains check on the result then fails.
    ''' </summary>
    Private Shared Function OpenedLog() As String
        Dim log = Path.Combine(Directory.GetCurrentDirectory(), "opened.log")
        For i As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllText(log) <> "" Then Return File.ReadAllText(log)
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    ''' <summary>Selects the family with this code in SelType's list and presses OK (or double-clicks it).</summary>
    Private Shared Sub ChooseFamily(sel As SelType, code As String, Optional doubleClick As Boolean = False)
        OnUi(Sub()
                 ' Requiring ")" or a space after the code keeps "CHP" from matching "(CHPA)",
                 ' while "(QFP " still matches the evaluation text "(QFP - Fully Functional)";
                 ' First throws when no item matches.
                 Dim item = sel.ListView1.Items.Cast(Of ListViewItem)().First(Function(it) it.Text.Contains("(" & code & ")") OrElse it.Text.Contains("(" & code & " "))
                 ' The selection is cleared first, so the target is the only selected item when OK
                 ' or the double-click acts on it.
                 sel.ListView1.SelectedItems.Clear()
                 item.Selected = True
                 If doubleClick Then Raise(sel.ListView1, "OnDoubleClick") Else sel.ButtonOK.PerformClick()
                 ' DoEvents runs the queued window messages, so the calculator has opened before
                 ' the caller inspects MdiChildren.
                 Application.DoEvents()
             End Sub)
    End Sub

    Private Shared Function OpenCalculators(main As MainForm1) As List(Of Type)
        ' Returns the types of the MDI children that are neither the family chooser nor already
        ' disposed, which are the calculators that are still open.
        Return OnUi(Function() main.MdiChildren.Where(Function(c) Not TypeOf c Is SelType AndAlso Not c.IsDisposed).Select(Function(c) c.GetType()).ToList())
    End Function

    <Fact>
    Public Sub Start_opens_the_viewer_and_writes_default_dat_that_the_next_start_reads_without_a_box()
        Dim main = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        Assert.Equal("PrivaRio IPC-735x LP Version 4.20.03", OnUi(Function() main.Text))
        ' The Or expression is False only when both the Edit PLB and User Profile buttons are
        ' disabled, so a fresh start must enable neither.
        Assert.False(OnUi(Function() main.ToolBarButtonEditPLB.Enabled Or main.ToolBarButtonUserProfile.Enabled))
        Assert.True(Directory.Exists(Path.Combine(folder, "Plugins")))
        ' The new profile starts with a header line, its second line points DfltDat at the file's
        ' own full path, and it holds more than 50 lines.
        Dim dat = File.ReadAllLines(Path.Combine(folder, "default.dat"))
        Assert.Equal("PrivaRio LP User Profile Version 4.20", dat(0))
        Assert.Equal("DfltDat=" & Path.Combine(folder, "default.dat"), dat(1))
        Assert.Contains("AutoChk=NO", dat)
        Assert.True(dat.Length > 50)
        Assert.Equal("", BoxText())

        ' A second start in the same folder must read the file it wrote without any message box,
        ' and must leave the DfltDat line unchanged.
        main = StartProgram(folder)
        Assert.Equal("", BoxText())
        Assert.Equal("DfltDat=" & Path.Combine(folder, "default.dat"), File.ReadAllLines(Path.Combine(folder, "default.dat"))(1))
    End Sub

    <Fact>
    Public Sub Update_check_without_a_connection_asks_and_OK_writes_AutoChk_NO_to_the_profile()
        Dim folder = NewProgramFolder(quietStart:=False)
        StartProgram(folder)
        ' With no connection the start shows the question; answering it writes AutoChk=NO, so the
        ' next start from the same folder stays silent.
        Assert.Contains("A connection to the internet was not found", BoxText())
        Assert.Contains("AutoChk=NO", File.ReadAllLines(Path.Combine(folder, "default.dat")))
        StartProgram(folder)
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub A_newer_version_on_the_web_opens_WebUpdate_whose_button_opens_the_web_page()
        Dim main = StartProgram()
        ' Binding a listener to port 0 lets the system pick a free port; stopping the listener
        ' right away releases that port for HttpListener.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Using server As New HttpListener()
            server.Prefixes.Add("http://127.0.0.1:" & port & "/")
            server.Start()
            ' Serves exactly one request on a background task, answering with the version text
            ' "4.21"; the Wait at the end proves the program fetched it.
            Dim serving = Threading.Tasks.Task.Run(Sub()
                                                       Dim ctx = server.GetContext()
                                                       Dim body = Text.Encoding.ASCII.GetBytes("4.21")
                                                       ctx.Response.OutputStream.Write(body, 0, body.Length)
                                                       ctx.Response.Close()
                                                   End Sub)
            ' The version address points at this machine for the try; the profile turns the check on.
            OnUi(Sub()
                     ' The private version address is pointed at the local server, and the
                     ' automatic check is switched on by setting DfltAutoChk to the strAutoChk key
                     ' followed by "YES".
                     Field(main, "ChkVerWebAddr").SetValue(main, "http://127.0.0.1:" & port & "/ver/lp.txt")
                     MainForm1.DfltAutoChk = MainForm1.strAutoChk & "YES"
                 End Sub)
            ' The handler is queued before the check runs; BeginInvoke posts the button click to
            ' the WebUpdate form's message queue, so the click runs once the dialog is showing
            ' rather than inside the handler call.
            DialogHandlers.Enqueue(Sub(f) f.BeginInvoke(New MethodInvoker(Sub() CType(f, WebUpdate).ButtonVisit.PerformClick())))
            OnUi(Sub() main.CheckForUpdate())
            ' The wait happens inside the Using block, so the listener is still running while the
            ' request is served, and the test fails if no request arrives within 5 seconds.
            Assert.True(serving.Wait(5000))
        End Using
        Assert.Equal({"WebUpdate"}, Dialogs.ToArray())
        Assert.Equal("http://www.vendor.example", MainForm1.dataLink)
        Assert.True(LinkOpened("http://www.vendor.example"))
    End Sub

    <Fact>
    Public Sub A_last_check_more_than_60_days_ago_shows_the_UpdateReminder_and_stores_today()
        Dim main = StartProgram()
        ' The registry value name is RegKey joined with strRegChk4Updt, both read from private
        ' fields.
        Dim name = OnUi(Function() CStr(Field(main, "RegKey").GetValue(main)) & CStr(Field(main, "strRegChk4Updt").GetValue(main)))
        Dim shell As New WScriptShell()
        ' Stores a date 61 days in the past, one day beyond the 60-day limit; after the check the
        ' value must read today's short date.
        shell.RegWrite(name, Now.AddDays(-61).ToShortDateString, "REG_SZ")
        OnUi(Sub() main.CheckForUpdate())
        Assert.Equal({"UpdateReminder"}, Dialogs.ToArray())
        Assert.Equal(Now.ToShortDateString, CStr(shell.RegRead(name)))
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub SMD_calculator_lists_21_families_and_each_code_opens_its_calculator()
        Dim main = StartProgram()
        ' Toolbar button 6 opens the SelType family chooser.
        ClickToolbar(main, 6)
        Dim sel = FindChild(Of SelType)(main)
        Dim texts = OnUi(Function() sel.ListView1.Items.Cast(Of ListViewItem)().Select(Function(it) it.Text).ToList())
        Assert.Equal(21, texts.Count)
        Assert.Contains("Quad Flat Pack (QFP)", texts)
        ' There are 21 codes for 21 list items, and several codes share one calculator: LGA uses
        ' BGA, CQFP and PLCC use QFP, and CFP, SOIC, SOD and SOJ use SO.
        Dim expected As New Dictionary(Of String, Type) From {
            {"BGA", GetType(BGA)}, {"LGA", GetType(BGA)}, {"CAE", GetType(CAE)}, {"CHP", GetType(Chip)},
            {"CHPA", GetType(CHPA)}, {"LCC", GetType(LCC)}, {"MELF", GetType(MELF)}, {"MLD", GetType(MLD)},
            {"OSC", GetType(OSC)}, {"QFN", GetType(QFN)}, {"CQFP", GetType(QFP)}, {"PLCC", GetType(QFP)},
            {"QFP", GetType(QFP)}, {"CFP", GetType(SO)}, {"SOIC", GetType(SO)}, {"SOD", GetType(SO)},
            {"SOJ", GetType(SO)}, {"SON", GetType(SON)}, {"SOT23", GetType(SOT23)}, {"SOT223", GetType(SOT223)},
            {"TO", GetType(_TO)}}
        For Each pair In expected
            ' TO is picked by double-click to cover that path; the single-element comparison also
            ' proves that each pick leaves exactly one calculator open, replacing the previous
            ' one.
            ChooseFamily(sel, pair.Key, doubleClick:=(pair.Key = "TO"))
            Assert.Equal(pair.Key, MainForm1.UseCalculator)
            Assert.Equal({pair.Value}, OpenCalculators(main).ToArray())
        Next
    End Sub

    ''' <summary>Issue 22: Mono draws no text in a label whose line does not fit its client area, so every result
    ''' box (a Fixed3D label) that a calculator's Demo fills is high enough for its font.</summary>
    <Fact>
    Public Sub Each_calculator_shows_its_result_boxes_after_Demo()
        Dim main = StartProgram()
        MainForm1.OptionCalculator = True
        ClickToolbar(main, 6)
        Dim sel = FindChild(Of SelType)(main)
        Dim low As New List(Of String)
        ' Fifteen codes, one for each distinct calculator type in the previous test, so every
        ' calculator's Demo is checked once.
        For Each code In {"BGA", "CAE", "CHP", "CHPA", "LCC", "MELF", "MLD", "OSC", "QFN", "QFP", "SOIC", "SON", "SOT23", "SOT223", "TO"}
            ChooseFamily(sel, code)
            low.AddRange(OnUi(Function()
                                  ' First is enough here because choosing a family leaves only one
                                  ' calculator open.
                                  Dim calc = main.MdiChildren.First(Function(c) Not TypeOf c Is SelType AndAlso Not c.IsDisposed)
                                  ' Recursive lambda that yields a control followed by all of its
                                  ' descendants; it is declared with an explicit type so it can
                                  ' refer to itself.
                                  Dim all As Func(Of Control, IEnumerable(Of Control)) = Function(c) {c}.Concat(c.Controls.Cast(Of Control)().SelectMany(all))
                                  all(calc).OfType(Of Button)().First(Function(b) b.Name.ToLower() = "buttondemo").PerformClick()
                                  ' A result box counts as too low when it is a Fixed3D label with
                                  ' text and its client height is below the font height; each one
                                  ' is recorded as "code.name", so a failure lists them all.
                                  Return all(calc).OfType(Of Label)().Where(Function(l) l.BorderStyle = BorderStyle.Fixed3D AndAlso l.Text <> "" AndAlso
                                      l.ClientSize.Height < l.Font.Height).Select(Function(l) code & "." & l.Name).ToList()
                              End Function))
        Next
        Assert.Empty(low)
    End Sub

    <Fact>
    Public Sub Evaluation_edition_marks_QFP_fully_functional()
        Dim main = StartProgram(NewProgramFolder("ProgramEval"))
        ClickToolbar(main, 6)
        Dim sel = FindChild(Of SelType)(main)
        ' In the evaluation edition the list item at index 13 carries the fully-functional
        ' wording, and ChooseFamily still finds it through "(QFP ".
        Assert.Equal("Quad Flat Pack (QFP - Fully Functional)", OnUi(Function() sel.ListView1.Items(13).Text))
        ChooseFamily(sel, "QFP")
        Assert.Equal({GetType(QFP)}, OpenCalculators(main).ToArray())
    End Sub

    <Fact>
    Public Sub Button_6_brings_an_open_LCC_calculator_forward()
        Dim main = StartProgram()
        ClickToolbar(main, 6)
        Dim sel = FindChild(Of SelType)(main)
        ChooseFamily(sel, "LCC")
        ' Activating the chooser leaves LCC in the background; the second press of button 6 must
        ' make LCC the active child again.
        OnUi(Sub() sel.Activate())
        ClickToolbar(main, 6)
        Assert.IsType(Of LCC)(OnUi(Function() main.ActiveMdiChild))
    End Sub

    <Fact>
    Public Sub Cascade_about_webcast_and_logos()
        Dim main = StartProgram()
        ClickToolbar(main, 6)
        ChooseFamily(FindChild(Of SelType)(main), "CHP")
        ClickToolbar(main, 0)
        ' After the button 0 cascade, the chooser and the Chip calculator must sit at two distinct
        ' locations.
        Dim places = OnUi(Function() main.MdiChildren.Select(Function(c) c.Location).Distinct().Count())
        Assert.Equal(2, places)

        ClickToolbar(main, 10)
        Assert.Contains("Unregistered version", BoxText())

        ClickToolbar(main, 11)
        Assert.Equal("http://www.footprintvendor.example/demo", MainForm1.dataLink)
        Assert.True(LinkOpened("http://www.footprintvendor.example/demo"))

        ' The logo picture boxes get their Click through Raise, and each must set dataLink and
        ' hand that link to the opener.
        OnUi(Sub() Raise(main.PictureBoxZENVEREX, "OnClick"))
        Assert.Equal("http://www.vendor.example", MainForm1.dataLink)
        Assert.True(LinkOpened("http://www.vendor.example"))

        OnUi(Sub() Raise(main.PictureBoxIPC, "OnClick"))
        Assert.Equal("http://www.ipc.org", MainForm1.dataLink)
        Assert.True(LinkOpened("http://www.ipc.org"))
    End Sub

    <Fact>
    Public Sub Help_opens_the_help_file_and_says_when_it_is_absent()
        Dim main = StartProgram()
        Dim help = Path.Combine(Directory.GetCurrentDirectory(), "ELMEDEX_V4.hlp")
        Assert.True(File.Exists(help))
        ClickToolbar(main, 12)
        ' Button 12 passes the help file path to the opener, which the log records; once the file
        ' is deleted, the box text must be exactly "Help not found.".
        Assert.Contains(help, OpenedLog())
        Assert.Equal("", BoxText())

        File.Delete(help)
        ClickToolbar(main, 12)
        Assert.Equal("Help not found.", BoxText())
    End Sub

    <Fact>
    Public Sub Search_and_Edit_PLB_buttons_open_one_window_each_after_a_calculator_opened_from_them_was_closed()
        Dim main = StartProgram()
        ClickToolbar(main, 2)
        Dim search = FindChild(Of Search)(main)
        Assert.NotNull(search)
        ' As after viewing a part from Search and closing its calculator: Search is the calling window.
        OnUi(Sub() Field(main, "frmCallingCalculator").SetValue(main, search))
        ClickToolbar(main, 2)
        Assert.Single(OnUi(Function() main.MdiChildren.OfType(Of Search)().ToList()))

        ' Edit PLB (behind the librarian option) the same way, with no calculator open.
        OnUi(Sub() main.ToolBarButtonEditPLB.Enabled = True)
        ClickToolbar(main, 3)
        Dim editor = FindChild(Of EditPLB)(main)
        Assert.NotNull(editor)
        OnUi(Sub() Field(main, "frmCallingCalculator").SetValue(main, editor))
        ClickToolbar(main, 3)
        Assert.Single(OnUi(Function() main.MdiChildren.OfType(Of EditPLB)().ToList()))
    End Sub

    ''' <summary>
    ''' Depth-first list of every descendant control; the parent itself is not included.
    ''' </summary>
    Private Shared Function AllControls(parent As Control) As List(Of Control)
        Dim found As New List(Of Control)
        For Each c As Control In parent.Controls
            found.Add(c)
            found.AddRange(AllControls(c))
        Next
        Return found
    End Function

    ''' <summary>Answers the profile chooser (OpenFileDialog1) as a user does: types the file name and presses Open.</summary>
    Private Shared Sub ChooseProfile(file As String)
        DialogHandlers.Enqueue(Sub(f)
                                   Dim all = AllControls(f)
                                   ' In the file dialog the editable file-name box is the
                                   ' DropDown-style combo, and the Open button is matched after
                                   ' removing the "&" access-key marker.
                                   all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                   all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                               End Sub)
    End Sub

    Private Shared Sub GrantCalculator(main As MainForm1)
        ' Behind the licence: the test grants the calculator option as SetLicenseOptions does.
        OnUi(Sub()
                 ' Besides the option, the User Profile button (toolbar button 4) is enabled,
                 ' since these tests press it.
                 MainForm1.OptionCalculator = True
                 main.ToolBarButtonUserProfile.Enabled = True
             End Sub)
    End Sub

    <Fact>
    Public Sub User_profile_creates_a_new_dat_and_makes_it_the_default()
        Dim main = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        GrantCalculator(main)
        Dim mine = Path.Combine(folder, "mine.dat")
        ChooseProfile(mine)
        ' Answers are used in queue order, one for each question the program asks.
        Answers.Enqueue(MsgBoxResult.Yes)   ' Create new file?
        Answers.Enqueue(MsgBoxResult.Yes)   ' Make it the new default?
        ClickToolbar(main, 4)
        Assert.Contains("Create new file?", BoxText())
        Assert.True(File.Exists(mine))
        ' DatFile keeps only the file name while default.dat's DfltDat line keeps the full path,
        ' and the chosen profile itself must not carry a DfltDat line.
        Assert.Equal("mine.dat", MainForm1.DatFile)
        Dim dflt = File.ReadAllLines(Path.Combine(folder, "default.dat"))
        Assert.Equal("DfltDat=" & mine, dflt(1))
        Assert.DoesNotContain(File.ReadAllLines(mine), Function(l) l.StartsWith("DfltDat="))

        ' A restart follows default.dat's DfltDat line, so mine.dat is in use again with no box.
        main = StartProgram(folder)
        Assert.Equal("", BoxText())
        Assert.Equal("mine.dat", MainForm1.DatFile)

        ' Reading a profile that does not exist yet creates it.
        Dim fresh = Path.Combine(folder, "fresh.dat")
        ' ReadDat on a name with no file behind it creates the file and writes the current header.
        MainForm1.DatFile = "fresh.dat"
        OnUi(Sub() main.ReadDat())
        Assert.Equal("PrivaRio LP User Profile Version 4.20", File.ReadAllLines(fresh)(0))
        Assert.Equal("", BoxText())
    End Sub

    <Fact>
    Public Sub User_profile_older_than_4_1_asks_first_then_reads_it_and_makes_it_the_default()
        Dim main = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        GrantCalculator(main)
        Dim old = Path.Combine(folder, "old.dat")
        File.WriteAllText(old, "PrivaRio LP User Profile Version 4.0" & vbCrLf & "AutoChk=YES" & vbCrLf)
        ChooseProfile(old)
        Answers.Enqueue(MsgBoxResult.Yes)   ' may not be compatible...continue?
        Answers.Enqueue(MsgBoxResult.Yes)   ' Make it the new default?
        ClickToolbar(main, 4)
        Assert.Contains("may not be compatable with the current software...continue?", BoxText())
        ' After Yes to both questions, the older file becomes the profile in use, its AutoChk=YES
        ' line is read into DfltAutoChk, and it becomes the default.
        Assert.Equal("old.dat", MainForm1.DatFile)
        Assert.Equal("AutoChk=YES", MainForm1.DfltAutoChk)
        Assert.Equal("DfltDat=" & old, File.ReadAllLines(Path.Combine(folder, "default.dat"))(1))
    End Sub

    <Fact>
    Public Sub User_profile_older_than_4_1_declined_keeps_the_profile_in_use_for_the_next_save()
        Dim main = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        GrantCalculator(main)
        Dim old = Path.Combine(folder, "old.dat")
        File.WriteAllText(old, "PrivaRio LP User Profile Version 4.05" & vbCrLf & "AutoChk=YES" & vbCrLf)
        ChooseProfile(old)
        Answers.Enqueue(MsgBoxResult.No)    ' may not be compatible...continue?
        ClickToolbar(main, 4)
        ' Declining the question keeps default.dat in use.
        Assert.Equal("default.dat", MainForm1.DatFile)
        ' A .dat file that is no profile is asked about the same way.
        Dim notes = Path.Combine(folder, "notes.dat")
        ' Text that is not a profile, and then an empty file, each get the same question, and
        ' declining keeps default.dat.
        File.WriteAllText(notes, "my notes" & vbCrLf)
        ChooseProfile(notes)
        Answers.Enqueue(MsgBoxResult.No)    ' may not be compatible...continue?
        ClickToolbar(main, 4)
        Assert.Equal("default.dat", MainForm1.DatFile)
        ' So is an empty one.
        Dim empty = Path.Combine(folder, "empty.dat")
        File.WriteAllText(empty, "")
        ChooseProfile(empty)
        Answers.Enqueue(MsgBoxResult.No)    ' may not be compatible...continue?
        ClickToolbar(main, 4)
        Assert.Equal("default.dat", MainForm1.DatFile)
        ' A preference save (Search's Preferences, Save) writes the profile in use, with its own header.
        ClickToolbar(main, 2)
        Dim search = FindChild(Of Search)(main)
        DialogHandlers.Enqueue(Sub(f)
                                   CType(f, SearchPref).SaveChanges()
                                   f.Close()
                               End Sub)
        ' Calls ToolBar's protected OnButtonClick for button 7 of Search's toolbar; the queued
        ' handler saves the preferences and closes SearchPref, which rewrites default.dat with the
        ' current header while the declined files stay as they were.
        OnUi(Sub() GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(search.ToolBar1, {New ToolBarButtonClickEventArgs(search.ToolBar1.Buttons(7))}))
        Assert.Contains("SearchPref", Dialogs)
        Assert.Equal("PrivaRio LP User Profile Version 4.20", File.ReadAllLines(Path.Combine(folder, "default.dat"))(0))
        Assert.Equal({"PrivaRio LP User Profile Version 4.05", "AutoChk=YES"}, File.ReadAllLines(old))
        Assert.Equal({"my notes"}, File.ReadAllLines(notes))
    End Sub

    <Fact>
    Public Sub Registration_shows_Register_and_without_a_licence_file_the_program_stays_a_viewer()
        Dim main = StartProgram()
        ' The Register dialog is filled in and confirmed; the user name and serial reach the
        ' shared fields, yet AbortRegistration becomes True and the calculator option and profile
        ' button stay off.
        DialogHandlers.Enqueue(Sub(f)
                                   Dim reg = CType(f, Register)
                                   reg.TextBoxUserName.Text = "Ann Smith"
                                   reg.TextBoxCompanyName.Text = "Acme"
                                   reg.TextBoxSerialNumber.Text = "1234-5678-9012-3456"
                                   reg.ButtonOK.PerformClick()
                               End Sub)
        OnUi(Sub() main.RegisterUser())
        Assert.Equal({"Register"}, Dialogs.ToArray())
        Assert.Equal("Ann Smith", MainForm1.strUserName)
        Assert.Equal("1234-5678-9012-3456", MainForm1.strSerialNumber)
        Assert.True(CBool(Field(main, "AbortRegistration").GetValue(main)))
        Assert.False(MainForm1.OptionCalculator)
        Assert.False(OnUi(Function() main.ToolBarButtonUserProfile.Enabled))
    End Sub

    <Fact>
    Public Sub Cancelling_Register_clears_the_serial_and_asks_to_abort()
        Dim main = StartProgram()
        MainForm1.strSerialNumber = "1234-5678-9012-3456"
        ' Cancel is followed by Yes to "Abort registration?", which must clear the serial number
        ' and set AbortRegistration.
        DialogHandlers.Enqueue(Sub(f) CType(f, Register).ButtonCancel.PerformClick())
        Answers.Enqueue(MsgBoxResult.Yes)   ' Abort registration?
        OnUi(Sub() main.RegisterUser())
        Assert.Equal("Abort registration?", BoxText())
        Assert.Equal("", MainForm1.strSerialNumber)
        Assert.True(CBool(Field(main, "AbortRegistration").GetValue(main)))
    End Sub

    <Fact>
    Public Sub A_preference_that_fails_to_parse_with_eleven_backups_present_still_resets_the_profile()
        Dim main = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        ' Backups default_0 through default_10 already exist; the broken suffix fails to parse
        ' when CHPA opens, and the old default.dat is still renamed to default_0.dat, whose second
        ' line then begins with DfltDat= instead of "backup 0".
        For i = 0 To 10
            File.WriteAllText(Path.Combine(folder, "default_" & i & ".dat"), "backup " & i)
        Next
        MainForm1.usrNameSuffix = "broken"
        ClickToolbar(main, 6)
        ChooseFamily(FindChild(Of SelType)(main), "CHPA")
        Assert.Contains("failed to parse user preference string: broken", BoxText())
        ' Carriage returns are removed, so the check works whether the box text uses CRLF or LF
        ' line ends.
        Assert.Contains("The old 'default.dat' file has been renamed to:" & vbLf & Path.Combine(folder, "default_0.dat"), BoxText().Replace(vbCr, ""))
        Assert.Equal("PrivaRio LP User Profile Version 4.20", File.ReadAllLines(Path.Combine(folder, "default.dat"))(0))
        Assert.StartsWith("DfltDat=", File.ReadAllLines(Path.Combine(folder, "default_0.dat"))(1))
        Assert.NotEqual("broken", MainForm1.usrNameSuffix)
    End Sub

    <Fact>
    Public Sub Making_a_profile_the_default_over_a_corrupted_default_dat_with_a_backup_recreates_it()
        Dim main = StartProgram()
        Dim folder = Directory.GetCurrentDirectory()
        GrantCalculator(main)
        Dim dflt = Path.Combine(folder, "default.dat")
        ' default.dat is corrupted and a default.old already exists; making mine.dat the default
        ' must report a new default.dat, move the corrupted text into default.old over the earlier
        ' copy, write a fresh header, and leave DatFile as default.dat.
        File.WriteAllText(dflt, "not a profile" & vbCrLf)
        File.WriteAllText(Path.Combine(folder, "default.old"), "an earlier corrupted profile" & vbCrLf)
        Dim mine = Path.Combine(folder, "mine.dat")
        ChooseProfile(mine)
        Answers.Enqueue(MsgBoxResult.Yes)   ' Create new file?
        Answers.Enqueue(MsgBoxResult.Yes)   ' Make it the new default?
        ClickToolbar(main, 4)
        Assert.Contains("Creating new default.dat file", BoxText())
        Assert.Equal({"not a profile"}, File.ReadAllLines(Path.Combine(folder, "default.old")))
        Assert.Equal("PrivaRio LP User Profile Version 4.20", File.ReadAllLines(dflt)(0))
        Assert.Equal("default.dat", MainForm1.DatFile)
    End Sub

End Class
