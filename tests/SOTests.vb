Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' The jobs the SO, SOT23, SOT223 and TO calculators share, run through the program's own path (main toolbar 6 →
''' SelType → OpenCalculator, or the master Search hand-off), for one family code at a time.
''' </summary>
Friend NotInheritable Class DualJobs

    ''' <summary>Per family: its first library part typed as dimensions, that part's land name, a filter that keeps only
    ''' the second library part, and the second part's land name.</summary>
    Friend Class Fam
        Public Code As String
        ''' <summary>
        ''' Alternating control names and values, read two at a time by Enter; a combo box value is
        ''' an index, as with SOT23's ComboBoxPins "1".
        ''' </summary>
        Public Part1 As String()
        Public Name1 As String
        ''' <summary>
        ''' Link1 is expected in MainForm1.dataLink after the Web button is clicked with the first
        ''' part listed.
        ''' </summary>
        Public Link1 As String
        ''' <summary>
        ''' A single name/value pair; WebJob also looks its control name up in Part1, so that
        ''' control must appear there.
        ''' </summary>
        Public Filter As String()
        Public Name2 As String
    End Class

    ''' <summary>
    ''' Any code outside the seven cases falls through to the ArgumentException, e.g. "SON".
    ''' </summary>
    Friend Shared Function Data(code As String) As Fam
        Select Case code
            Case "SOIC" : Return New Fam With {.Code = code, .Name1 = "SOIC127P600X175-8N", .Name2 = "SOIC127P1031X265-16N",
                .Link1 = "http://www.example.com/parts/soic8", .Filter = {"TextBoxLmax", "10.65"},
                .Part1 = {"TextBoxPitch", "1.27", "TextBoxPins", "8", "TextBoxLmin", "5.80", "TextBoxLmax", "6.20", "TextBoxT1min", "0.40",
                          "TextBoxT1max", "1.27", "TextBoxW1min", "0.31", "TextBoxW1max", "0.51", "TextBoxAmax", "4.00", "TextBoxBmax", "5.00", "TextBoxHmax", "1.75"}}
            ' SOD has no pitch or pin entries in its part data, unlike the other families.
            Case "SOD" : Return New Fam With {.Code = code, .Name1 = "SOD3717X135N", .Name2 = "SOD2514X110N",
                .Link1 = "http://www.example.com/parts/sod123", .Filter = {"TextBoxLmax", "2.70"},
                .Part1 = {"TextBoxLmin", "3.55", "TextBoxLmax", "3.85", "TextBoxT1min", "0.25", "TextBoxT1max", "0.60",
                          "TextBoxW1min", "0.45", "TextBoxW1max", "0.65", "TextBoxAmax", "2.85", "TextBoxBmax", "1.70", "TextBoxHmax", "1.35"}}
            Case "SOJ" : Return New Fam With {.Code = code, .Name1 = "SOJ127P866X356-20N", .Name2 = "SOJ127P1111X376-28N",
                .Link1 = "http://www.example.com/parts/soj20", .Filter = {"TextBoxLmax", "11.30"},
                .Part1 = {"TextBoxPitch", "1.27", "TextBoxPins", "20", "TextBoxLmin", "8.51", "TextBoxLmax", "8.81", "TextBoxT1min", "1.52",
                          "TextBoxT1max", "2.04", "TextBoxW1min", "0.36", "TextBoxW1max", "0.51", "TextBoxAmax", "7.62", "TextBoxBmax", "13.00", "TextBoxHmax", "3.56"}}
            Case "CFP" : Return New Fam With {.Code = code, .Name1 = "CFP127P1535X250-20N", .Name2 = "CFP127P982X203-14N",
                .Link1 = "http://www.example.com/parts/cfp20", .Filter = {"TextBoxLmax", "9.99"},
                .Part1 = {"TextBoxPitch", "1.27", "TextBoxPins", "20", "TextBoxLmin", "15.00", "TextBoxLmax", "15.70", "TextBoxT1min", "0.90",
                          "TextBoxT1max", "1.27", "TextBoxW1min", "0.25", "TextBoxW1max", "0.35", "TextBoxAmax", "10.16", "TextBoxBmax", "13.71", "TextBoxHmax", "2.50"}}
            Case "SOT23" : Return New Fam With {.Code = code, .Name1 = "SOT95P237X97-3N", .Name2 = "SOT95P280X90-5N",
                .Link1 = "http://www.example.com/parts/sot23-3", .Filter = {"TextBoxLmax", "3.00"},
                .Part1 = {"TextBoxPitch", "0.95", "ComboBoxPins", "1", "TextBoxLmin", "2.10", "TextBoxLmax", "2.64", "TextBoxTmin", "0.25",
                          "TextBoxTmax", "0.55", "TextBoxWmin", "0.30", "TextBoxWmax", "0.50", "TextBoxAmax", "1.40", "TextBoxBmax", "3.04", "TextBoxHmax", "0.97"}}
            ' The SOT223 filter is pitch 1.27, which keeps the second part and drops the 2.30
            ' pitch part.
            Case "SOT223" : Return New Fam With {.Code = code, .Name1 = "SOT230P685X180-4N", .Name2 = "SOT127P685X180-6N",
                .Link1 = "http://www.example.com/parts/sot223-4", .Filter = {"TextBoxPitch", "1.27"},
                .Part1 = {"TextBoxPitch", "2.30", "TextBoxPins", "4", "TextBoxLmin", "6.70", "TextBoxLmax", "6.99", "TextBoxTmin", "0.90",
                          "TextBoxTmax", "1.30", "TextBoxW1min", "0.60", "TextBoxW1max", "0.88", "TextBoxW2min", "2.90", "TextBoxW2max", "3.18",
                          "TextBoxAmax", "3.70", "TextBoxBmax", "6.70", "TextBoxHmax", "1.80"}}
            Case "TO" : Return New Fam With {.Code = code, .Name1 = "TO254P1524X482-4N", .Name2 = "TO229P991X239-3N",
                .Link1 = "http://www.example.com/parts/to263", .Filter = {"TextBoxLmax", "10.41"},
                .Part1 = {"TextBoxPins", "4", "TextBoxPitch", "2.54", "TextBoxLmin", "14.60", "TextBoxLmax", "15.88", "TextBoxT1min", "1.78",
                          "TextBoxT1max", "2.79", "TextBoxW1min", "0.51", "TextBoxW1max", "0.99", "TextBoxT2min", "6.85", "TextBoxT2max", "9.00",
                          "TextBoxW2min", "10.59", "TextBoxW2max", "10.69", "TextBoxT3min", "1.17", "TextBoxAmax", "10.69", "TextBoxBmax", "10.02", "TextBoxHmax", "4.82"}}
        End Select
        Throw New ArgumentException(code)
    End Function

    ''' <summary>A control or other member of a calculator form, by its field name.</summary>
    Friend Shared Function C(Of T)(f As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = f.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return CType(p.GetValue(f, Nothing), T)
        Return CType(f.GetType().GetField(name, flags).GetValue(f), T)
    End Function

    ''' <summary>
    ''' Reads Text through Control, so it serves text boxes and result labels such as txtX1 alike.
    ''' </summary>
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
                 ' As a user does, bring its tab forward first.
                 Dim p = b.Parent
                 ' Every TabPage among the ancestors becomes the selected tab of its TabControl,
                 ' innermost first.
                 While p IsNot Nothing
                     If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
                     p = p.Parent
                 End While
                 b.PerformClick()
                 ' DoEvents lets the messages posted by the click run before the caller reads the
                 ' form.
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>Clicks button index of a form's own ToolBar1 (its ButtonClick handler runs).</summary>
    Friend Shared Sub ClickFormToolbar(f As Form, index As Integer)
        ' OnButtonClick is protected, so reflection raises the ButtonClick event exactly as a
        ' click would.
        OnUi(Sub()
                 Dim bar = C(Of ToolBar)(f, "ToolBar1")
                 Try
                     GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic) _
                         .Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(index))})
                 Catch ex As TargetInvocationException
                     ' Reflection wraps whatever the handler throws; rethrowing the inner
                     ' exception lets a failed assertion or the handler's own error surface as
                     ' itself.
                     Throw ex.InnerException
                 End Try
                 Application.DoEvents()
             End Sub)
    End Sub

    ''' <summary>Creates the window handle of the form's search list, hidden at first, as a displayed window has it (Mono's
    ''' ListView raises SelectedIndexChanged only once its handle exists).</summary>
    Friend Shared Function Realized(f As Form) As Form
        ' Reading Handle creates the list's window handle; the value itself is not used, and the
        ' same form is returned so calls can be chained.
        Dim h = C(Of ListView)(f, "ListView1").Handle
        Return f
    End Function

    ''' <summary>Main toolbar 6 (SMD Calculator), then the family picked in SelType and its OK.</summary>
    Friend Shared Function Open(main As MainForm1, code As String) As Form
        ' Main toolbar 6 opens SelType, where every selection is cleared before the items naming
        ' the code are selected.
        ClickToolbar(main, 6)
        Dim sel = FindChild(Of SelType)(main)
        OnUi(Sub()
                 For Each it As ListViewItem In sel.ListView1.Items
                     it.Selected = False
                 Next
                 For Each it As ListViewItem In sel.ListView1.Items
                     ' The code must be followed by ")" or a space, so a code does not match a
                     ' longer one beginning with it: "SO" would not select an item reading
                     ' "(SOIC)".
                     If it.Text.Contains("(" & code & ")") Or it.Text.Contains("(" & code & " ") Then it.Selected = True
                 Next
                 sel.ButtonOK.PerformClick()
                 Application.DoEvents()
             End Sub)
        ' The calculator is taken as the last MDI child that is visible, not disposed and neither
        ' the picker nor the master Search; its list handle is then created.
        Return OnUi(Function() Realized(main.MdiChildren.Last(Function(m) Not TypeOf m Is SelType AndAlso Not TypeOf m Is Search AndAlso Not m.IsDisposed AndAlso m.Visible)))
    End Function

    ''' <summary>The row of the shipped library (in the program folder) whose Land Pattern is name, by column name.</summary>
    Friend Shared Function LibRow(name As String) As Dictionary(Of String, String)
        Dim lines = File.ReadAllLines(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"))
        Dim heads = lines(1).Split(vbTab(0))
        For Each l In lines.Skip(2)
            Dim cells = l.Split(vbTab(0))
            ' Rows match on the Land Pattern column, and the matched row is mapped cell by cell to
            ' the column names, so it needs at least as many cells as the header.
            If cells(Array.IndexOf(heads, "Land Pattern")) = name Then
                Dim d As New Dictionary(Of String, String)
                For i As Integer = 0 To heads.Length - 1
                    d(heads(i)) = cells(i)
                Next
                Return d
            End If
        Next
        ' A land name with no row ends in InvalidOperationException.
        Throw New InvalidOperationException(name & " is not in the library")
    End Function

    ''' <summary>The master Search's View hand-off: its shared fields, then its ViewSearch handler on the main window.</summary>
    Friend Shared Function HandOff(main As MainForm1, row As Dictionary(Of String, String), land As String) As Form
        ' The master Search is opened through main toolbar 2 only when none is open; the land is a
        ' parameter apart from the row so a caller can hand over a changed one.
        If FindChild(Of Search)(main) Is Nothing Then ClickToolbar(main, 2)
        OnUi(Sub()
                 MainForm1.ZENVEREXComponent = row(".Component")
                 MainForm1.ZENVEREXProcess = row(".Process")
                 MainForm1.ZENVEREXLand = land
                 MainForm1.LandName = row("Land Pattern")
                 ' SearchResultsSMDViewer is private, so reflection calls it on the main window
                 ' after the four Shared fields are set.
                 GetType(MainForm1).GetMethod("SearchResultsSMDViewer", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing)
                 Application.DoEvents()
             End Sub)
        Return OnUi(Function() Realized(main.MdiChildren.Last(Function(m) Not TypeOf m Is SelType AndAlso Not TypeOf m Is Search AndAlso Not m.IsDisposed AndAlso m.Visible)))
    End Function

    ''' <summary>The Land Pattern cells of the search list, in list order.</summary>
    Friend Shared Function ListedNames(f As Form) As List(Of String)
        Return OnUi(Function()
                        Dim lv = C(Of ListView)(f, "ListView1")
                        ' The column is found by its header text, so column order does not matter;
                        ' without a Land Pattern column FindIndex returns -1 and SubItems then
                        ' throws.
                        Dim col = lv.Columns.Cast(Of ColumnHeader).ToList().FindIndex(Function(h) h.Text = "Land Pattern")
                        Return lv.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(col).Text).ToList()
                    End Function)
    End Function

    ' ---- the jobs ----

    ''' <summary>Viewer (default start): Search lists the family's library parts, a typed filter keeps the matching one,
    ''' picking it draws the preview, OK shows it in the viewer with its name and results.</summary>
    Friend Shared Sub ViewerJob(main As MainForm1, code As String)
        Dim d = Data(code)
        Dim f = Open(main, code)
        ' No calculator option is set here, so the Demo button must be hidden.
        Assert.False(OnUi(Function() C(Of Button)(f, "ButtonDemo").Visible))
        Click(f, "ButtonSearch")
        ' Sorting puts Name1 first, so exactly the two family parts must be listed, in either
        ' order.
        Assert.Equal({d.Name1, d.Name2}, ListedNames(f).OrderBy(Function(n) If(n = d.Name1, 0, 1)))
        ' The boxes the listed part filled are cleared and the filter typed: only the second part is kept.
        Enter(f, d.Part1.Select(Function(v, i) If(i Mod 2 = 0, v, If(d.Part1(i - 1) = "ComboBoxPins", "0", ""))).ToArray())
        Enter(f, d.Filter)
        ' With the filter typed, the search must list only the second part, and selecting it must
        ' give a preview image.
        Click(f, "ButtonSearch")
        Dim lv = OnUi(Function() C(Of ListView)(f, "ListView1"))
        Assert.Equal(1, OnUi(Function() lv.Items.Count))
        OnUi(Sub() lv.Items(0).Selected = True)
        Assert.NotNull(OnUi(Function() C(Of PictureBox)(f, "PictureBoxPreview").Image))
        ' OK shows the picked part in the viewer as Name2 with results and drawing, no difference
        ' text and no message box.
        Click(f, "ButtonOK")
        OnUi(Sub()
                 Assert.True(C(Of GroupBox)(f, "GroupBoxVeiwer").Visible)
                 Assert.Equal(d.Name2, C(Of TextBox)(f, "TextBoxlandName").Text)
                 Assert.NotEqual("", C(Of Label)(f, "txtX1").Text)
                 Assert.NotEqual("", C(Of Label)(f, "txtC1").Text)
                 Assert.DoesNotContain("doesn't match", C(Of TextBox)(f, "TextBoxMessage").Text)
                 Assert.NotNull(C(Of PictureBox)(f, "PictureBoxViewer").Image)
             End Sub)
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>From the master Search: read-only, with the difference message when the stored land differs from the recalculation.</summary>
    Friend Shared Sub HandOffJob(main As MainForm1, code As String)
        Dim d = Data(code)
        Dim row = LibRow(d.Name1)
        ' The stored land is split on semicolons and its sixth field, which must be an integer, is
        ' raised by 100, e.g. "250" becomes "350", so the land handed over differs from the
        ' recalculation.
        Dim land = row(".Land").Split(";"c)
        land(5) = (CInt(land(5)) + 100).ToString()
        Dim f = HandOff(main, row, String.Join(";", land))
        OnUi(Sub()
                 ' The form must be the read-only viewer for Name1, with the difference text
                 ' naming the original and its panel visible.
                 Assert.StartsWith("LP Viewer - ", f.Text)
                 Assert.Equal(d.Name1, C(Of TextBox)(f, "TextBoxlandName").Text)
                 Assert.False(C(Of GroupBox)(f, "GroupBoxComponent").Enabled)
                 Assert.Contains("doesn't match current calculation", C(Of TextBox)(f, "TextBoxMessage").Text)
                 Assert.Contains("Original ", C(Of TextBox)(f, "TextBoxMessage").Text)
                 Assert.True(C(Of Panel)(f, "PanelMsgbox").Visible)
             End Sub)
    End Sub

    ''' <summary>Licensed: Demo fills and calculates; typed dimensions → OK → name, results and drawing; Recalculate
    ''' from the settings tab.</summary>
    Friend Shared Sub LicensedJob(main As MainForm1, code As String)
        Dim d = Data(code)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, code)
        ' Demo alone must give a name and results before the typed part is entered.
        Click(f, "ButtonDemo")
        Assert.NotEqual("", TextOf(f, "TextBoxlandName"))
        Assert.NotEqual("", TextOf(f, "txtX1"))
        Enter(f, d.Part1)
        Click(f, "ButtonOK")
        Assert.Equal(d.Name1, TextOf(f, "TextBoxlandName"))
        ' The land held by the Wizard module after OK must equal the library's stored land from
        ' the fourth field on.
        Assert.Equal(LibRow(d.Name1)(".Land").Split(";"c).Skip(3).ToArray(), Wizard.ZENVEREXLand.Split(";"c).Skip(3).ToArray())
        Assert.NotNull(OnUi(Function() C(Of PictureBox)(f, "PictureBoxViewer").Image))
        Dim z0 = TextOf(f, "txtZ1max")
        ' Turning on the settings with fab tolerance 0.40 must enable Calculate, and the new Z1max
        ' must exceed the first.
        OnUi(Sub()
                 C(Of CheckBox)(f, "CheckBoxSettings").Checked = True
                 C(Of TextBox)(f, "TextBoxFabTol").Text = "0.40"
             End Sub)
        Assert.True(OnUi(Function() C(Of Button)(f, "ButtonCalculate").Enabled))
        Click(f, "ButtonCalculate")
        Dim z1 = TextOf(f, "txtZ1max")
        Assert.True(CDbl(z1) > CDbl(z0), z0 & " -> " & z1)
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>Licensed: a non-numeric dimension gets the form's own message and nothing is calculated.</summary>
    Friend Shared Sub BadDimensionJob(main As MainForm1, code As String)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, code)
        Enter(f, Data(code).Part1)
        ' Part1 fills every box with valid values, then Lmin alone is made non-numeric, so the
        ' message must name exactly Lmin and no land name may be set.
        Enter(f, {"TextBoxLmin", "abc"})
        Click(f, "ButtonOK")
        Assert.Equal("Invalid entry for Lmin.", BoxText())
        Assert.Equal("", TextOf(f, "TextBoxlandName"))
    End Sub

    ''' <summary>Print: the setup dialog accepted, the datasheet pages render through a PreviewPrintController.</summary>
    Friend Shared Sub PrintJob(main As MainForm1, code As String)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, code)
        Enter(f, Data(code).Part1)
        Click(f, "ButtonOK")
        ' A PreviewPrintController keeps the rendered pages in memory, so their count can be read
        ' after printing.
        Dim preview As New PreviewPrintController()
        OnUi(Sub() C(Of PrintDocument)(f, "PrintDocument1").PrintController = preview)
        ' The queued handler accepts the print setup dialog with OK before toolbar button 0
        ' prints.
        DialogHandlers.Enqueue(Sub(dlg) dlg.DialogResult = DialogResult.OK)
        ClickFormToolbar(f, 0)
        Assert.Equal(2, preview.GetPreviewPageInfo().Length)
        Assert.Equal("", BoxText())
    End Sub

    ''' <summary>Web: the picked library part's On-Line-Link reaches MainForm1.WebLink.</summary>
    Friend Shared Sub WebJob(main As MainForm1, code As String)
        Dim d = Data(code)
        Dim f = Open(main, code)
        ' Before any search the Web button must be disabled.
        Assert.False(OnUi(Function() C(Of ToolBarButton)(f, "ToolBarButtonWeb").Enabled))
        ' The first part's value in the filter box picks it (the list's only row is loaded).
        Enter(f, {d.Filter(0), d.Part1(Array.IndexOf(d.Part1, d.Filter(0)) + 1)})
        Click(f, "ButtonSearch")
        ' Only Name1 may be listed, and the Web button is then enabled; button 3 must pass Link1
        ' to MainForm1.dataLink.
        Assert.Equal({d.Name1}, ListedNames(f))
        Assert.True(OnUi(Function() C(Of ToolBarButton)(f, "ToolBarButtonWeb").Enabled))
        ClickFormToolbar(f, 3)
        Assert.Equal(d.Link1, OnUi(Function() MainForm1.dataLink))
        ' Without a browser on this machine WebLink reports the link it could not open.
        If BoxText() <> "" Then Assert.Contains(d.Link1, BoxText())
    End Sub

    ''' <summary>Wizard: behind the librarian option the calculated pattern is handed on and MainForm1 opens the wizard.</summary>
    Friend Shared Sub WizardJob(main As MainForm1, code As String)
        Dim d = Data(code)
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 MainForm1.OptionLibrarian = True
             End Sub)
        Dim f = Open(main, code)
        ' The typed Part1 is calculated so there is a pattern to hand on; button 2 must open
        ' Wiz1_IO with the family code, Name1 and the library row's process.
        Enter(f, d.Part1)
        Click(f, "ButtonOK")
        Assert.True(OnUi(Function() C(Of ToolBarButton)(f, "ToolBarButtonWizard").Enabled))
        ClickFormToolbar(f, 2)
        Assert.Contains("Wiz1_IO", Dialogs)
        Assert.Equal(code, Wizard.W_Type)
        Assert.Equal(d.Name1, Wizard.DecalName)
        Assert.Equal(LibRow(d.Name1)(".Process"), Wizard.ZENVEREXProcess)
    End Sub

    ''' <summary>Preferences: the dialog (toolbar 5) saves "use my settings" and a Fab tolerance through WriteDat; the next
    ''' start reads them back and they change the calculation.</summary>
    Friend Shared Sub PrefJob(main As MainForm1, code As String, dialogType As Type, settingsBox As String, fabBox As String, datKey As String,
                       Optional rowCombo As String = Nothing, Optional row As Integer = 0)
        Dim d = Data(code)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = Open(main, code)
        Enter(f, d.Part1)
        Click(f, "ButtonOK")
        Dim z0 = TextOf(f, "txtZ1max")
        DialogHandlers.Enqueue(Sub(dlg)
                                   ' The row combo is set only when the caller names one; the
                                   ' settings box and fab tolerance 0.40 follow, then dialog
                                   ' toolbar button 1 saves before OK closes.
                                   If rowCombo IsNot Nothing Then C(Of ComboBox)(dlg, rowCombo).SelectedIndex = row
                                   C(Of CheckBox)(dlg, settingsBox).Checked = True
                                   C(Of TextBox)(dlg, fabBox).Text = "0.40"
                                   Dim bar = C(Of ToolBar)(dlg, "ToolBar1")
                                   GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic) _
                                       .Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(bar.Buttons(1))})
                                   dlg.DialogResult = DialogResult.OK
                               End Sub)
        ClickFormToolbar(f, 5)
        Assert.Contains(dialogType.Name, Dialogs)
        Dim folder = Directory.GetCurrentDirectory()
        ' First throws when default.dat has no line keyed datKey; the line must start with the
        ' settings flag 1 and hold the typed 0.40 as the field 400.
        Dim dat = File.ReadAllLines(Path.Combine(folder, "default.dat")).First(Function(l) l.StartsWith(datKey & "="))
        Assert.StartsWith(datKey & "=1;", dat)
        Assert.Contains(";400;", dat)
        ' The restart reads the same folder; reassigning main changes only this ByVal parameter,
        ' not the caller's field.
        main = StartProgram(folder)
        OnUi(Sub() MainForm1.OptionCalculator = True)
        f = Open(main, code)
        Enter(f, d.Part1)
        Click(f, "ButtonOK")
        OnUi(Sub()
                 ' After the restart the form must show the saved settings, and the calculation
                 ' with 0.40 must give a larger Z1max than the first run.
                 Assert.True(C(Of CheckBox)(f, "CheckBoxSettings").Checked)
                 Assert.Equal("0.40", C(Of TextBox)(f, "TextBoxFabTol").Text)
             End Sub)
        Assert.True(CDbl(TextOf(f, "txtZ1max")) > CDbl(z0))
        Assert.Equal("", BoxText())
    End Sub

End Class

''' <summary>The SO calculator (SOIC, SOD, SOJ, CFP) and its preference dialogs SOICPref and SOJPref.</summary>
Public Class SOTests
    Implements IDisposable

    ''' <summary>
    ''' One program per test, started in the constructor and stopped in Dispose.
    ''' </summary>
    Private ReadOnly main As MainForm1

    Public Sub New()
        main = StartProgram()
        ClearBoxes()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOD"), InlineData("SOJ"), InlineData("CFP")>
    Public Sub Viewer_lists_the_library_filters_previews_and_shows_the_part(code As String)
        DualJobs.ViewerJob(main, code)
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOD"), InlineData("SOJ"), InlineData("CFP")>
    Public Sub Search_hand_off_is_read_only_and_reports_a_land_difference(code As String)
        DualJobs.HandOffJob(main, code)
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOD"), InlineData("SOJ"), InlineData("CFP")>
    Public Sub Licensed_demo_typed_part_and_recalculation(code As String)
        DualJobs.LicensedJob(main, code)
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOD"), InlineData("SOJ"), InlineData("CFP")>
    Public Sub A_non_numeric_dimension_gets_the_form_message(code As String)
        DualJobs.BadDimensionJob(main, code)
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOD"), InlineData("SOJ"), InlineData("CFP")>
    Public Sub Print_renders_the_two_datasheet_pages(code As String)
        DualJobs.PrintJob(main, code)
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOD"), InlineData("SOJ"), InlineData("CFP")>
    Public Sub Web_link_of_the_picked_part_reaches_WebLink(code As String)
        DualJobs.WebJob(main, code)
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOD"), InlineData("SOJ"), InlineData("CFP")>
    Public Sub Wizard_button_hands_the_pattern_on(code As String)
        DualJobs.WizardJob(main, code)
    End Sub

    <Fact>
    Public Sub SOIC_preferences_are_saved_read_back_and_used()
        ' SOIC writes the SOGW100 line through SOICPref, with no row combo.
        DualJobs.PrefJob(main, "SOIC", GetType(SOICPref), "CheckBoxSOSettings", "TextBoxSOFabTol", "SOGW100")
    End Sub

    <Fact>
    Public Sub SOJ_preferences_are_saved_read_back_and_used()
        ' SOJ writes the SOJ127 line through SOJPref, with no row combo.
        DualJobs.PrefJob(main, "SOJ", GetType(SOJPref), "CheckBoxSOJSettings", "TextBoxSOJFabTol", "SOJ127")
    End Sub

    <Theory, InlineData("SOIC"), InlineData("SOJ")>
    Public Sub A_library_list_with_an_empty_entry_still_preselects_the_saved_library(code As String)
        ' The Library List button leaves the list so when it adds a library to an empty one.
        Dim libFile = OnUi(Function() If(code = "SOJ", MainForm1.SOJlib.Replace("SOJLib=", ""), MainForm1.SOlib.Replace("SOLib=", "")))
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 ' The session list starts with an empty entry before that path.
                 MainForm1.SessionLibFiles = "LibFile=;" & libFile
             End Sub)
        Dim f = DualJobs.Open(main, code)
        Assert.Equal(libFile, OnUi(Function() CStr(DualJobs.C(Of ComboBox)(f, "ComboBoxLibrary").SelectedItem)))
        ' The preference dialog preselects the same library.
        Dim prefLib As String = Nothing
        DialogHandlers.Enqueue(Sub(dlg)
                                   prefLib = CStr(DualJobs.C(Of ComboBox)(dlg, "ComboBoxLibrary").SelectedItem)
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        ' Toolbar 5 opens the preference dialog, whose library combo is read before the dialog is
        ' cancelled.
        DualJobs.ClickFormToolbar(f, 5)
        Assert.Equal(libFile, prefLib)
    End Sub

    <Fact>
    Public Sub A_listed_part_still_loads_after_Search_found_the_library_file_gone()
        Dim copy = Path.Combine(Directory.GetCurrentDirectory(), "Copy.plb")
        ' The copy is searched once and then deleted, so the second search finds its file gone and
        ' must report exactly that path.
        File.Copy(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb"), copy)
        OnUi(Sub()
                 MainForm1.SessionLibFiles = "LibFile=" & copy
                 MainForm1.SOlib = "SOLib=" & copy
             End Sub)
        Dim f = DualJobs.Open(main, "SOIC")
        DualJobs.Click(f, "ButtonSearch")
        File.Delete(copy)
        DualJobs.Click(f, "ButtonSearch")
        Assert.Equal("File not found:" & copy, BoxText())
        ' The list stays: picking the row that is not loaded loads it.
        Dim lv = OnUi(Function() DualJobs.C(Of ListView)(f, "ListView1"))
        ' The first row not selected is taken, then selected alone; it must still load, giving
        ' Lmax 6.20 for the 8-pin SOIC part and 10.65 for the other.
        Dim other = OnUi(Function() lv.Items.Cast(Of ListViewItem).First(Function(i) Not i.Selected).Index)
        Dim name = DualJobs.ListedNames(f)(other)
        OnUi(Sub()
                 lv.SelectedItems.Cast(Of ListViewItem).ToList().ForEach(Sub(i) i.Selected = False)
                 lv.Items(other).Selected = True
             End Sub)
        Assert.Equal(If(name = "SOIC127P600X175-8N", "6.20", "10.65"), DualJobs.TextOf(f, "TextBoxLmax"))
    End Sub

    <Fact>
    Public Sub A_record_shorter_than_the_header_reports_the_read_error()
        Dim lines = File.ReadAllLines(Path.Combine(Directory.GetCurrentDirectory(), "CAD Data", "SMN7351A.plb")).ToList()
        Dim soic = lines.First(Function(l) l.Contains(vbTab & "SOIC127P600X175-8N" & vbTab)).Split(vbTab(0))
        ' The first record holds only its component and process.
        lines.Insert(2, soic(0) & vbTab & soic(1))
        Dim shortLib = Path.Combine(Directory.GetCurrentDirectory(), "Short.plb")
        File.WriteAllLines(shortLib, lines)
        OnUi(Sub()
                 MainForm1.SessionLibFiles = "LibFile=" & shortLib
                 MainForm1.SOlib = "SOLib=" & shortLib
             End Sub)
        Dim f = DualJobs.Open(main, "SOIC")
        DualJobs.Click(f, "ButtonSearch")
        ' The read error must be reported and the search state undone: default cursor, progress
        ' bar hidden.
        Assert.StartsWith("Error reading file", BoxText())
        Assert.Equal(Cursors.Default, OnUi(Function() f.Cursor))
        Assert.False(OnUi(Function() DualJobs.C(Of ProgressBar)(f, "ProgressBar1").Visible))
    End Sub

    <Fact>
    Public Sub SOIC_preferences_keep_the_edits_when_saving_them_on_a_pitch_change_fails()
        OnUi(Sub() MainForm1.OptionCalculator = True)
        Dim f = DualJobs.Open(main, "SOIC")
        Dim pitch = -1
        Dim fab As String = Nothing
        ' The invalid abc makes the save on the pitch change fail, so the pitch must stay at 0 and
        ' the text keep abc; this form spells the field "Fab Tol." in its message.
        DialogHandlers.Enqueue(Sub(dlg)
                                   DualJobs.C(Of CheckBox)(dlg, "CheckBoxSOSettings").Checked = True
                                   DualJobs.C(Of TextBox)(dlg, "TextBoxSOFabTol").Text = "abc"
                                   ' "Save changes?" Yes: the save stops at the invalid field.
                                   Answers.Enqueue(MsgBoxResult.Yes)
                                   DualJobs.C(Of ComboBox)(dlg, "ComboBoxSOPitch").SelectedIndex = 1
                                   pitch = DualJobs.C(Of ComboBox)(dlg, "ComboBoxSOPitch").SelectedIndex
                                   fab = DualJobs.C(Of TextBox)(dlg, "TextBoxSOFabTol").Text
                                   ' Closing asks again: No drops the edits.
                                   Answers.Enqueue(MsgBoxResult.No)
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        DualJobs.ClickFormToolbar(f, 5)
        Assert.Contains("Invalid entry for Fab Tol.", BoxText())
        Assert.Equal(0, pitch)
        Assert.Equal("abc", fab)
    End Sub

    <Fact>
    Public Sub SOJ_preferences_show_the_saved_user_environment_again_after_edits_were_dropped()
        ' The profile's environment is the user's own (GenVar=T;U).
        OnUi(Sub()
                 MainForm1.OptionCalculator = True
                 MainForm1.GenVar(2) = "U"
             End Sub)
        Dim f = DualJobs.Open(main, "SOJ")
        Dim saved As String = Nothing
        Dim shown As String = Nothing
        ' The first opening records the saved toe goal and changes it to 0.99, dropped by No; the
        ' second opening must show the saved value again.
        DialogHandlers.Enqueue(Sub(dlg)
                                   saved = DualJobs.C(Of TextBox)(dlg, "TextBoxSOJToeGoal").Text
                                   DualJobs.C(Of TextBox)(dlg, "TextBoxSOJToeGoal").Text = "0.99"
                                   ' "Save changes?" No drops the edit.
                                   Answers.Enqueue(MsgBoxResult.No)
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        DualJobs.ClickFormToolbar(f, 5)
        DialogHandlers.Enqueue(Sub(dlg)
                                   shown = DualJobs.C(Of TextBox)(dlg, "TextBoxSOJToeGoal").Text
                                   dlg.DialogResult = DialogResult.Cancel
                               End Sub)
        DualJobs.ClickFormToolbar(f, 5)
        Assert.Equal(saved, shown)
    End Sub

    <Fact>
    Public Sub Power_Wizard_builds_a_CFP_part_without_a_tab_pad_after_verifying_a_SON_part_with_one()
        Dim folder = Directory.GetCurrentDirectory()
        Dim cad = Path.Combine(folder, "Rebuilt.plb")
        OnUi(Sub()
                 MainForm1.usrLibFiles = "LibFile=" & Path.Combine(folder, "CAD Data", "SMN7351A.plb")
                 MainForm1.ZENVEREXVersion = True
             End Sub)
        ' The master Search is opened, library index 1 picked and searched.
        ClickToolbar(main, 2)
        Dim s = FindChild(Of Search)(main)
        OnUi(Sub()
                 s.ComboBoxLibrary.SelectedIndex = 1
                 s.ButtonGo.PerformClick()
             End Sub)
        ' pick selects the rows whose fourth column equals name and deselects every other row.
        Dim pick = Sub(name As String) OnUi(Sub()
                                                For Each row As ListViewItem In s.ListView1.Items
                                                    row.Selected = (row.SubItems(3).Text = name)
                                                Next
                                            End Sub)
        ' Verify the SON part, then build the CFP part with the Power Wizard (F1).
        pick("SON50P300X310X80-11N")
        ' Toolbar 5 of Search verifies the selected SON part before the CFP part is picked.
        DualJobs.ClickFormToolbar(s, 5)
        pick("CFP127P1535X250-20N")
        DialogHandlers.Enqueue(Sub(f)
                                   Dim w = CType(f, Wiz1_IO)
                                   w.RadioButtonPadsAscii.Checked = True
                                   w.CheckBoxCAD.Checked = True
                                   w.TextBoxCADFile.Text = cad
                                   w.TextBoxPartName.Text = "rebuilt"
                                   w.TextBoxLibDir.Text = Path.Combine(folder, "Lib")
                                   ' The create click is posted with BeginInvoke, so it runs from
                                   ' the message loop after the handler has returned and the
                                   ' wizard is shown.
                                   w.BeginInvoke(New MethodInvoker(Sub() w.ButtonCreate.PerformClick()))
                               End Sub)
        OnUi(Sub()
                 ' F1 reaches the list through the protected OnKeyDown, which reflection calls.
                 GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(s.ListView1, New Object() {New KeyEventArgs(Keys.F1)})
                 Application.DoEvents()
             End Sub)
        ' Past the two header lines the rebuilt file must hold only the CFP part, read from its
        ' fourth column.
        Assert.Equal({"CFP127P1535X250-20N"}, File.ReadAllLines(cad).Skip(2).Select(Function(r) r.Split(vbTab(0))(3)).ToArray())
        ' Its part type has its 20 pins and no tab pad.
        Dim partType = File.ReadAllLines(Path.Combine(folder, "Plugins", "part.p")).First(Function(l) l.StartsWith("CFP127P1535X250-20N "))
        ' The last space-separated field of the part type line is the pin count, 20 here.
        Assert.Equal("20", partType.Split(" "c).Last())
    End Sub

End Class
