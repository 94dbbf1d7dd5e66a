Imports System.Reflection
Imports System.Text.RegularExpressions
Imports ELMEDEX.ModuleWizard

''' <summary>
''' The construction wizard (Wiz1_IO): from a calculated pattern through the calculator's wizard button to the
''' PADS ASCII part and decal files, the CAD data file, the e-mail, the attributes, the wizard preferences and batch.
''' </summary>
Public Class WizardTests
    Implements IDisposable

    ''' <summary>
    ''' The running program's main form; the preferences test replaces it when it starts the program
    ''' again from the same folder.
    ''' </summary>
    Private main As MainForm1
    ''' <summary>
    ''' The working directory at construction. Every path the tests write or read (Lib, Plugins,
    ''' Outbox, default.dat, the CAD data files) is built from it.
    ''' </summary>
    Private folder As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts the program, sets the licence
    ''' flags and clears the collected message boxes first. BoxText checks then see only that test's
    ''' messages.
    ''' </summary>
    Public Sub New()
        main = StartProgram()
        folder = Directory.GetCurrentDirectory()
        Licence()
        ClearBoxes()
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test, so the program started by the constructor is stopped once
    ''' per test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    ''' <summary>The wizard sits behind the librarian licence; the full wizard (all CAD targets) behind OptionWizard.</summary>
    Private Sub Licence()
        ' The flags are Shared members of MainForm1, set on the UI thread after the program
        ' starts. The preferences test calls this again after its restart.
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 MainForm1.OptionLibrarian = True
                 MainForm1.OptionWizard = True
             End Sub)
    End Sub

    ''' <summary>
    ''' The folder where a run writes part.p and decal.d. The creation tests read both files from
    ''' here.
    ''' </summary>
    Private ReadOnly Property Plugins As String
        Get
            Return Path.Combine(folder, "Plugins")
        End Get
    End Property

    ''' <summary>Opens the calculator of a family through the SMD calculator list (main toolbar 6).</summary>
    Private Function OpenCalc(code As String) As Form
        ' Toolbar button 6 opens the SelType list as an MDI child. The row of the family is
        ' selected and OK is pressed, and the form that is then the active MDI child is returned
        ' as the calculator.
        ClickToolbar(main, 6)
        OnUi(Sub()
                 ' First() throws if the toolbar click did not open a SelType child.
                 Dim st = main.MdiChildren.OfType(Of SelType)().First()
                 Dim lv = CType(st.Controls.Find("ListView1", True)(0), ListView)
                 For Each it As ListViewItem In lv.Items
                     ' Matching "(code)" or "(code " keeps a short code from picking a longer one
                     ' that starts with it. For example, "SOT23" matches neither "(SOT223)" nor
                     ' "(SOT223 ", so only the SOT23 row is selected.
                     If it.Text.Contains("(" & code & ")") OrElse it.Text.Contains("(" & code & " ") Then it.Selected = True
                 Next
                 CType(st.Controls.Find("ButtonOK", True)(0), Button).PerformClick()
             End Sub)
        Return OnUi(Function() main.ActiveMdiChild)
    End Function

    ''' <summary>
    ''' Find searches all nested controls and takes the first match. A missing name or a control
    ''' that is not a Button throws here, on the UI thread.
    ''' </summary>
    Private Sub Click(f As Form, name As String)
        OnUi(Sub() CType(f.Controls.Find(name, True)(0), Button).PerformClick())
    End Sub

    ''' <summary>Clicks button index of a form's ToolBar1 as a user does.</summary>
    Private Shared Sub ClickBar(f As Form, index As Integer)
        ' A ToolBarButton has no PerformClick. The non-public OnButtonClick of ToolBar is invoked
        ' with the button's event args, which raises ButtonClick as a user's click does.
        Dim bar = CType(f.Controls.Find("ToolBar1", True)(0), ToolBar)
        ' Looked up on ToolBar itself, so it works for any form whose ToolBar1 is a plain ToolBar
        ' or derives from one.
        Dim raise = GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        Try
            ' Reflection wraps a handler's exception in TargetInvocationException. The inner one
            ' is rethrown so a failing test reports the program's own error.
            raise.Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(index))})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ''' <summary>
    ''' Queues what to do in the next modal dialog of type T; it runs once the dialog is up, and the dialog is closed
    ''' afterwards if the action left it open.
    ''' </summary>
    Private Sub InDialog(Of T As Form)(act As Action(Of T), Optional failures As List(Of Exception) = Nothing)
        ' The handler receives the dialog form. BeginInvoke defers the action to the dialog's
        ' message loop, so it runs once the dialog is shown. An action may itself call InDialog to
        ' queue work for a dialog it is about to open.
        DialogHandlers.Enqueue(Sub(f)
                                   f.BeginInvoke(New MethodInvoker(Sub()
                                                                       Try
                                                                           act(CType(f, T))
                                                                       Catch ex As Exception
                                                                           ' Exceptions are raised on the UI message loop,
                                                                           ' where the test cannot catch them, so they are
                                                                           ' collected in the caller's list. Without a list,
                                                                           ' they are dropped.
                                                                           If failures IsNot Nothing Then failures.Add(ex)
                                                                       End Try
                                                                       ' Closing a dialog the action left open lets
                                                                       ' ShowDialog return, so the test does not hang. A
                                                                       ' dialog that asks a question on closing then takes
                                                                       ' the next queued answer.
                                                                       If f.Visible Then f.Close()
                                                                   End Sub))
                               End Sub)
    End Sub

    ''' <summary>Clicks the calculator's "Construction Wizard" button (its toolbar index 2) with the wizard action queued.</summary>
    Private Sub RunWizard(calc As Form, act As Action(Of Wiz1_IO))
        ' The failures list is shared with the queued action. Errors raised inside the wizard
        ' surface here after the dialog has closed and Pump has returned.
        Dim failures As New List(Of Exception)
        InDialog(act, failures)
        OnUi(Sub() ClickBar(calc, 2))
        Pump()
        ' The first failure is rethrown with the original attached as the inner exception.
        If failures.Count > 0 Then Throw New Exception("In the wizard: " & failures(0).Message, failures(0))
        ' Without this check, a wizard that never opened would leave failures empty and the test
        ' would pass without running its action.
        Assert.Contains("Wiz1_IO", Dialogs)
    End Sub

    ''' <summary>PADS ASCII V5 into a library folder of the test; CAD data file off.</summary>
    Private Sub PadsAscii(w As Wiz1_IO)
        ' Selects ASCII output in its V5 flavour and points the library at a Lib folder under the
        ' test folder. Clearing the CAD data check keeps that branch out of the creation tests.
        w.RadioButtonPadsAscii.Checked = True
        w.RadioButtonPadsV5.Checked = True
        w.TextBoxLibDir.Text = Path.Combine(folder, "Lib")
        w.TextBoxLibName.Text = "TestLib"
        w.CheckBoxCAD.Checked = False
    End Sub

    ''' <summary>The records of a decal file: the header's piece, terminal and pad stack counts match what follows.</summary>
    Private Shared Sub CheckDecal(decal As String, name As String)
        ' The file starts with its format line and a blank line, so the decal header is the third
        ' line. The name followed by " M 0 0 0 3 " is its fixed opening.
        Assert.StartsWith("*PADS-LIBRARY-PCB-DECALS-V4*" & vbCrLf & vbCrLf & name & " M 0 0 0 3 ", decal)
        Assert.EndsWith("*END*", decal)
        Dim lines = decal.Split({vbCrLf}, StringSplitOptions.None)
        ' Fields split on single spaces: 6 is pieces, 8 is terminals, 9 is pad stacks. For
        ' example, "X M 0 0 0 3 4 0 2 1 0" gives 4 pieces, 2 terminals and 1 pad stack.
        Dim head = lines(2).Split(" "c)
        ' name M 0 0 0 3 <pieces> 0 <terminals> <padstacks> 0
        Dim pieces = CInt(head(6)), terminals = CInt(head(8)), stacks = CInt(head(9))
        Assert.True(terminals > 0)
        ' Each piece record opens with one of the five shape keywords, in any case. The count of
        ' such lines must equal the header's piece count.
        Assert.Equal(pieces, lines.Count(Function(l) Regex.IsMatch(l, "^(CLOSED|OPEN|CIRCLE|COPCLS|KPTCIR) ", RegexOptions.IgnoreCase)))
        ' A terminal line is a T followed by four numbers, which may be signed or decimal. There
        ' must be exactly as many of these as the header says.
        Assert.Equal(terminals, lines.Count(Function(l) Regex.IsMatch(l, "^T-?[0-9.]+ -?[0-9.]+ -?[0-9.]+ -?[0-9.]+")))
        Assert.Equal(stacks, lines.Count(Function(l) l.StartsWith("PAD ")))
        ' No comma anywhere in the file, so no number was written with a comma as its decimal
        ' separator.
        Assert.DoesNotContain(",", decal)
    End Sub

    ' ---------------------------------------------------------------- Create, per family generator

    <Theory>
    <InlineData("BGA", "BGA")>
    <InlineData("LGA", "LGA")>
    <InlineData("CAE", "CAE")>
    <InlineData("CHP", "CHP")>
    <InlineData("CHPA", "CHPA")>
    <InlineData("LCC", "LCC")>
    <InlineData("MELF", "MELF")>
    <InlineData("MLD", "MLD")>
    <InlineData("OSC", "OSC")>
    <InlineData("PLCC", "PLCC")>
    <InlineData("CQFP", "CQFP")>
    <InlineData("QFP", "QFP")>
    <InlineData("QFN", "QFN")>
    <InlineData("SOIC", "SOIC")>
    <InlineData("CFP", "CFP")>
    <InlineData("SOD", "SOD")>
    <InlineData("SOJ", "SOJ")>
    <InlineData("SON", "SON")>
    <InlineData("SOT23", "SOT23")>
    <InlineData("SOT223", "SOT223")>
    <InlineData("TO", "TO")>
    Public Sub Create_writes_the_part_type_and_decal_of_the_calculated_pattern(code As String, wType As String)
        ' In every row both arguments are the same, so W_Type after the demo fill must equal the
        ' family code. The demo also sets the part name the wizard proposes.
        Dim calc = OpenCalc(code)
        Click(calc, "ButtonDemo")
        Assert.Equal(wType, OnUi(Function() Wizard.W_Type))
        Dim part = OnUi(Function() Wizard.PartName)
        Assert.False(String.IsNullOrEmpty(part))
        ' Cleared after the calculator work, so the later BoxText check holds only messages from
        ' the wizard run.
        ClearBoxes()
        RunWizard(calc, Sub(w)
                            ' The wizard opens with the calculator's part name already filled in.
                            Assert.Equal(part, w.TextBoxPartName.Text)
                            PadsAscii(w)
                            w.ButtonCreate.PerformClick()
                        End Sub)
        ' The converter key is a placeholder: the run ends in its own message after part.p and decal.d are written.
        Assert.Contains("Call Error 104", BoxText())
        ' The part type line repeats the part name twice before " M ". It carries a
        ' Geometry.Height attribute, and the file closes with *END*, like the decal file.
        Dim partFile = File.ReadAllText(Path.Combine(Plugins, "part.p"))
        Assert.StartsWith("*PADS-LIBRARY-PART-TYPES-V4*" & vbCrLf & vbCrLf & part & " " & part & " M ", partFile)
        Assert.Contains("""Geometry.Height"" ", partFile)
        Assert.EndsWith("*END*", partFile)
        CheckDecal(File.ReadAllText(Path.Combine(Plugins, "decal.d")), part)
        ' The library folder is created by the run even though the test never makes it.
        Assert.True(Directory.Exists(Path.Combine(folder, "Lib")))
    End Sub

    <Fact>
    Public Sub SOT223_decal_made_after_a_TO_decal_gives_the_pins_their_own_pad_shape()
        ' The TO decal is made first, so the wizard state still holds the TO's pad shape when the
        ' SOT223 is calculated.
        Dim toCalc = OpenCalc("TO")
        Click(toCalc, "ButtonDemo")
        RunWizard(toCalc, Sub(w)
                              PadsAscii(w)
                              w.ButtonCreate.PerformClick()
                          End Sub)
        Dim calc = OpenCalc("SOT223")
        Click(calc, "ButtonDemo")
        ' Oval pads from the settings tab; the TO decal left its rectangular shape behind.
        OnUi(Sub()
                 CType(calc.Controls.Find("CheckBoxSettings", True)(0), CheckBox).Checked = True
                 CType(calc.Controls.Find("RadioButtonOval", True)(0), RadioButton).Checked = True
             End Sub)
        Click(calc, "ButtonCalculate")
        ' With oval pads chosen in the settings, recalculating sets the shape code to "OF".
        Dim shape = OnUi(Function() Wizard.W_strPadShape)
        Assert.Equal("OF", shape)
        RunWizard(calc, Sub(w)
                            PadsAscii(w)
                            w.ButtonCreate.PerformClick()
                        End Sub)
        ' Captures the third field of the line that follows the "PAD 0 6 N 0" record header, which
        ' is the pad shape written for the pins. It must be the SOT223's own shape, not the one
        ' the TO run left behind.
        Dim pins = Regex.Match(File.ReadAllText(Path.Combine(Plugins, "decal.d")), "PAD 0 6 N 0\r\n-2 \S+ (\S+) ")
        Assert.Equal(shape, pins.Groups(1).Value)
    End Sub

    <Fact>
    Public Sub BGA_part_type_made_after_a_part_with_a_thermal_tab_counts_the_pins_of_its_decal()
        ' The SON demo leaves W_ThermalTab set in the shared Wizard state. The BGA run that
        ' follows must still count its own pins.
        Dim son = OpenCalc("SON")
        Click(son, "ButtonDemo")
        Assert.True(OnUi(Function() Wizard.W_ThermalTab))
        Dim calc = OpenCalc("BGA")
        Click(calc, "ButtonDemo")
        CreatePartTypeWithTheDecalsPinTotal(calc)
    End Sub

    <Fact>
    Public Sub SOIC_part_type_made_after_a_BGA_with_fiducials_counts_the_pins_of_its_decal()
        Dim bga = OpenCalc("BGA")
        Click(bga, "ButtonDemo")
        ' Checking the fiducial box and pressing OK sets W_HasFiducials. That state is still
        ' present when the SOIC calculator is opened.
        OnUi(Sub() CType(bga.Controls.Find("CheckBoxFid", True)(0), CheckBox).Checked = True)
        Click(bga, "ButtonOK")
        Assert.True(OnUi(Function() Wizard.W_HasFiducials))
        Dim calc = OpenCalc("SOIC")
        Click(calc, "ButtonDemo")
        CreatePartTypeWithTheDecalsPinTotal(calc)
    End Sub

    ''' <summary>Creates the calculator's part as PADS ASCII files; its part type must end in the decal's terminal count.</summary>
    Private Sub CreatePartTypeWithTheDecalsPinTotal(calc As Form)
        ' Both files put their header on the third line. Field 8 of the decal header is its
        ' terminal count, and it must equal the last field of the part type header. For example, a
        ' decal header "... 3 4 0 8 2 0" needs a part type line ending in "8".
        RunWizard(calc, Sub(w)
                            PadsAscii(w)
                            w.ButtonCreate.PerformClick()
                        End Sub)
        Dim partHead = File.ReadAllLines(Path.Combine(Plugins, "part.p"))(2).Split(" "c)
        Dim decalHead = File.ReadAllLines(Path.Combine(Plugins, "decal.d"))(2).Split(" "c)
        ' name M 0 0 0 3 <pieces> 0 <terminals> ...; the part type ends in its pin total.
        Assert.Equal(decalHead(8), partHead.Last())
    End Sub

    ' ---------------------------------------------------------------- the checks before Create

    <Fact>
    Public Sub Create_with_no_target_and_no_CAD_data_file_has_nothing_to_do()
        ' With no CAD target and no CAD data file, Create only reports. The exact text match shows
        ' no other message was raised, and no part file was written.
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        ClearBoxes()
        RunWizard(calc, Sub(w)
                            w.RadioButtonNone.Checked = True
                            w.CheckBoxCAD.Checked = False
                            w.ButtonCreate.PerformClick()
                        End Sub)
        Assert.Equal("Nothing to do.", BoxText())
        Assert.False(File.Exists(Path.Combine(Plugins, "part.p")))
    End Sub

    <Fact>
    Public Sub Create_without_a_part_name_is_an_invalid_entry()
        ' An empty part name is refused with its own message before any part file is written.
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        ClearBoxes()
        RunWizard(calc, Sub(w)
                            PadsAscii(w)
                            w.TextBoxPartName.Text = ""
                            w.ButtonCreate.PerformClick()
                        End Sub)
        Assert.Equal("Invalid Entry for Part Name", BoxText())
        Assert.False(File.Exists(Path.Combine(Plugins, "part.p")))
    End Sub

    ' ---------------------------------------------------------------- CAD data file

    ''' <summary>Adds the part of the calculator to a CAD data file, no CAD target.</summary>
    Private Sub AddToCadFile(calc As Form, plb As String, Optional partName As String = Nothing)
        ' No CAD target is selected, so only the CAD data file is written. E-mail is off, so no
        ' mail dialog opens. A Nothing partName keeps the name the wizard proposed.
        RunWizard(calc, Sub(w)
                            w.RadioButtonNone.Checked = True
                            w.CheckBoxCAD.Checked = True
                            w.CheckBoxWizEmail.Checked = False
                            w.TextBoxCADFile.Text = plb
                            If partName IsNot Nothing Then w.TextBoxPartName.Text = partName
                            w.ButtonCreate.PerformClick()
                        End Sub)
    End Sub

    <Fact>
    Public Sub CAD_data_file_is_made_then_appended_to_then_its_row_replaced_after_the_question()
        ' The expected first three columns are built from the same Wizard state, and the component
        ' is passed through EncryptComponent with ComponentPW. This way the test compares cell for
        ' cell with what the run writes.
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        Dim part = OnUi(Function() Wizard.PartName)
        Dim component = OnUi(Function() ModuleUtility.Utilities.EncryptComponent(Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW))
        Dim process = OnUi(Function() Wizard.ZENVEREXProcess)
        Dim land = OnUi(Function() Wizard.ZENVEREXLand)
        ' A new file in a folder that does not exist yet.
        Dim plb = Path.Combine(folder, "New Data", "Parts.plb")
        ClearBoxes()
        AddToCadFile(calc, plb)
        ' A new file raises no message at all.
        Assert.Equal("", BoxText())
        Dim lines = File.ReadAllLines(plb)
        ' The file holds the version line, the heading row and one part row, in that order. The
        ' heading opens with .Component, .Process and .Land, and the part name sits in the fourth
        ' column.
        Assert.Equal(3, lines.Length)
        Assert.Equal("PrivaRio V4 text Libfile", lines(0))
        Assert.StartsWith(".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab & "Land Pattern", lines(1))
        Assert.StartsWith(component & vbTab & process & vbTab & land & vbTab & part, lines(2))
        ' The lines end in CR LF.
        Assert.Contains(vbCrLf, File.ReadAllText(plb))

        ' Another part name: the row is appended.
        AddToCadFile(calc, plb, "OTHER-PART")
        lines = File.ReadAllLines(plb)
        Assert.Equal(4, lines.Length)
        Assert.StartsWith(component & vbTab & process & vbTab & land & vbTab & "OTHER-PART", lines(3))
        ' An appended row has as many tab-separated cells as the heading row.
        Assert.Equal(lines(1).Split(vbTab(0)).Length, lines(3).Split(vbTab(0)).Length)

        ' The same name again: asked, No leaves the file as it was, Yes replaces the row.
        Dim before = File.ReadAllText(plb)
        ClearBoxes()
        Answers.Enqueue(MsgBoxResult.No)
        AddToCadFile(calc, plb, "other-part")
        Assert.Equal("Part exsists in CAD Data File...overwrite?", BoxText())
        Assert.Equal(before, File.ReadAllText(plb))
        ClearBoxes()
        ' Yes replaces the existing row in place. The line count stays at 4, and the fourth line
        ' now holds the name as typed this time.
        Answers.Enqueue(MsgBoxResult.Yes)
        AddToCadFile(calc, plb, "other-part")
        lines = File.ReadAllLines(plb)
        Assert.Equal(4, lines.Length)
        Assert.StartsWith(component & vbTab & process & vbTab & land & vbTab & "other-part", lines(3))
        Assert.Equal(lines(1).Split(vbTab(0)).Length, lines(3).Split(vbTab(0)).Length)

        ' A blank line in the file is kept as it is, and the new part still goes at the end.
        File.AppendAllText(plb, vbCrLf)
        AddToCadFile(calc, plb, "THIRD-PART")
        lines = File.ReadAllLines(plb)
        Assert.Equal(6, lines.Length)
        Assert.Equal("", lines(4))
        Assert.StartsWith(component & vbTab & process & vbTab & land & vbTab & "THIRD-PART", lines(5))
        ' No file matching "$TempFile$*" is left in the folder after the writes.
        Assert.Equal(0, Directory.GetFiles(Path.GetDirectoryName(plb), "$TempFile$*").Length)
    End Sub

    <Fact>
    Public Sub CAD_data_file_of_another_format_is_refused()
        ' A file whose first line names V3 is refused with the version message and left unchanged.
        Dim plb = Path.Combine(folder, "Old.plb")
        File.WriteAllText(plb, "PrivaRio V3 text Libfile" & vbCrLf & "x" & vbCrLf)
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        ClearBoxes()
        AddToCadFile(calc, plb)
        Assert.StartsWith("Incompatable documentation version format for file:", BoxText())
        Assert.Equal("PrivaRio V3 text Libfile" & vbCrLf & "x" & vbCrLf, File.ReadAllText(plb))
    End Sub

    ' ---------------------------------------------------------------- e-mail

    <Fact>
    Public Sub EMail_sends_the_parts_qc_file_through_Outlook_to_the_outbox()
        ' The mail dialog is queued inside the wizard action, before Create opens it. Its fields
        ' are filled and OK is pressed there.
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        Dim part = OnUi(Function() Wizard.PartName)
        Dim plb = Path.Combine(folder, "Mail.plb")
        ClearBoxes()
        RunWizard(calc, Sub(w)
                            w.RadioButtonNone.Checked = True
                            w.CheckBoxCAD.Checked = True
                            w.CheckBoxWizEmail.Checked = True
                            w.TextBoxCADFile.Text = plb
                            InDialog(Of WizMail)(Sub(m)
                                                     m.TextBoxTo.Text = "librarian@example.com"
                                                     m.TextBoxSubject.Text = "Please check " & part
                                                     m.TextBoxBody.Text = "New part attached."
                                                     m.ButtonOK.PerformClick()
                                                 End Sub)
                            w.ButtonCreate.PerformClick()
                        End Sub)
        Assert.Equal("", BoxText())
        Assert.Contains("WizMail", Dialogs)
        ' The sent mail lands as a single .eml file in the Outbox folder under the test folder.
        Dim mails = Directory.GetFiles(Path.Combine(folder, "Outbox"), "*.eml")
        Assert.Single(mails)
        Dim mail = File.ReadAllText(mails(0))
        Assert.Contains("To: librarian@example.com", mail)
        Assert.Contains("Subject: Please check " & part, mail)
        Assert.Contains("New part attached.", mail)
        Assert.Contains(part & ".qc", mail)
        ' The attachment holds the CAD data header, labels and values, and is removed afterwards.
        Dim b64 = Regex.Match(mail, "filename=""?" & Regex.Escape(part) & "\.qc""?\r?\n(?:[^\r\n]+\r?\n)*\r?\n([A-Za-z0-9+/=\r\n]+)")
        Assert.True(b64.Success, mail)
        ' Line breaks are removed before decoding. Encoding.Default turns the bytes back into text
        ' the same way on both sides.
        Dim qc = System.Text.Encoding.Default.GetString(Convert.FromBase64String(b64.Groups(1).Value.Replace(vbCr, "").Replace(vbLf, "")))
        Assert.StartsWith("PrivaRio V4 text Libfile" & vbCrLf, qc)
        Assert.Contains(vbTab & part, qc)
        ' The .qc file is not left in the test folder after sending.
        Assert.False(File.Exists(Path.Combine(folder, part & ".qc")))
        ' The CAD data file is still updated.
        Assert.Equal(3, File.ReadAllLines(plb).Length)
    End Sub

    ' ---------------------------------------------------------------- attributes

    <Fact>
    Public Sub Attributes_added_valued_and_checked_go_into_the_part_type()
        ' Tab 1 is the attributes tab. Panel1 is the inline editor opened by the menu items;
        ' TextBox1 and ButtonOk commit each add, rename or value edit.
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        ClearBoxes()
        RunWizard(calc, Sub(w)
                            PadsAscii(w)
                            w.TabControl1.SelectedIndex = 1
                            ' Add an attribute.
                            w.MenuItemAdd.PerformClick()
                            Assert.True(w.Panel1.Visible)
                            w.TextBox1.Text = "Colour"
                            w.ButtonOk.PerformClick()
                            ' The row object is kept, so later checks see the same ListViewItem
                            ' change its text and sub-item.
                            Dim row = w.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Colour")
                            ' Rename it, then give it a value.
                            row.Selected = True
                            w.MenuItemEditAttrib.PerformClick()
                            w.TextBox1.Text = "Color"
                            w.ButtonOk.PerformClick()
                            Assert.Equal("Color", row.Text)
                            ' A name another row has, in any case, is refused and renames neither row.
                            row.Selected = True
                            w.MenuItemEditAttrib.PerformClick()
                            ' "description" clashes with the existing "Description" row only by
                            ' case, so the rename is refused. Both rows keep their names, and
                            ' Description stays single.
                            w.TextBox1.Text = "description"
                            w.ButtonOk.PerformClick()
                            Assert.Equal("Color", row.Text)
                            Assert.Single(w.ListView1.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "Description")
                            row.Selected = True
                            w.MenuItemEditValue.PerformClick()
                            w.TextBox1.Text = "red"
                            w.ButtonOk.PerformClick()
                            ' The value goes in the second column, and checking the row puts the
                            ' attribute into the part type.
                            Assert.Equal("red", row.SubItems(1).Text)
                            row.Checked = True
                            ' Description can not be renamed.
                            w.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Description").Selected = True
                            w.MenuItemEditAttrib.PerformClick()
                            ' Create runs with the refused Description rename still pending. Both
                            ' refusal messages are read from BoxText after the wizard has closed.
                            w.ButtonCreate.PerformClick()
                        End Sub)
        Assert.Contains("Attribute already exists", BoxText())
        Assert.Contains("Attribute 'Description' can not be changed", BoxText())
        Dim partFile = File.ReadAllText(Path.Combine(Plugins, "part.p"))
        ' The checked attribute is written as its quoted name, a space, its value and CR LF. No
        ' "Component" attribute appears.
        Assert.Contains("""Color"" red" & vbCrLf, partFile)
        Assert.DoesNotContain("""Component""", partFile)
    End Sub

    ' ---------------------------------------------------------------- wizard preferences

    <Fact>
    Public Sub Wizard_preferences_are_saved_and_read_back_at_the_next_start()
        ' The preferences dialog opens from the wizard's toolbar button 2. A separate failures
        ' list is passed to the nested dialogs, because RunWizard's own list only holds the wizard
        ' action's errors.
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        ClearBoxes()
        Dim failures As New List(Of Exception)
        RunWizard(calc, Sub(w)
                            InDialog(Of WizPref)(Sub(p)
                                                     Assert.False(p.ToolBarButtonSave.Enabled)
                                                     p.RadioButtonPADS.Checked = True
                                                     ' Save is forced off again after the radio button,
                                                     ' so the next assertion shows that the layer edit on
                                                     ' its own turns it back on.
                                                     p.ToolBarButtonSave.Enabled = False
                                                     ' A layer edit enables Save.
                                                     p.TextBoxSilkLayer.Text = "29"
                                                     Assert.True(p.ToolBarButtonSave.Enabled)
                                                     p.TextBoxLibDir.Text = Path.Combine(folder, "PrefLib")
                                                     p.TextBoxLibName.Text = "PrefName"
                                                     ' A new attribute through its dialog.
                                                     InDialog(Of PrefWizAttrib)(Sub(a)
                                                                                    a.TextBoxWizAttrib.Text = "Supplier"
                                                                                    a.ButtonWizAttribOK.PerformClick()
                                                                                End Sub, failures)
                                                     p.MenuItemAdd.PerformClick()
                                                     Dim found = p.ListViewWizAttrib.Items.Cast(Of ListViewItem)().Any(Function(i) i.Text = "Supplier")
                                                     Assert.True(found, "Supplier not added")
                                                     p.ListViewWizAttrib.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Description").Checked = True
                                                     ' Toolbar button 1 saves the preferences, which
                                                     ' disables Save again.
                                                     ClickBar(p, 1)
                                                     Assert.False(p.ToolBarButtonSave.Enabled)
                                                 End Sub, failures)
                            ClickBar(w, 2)
                            ' The wizard takes the saved preferences at once.
                            Assert.True(w.RadioButtonPADS.Checked)
                            Assert.Equal("29", w.TextBoxSilkLayer.Text)
                            Assert.Contains(w.ListView1.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "Supplier")
                            ' The checked Description, stored as ".Description", checks the fixed row and adds none.
                            Assert.True(w.ListView1.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Description").Checked)
                        End Sub)
        ' Errors from the nested dialogs are rethrown here, after RunWizard's own checks.
        If failures.Count > 0 Then Throw failures(0)
        Assert.Contains("WizPref", Dialogs)
        ' Saving writes default.dat in the test folder as key=value entries, for example
        ' "WizPADS=29;".
        Dim dat = File.ReadAllText(Path.Combine(folder, "default.dat"))
        Assert.Contains("WizPADS=29;", dat)
        Assert.Contains("WizLibDir=" & Path.Combine(folder, "PrefLib"), dat)

        ' Starting the program again from the same folder reads default.dat back into MainForm1's
        ' shared user settings. The licence flags are applied again for the new form.
        main = StartProgram(folder)
        Licence()
        Assert.Contains("Supplier", MainForm1.usrWizAttrib)
        ' The PADS radio button is stored as the type code "PDS".
        Assert.Equal("WizCADType=PDS", MainForm1.usrWizCADType)
        Assert.StartsWith("WizPADS=29;", MainForm1.usrWizPADS)
        Assert.Equal("WizLibNam=PrefName", MainForm1.usrWizLibName)
    End Sub

    <Fact>
    Public Sub Wizard_preferences_without_a_CAD_format_refuse_a_draw_size_that_is_not_a_number()
        Dim calc = OpenCalc("CHP")
        Click(calc, "ButtonDemo")
        ClearBoxes()
        Dim failures As New List(Of Exception)
        RunWizard(calc, Sub(w)
                            InDialog(Of WizPref)(Sub(p)
                                                     ' With no CAD format and the settings box checked,
                                                     ' the silk line width "wide" is not a number. Saving
                                                     ' is refused with a message that names the field.
                                                     p.RadioButtonNone.Checked = True
                                                     p.CheckBoxSettings.Checked = True
                                                     p.TextBoxSilkLine.Text = "wide"
                                                     ClickBar(p, 1)
                                                     ' Closing then asks to save the changes; No leaves them.
                                                     Answers.Enqueue(MsgBoxResult.No)
                                                 End Sub, failures)
                            ClickBar(w, 2)
                        End Sub)
        If failures.Count > 0 Then Throw failures(0)
        Assert.Contains("Invalid entry for Silkscreen Line Width.  Changes not Saved", BoxText())
    End Sub

    ' ---------------------------------------------------------------- batch

    <Fact>
    Public Sub Batch_of_parts_selected_in_the_list_writes_part_decal_and_CAD_data_files_for_all()
        ' Several parts can be selected only in the multipart edition.
        OnUi(Sub() MainForm1.ZENVEREXVersion = True)
        Try
            Dim calc = OpenCalc("CAE")
            ' The search fills ListView1 with the library's parts of the family. All rows are
            ' selected, and the count becomes the expected number of parts in every output file.
            Click(calc, "ButtonSearch")
            Dim names = OnUi(Function()
                                 Dim lv = CType(calc.Controls.Find("ListView1", True)(0), ListView)
                                 For Each it As ListViewItem In lv.Items
                                     it.Selected = True
                                 Next
                                 Return lv.Items.Count
                             End Function)
            Assert.True(names >= 2, "the shipped library holds " & names & " CAE parts")
            ' Selecting more than one part puts the program in batch mode before the wizard opens.
            Assert.True(MainForm1.BuildBatch)
            Dim plb = Path.Combine(folder, "Batch.plb")
            ClearBoxes()
            RunWizard(calc, Sub(w)
                                ' Names are fixed and the attributes tab is locked in a batch.
                                Assert.Equal("NewParts", w.TextBoxPartName.Text)
                                Assert.False(w.TabPageAttrib.Enabled)
                                PadsAscii(w)
                                w.CheckBoxCAD.Checked = True
                                w.TextBoxCADFile.Text = plb
                                w.ButtonCreate.PerformClick()
                                ' Once a batch completes, the wizard hides itself, and BuildBatch
                                ' is cleared.
                                Assert.False(w.Visible)
                            End Sub)
            Assert.False(MainForm1.BuildBatch)
            Dim decal = File.ReadAllText(Path.Combine(Plugins, "decal.d"))
            Dim partFile = File.ReadAllText(Path.Combine(Plugins, "part.p"))
            Assert.StartsWith("*PADS-LIBRARY-PCB-DECALS-V4*", decal)
            Assert.StartsWith("*PADS-LIBRARY-PART-TYPES-V4*", partFile)
            ' Each part adds one decal header that opens "name M 0 0 0 3 ". The backreference
            ' matches part type lines whose first two fields are equal, such as "P1 P1 M".
            Assert.Equal(names, Regex.Matches(decal, "^\S+ M 0 0 0 3 ", RegexOptions.Multiline).Count)
            Assert.Equal(names, Regex.Matches(partFile, "^(\S+) \1 M ", RegexOptions.Multiline).Count)
            Assert.EndsWith("*END*", decal.TrimEnd())
            Dim lines = File.ReadAllLines(plb)
            Assert.Equal("PrivaRio V4 text Libfile", lines(0))
            Assert.StartsWith(".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab, lines(1))
            ' Blank lines are ignored. Besides the version line and the heading, there is one row
            ' per selected part.
            Assert.Equal(2 + names, lines.Count(Function(l) l <> ""))
            ' The converter is not rebuilt: the run ends in its message after the files are written.
            Assert.Contains("Call Error 104", BoxText())
        Finally
            OnUi(Sub()
                     MainForm1.ZENVEREXVersion = Nothing
                     MainForm1.BuildBatch = False
                 End Sub)
        End Try
    End Sub

    <Theory, InlineData("SON"), InlineData("SOT23")>
    Public Sub Batch_from_a_library_without_a_process_column_writes_rows_under_their_headings(code As String)
        ' The shipped library without its .Process column (the second), each part twice under two names.
        Dim shipped = Path.Combine(folder, "CAD Data", "SMN7351A.plb")
        ' The shipped file's second column (.Process) is removed from every row. The version line
        ' has no tabs, so it stays one cell.
        Dim rows = File.ReadAllLines(shipped).Select(Function(l) l.Split(vbTab(0)).Where(Function(c, j) j <> 1).ToArray()).ToList()
        ' Rows after the version line and the heading are copied, and the third remaining cell,
        ' the part name, gets "B" appended. For example, "ABC" becomes "ABCB", so each part
        ' appears under two names.
        Dim copies = rows.Skip(2).Select(Function(r) r.Select(Function(c, j) If(j = 2, c & "B", c)).ToArray()).ToList()
        ' The file is written back as the version line, the heading, the original rows and then
        ' the copies.
        File.WriteAllLines(shipped, {rows(0)(0)}.Concat(rows.Skip(1).Concat(copies).Select(Function(r) String.Join(vbTab, r))))
        OnUi(Sub() MainForm1.ZENVEREXVersion = True)
        Try
            Dim calc = OpenCalc(code)
            Click(calc, "ButtonSearch")
            OnUi(Sub()
                     For Each it As ListViewItem In CType(calc.Controls.Find("ListView1", True)(0), ListView).Items
                         it.Selected = True
                     Next
                 End Sub)
            Dim plb = Path.Combine(folder, "Batch.plb")
            RunWizard(calc, Sub(w)
                                PadsAscii(w)
                                w.CheckBoxCAD.Checked = True
                                w.TextBoxCADFile.Text = plb
                                w.ButtonCreate.PerformClick()
                            End Sub)
            ' The written file still has the full heading with .Process. Every part row has as
            ' many cells as that heading, even though the source library had no process column.
            Dim lines = File.ReadAllLines(plb).Where(Function(l) l <> "").ToList()
            Assert.StartsWith(".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab, lines(1))
            Assert.True(lines.Count > 2)
            For Each l In lines.Skip(2)
                Assert.Equal(lines(1).Split(vbTab(0)).Length, l.Split(vbTab(0)).Length)
            Next
        Finally
            OnUi(Sub()
                     MainForm1.ZENVEREXVersion = Nothing
                     MainForm1.BuildBatch = False
                 End Sub)
        End Try
    End Sub

End Class
