Imports System.Reflection

''' <summary>The library editor (main toolbar 3, behind the librarian licence option) with its part editor.</summary>
Public Class EditPLBTests
    Implements IDisposable

    Private ReadOnly main As MainForm1
    Private ReadOnly folder As String
    Private ReadOnly libPath As String

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test starts the program afresh and
    ''' rewrites Edit.plb with the same two parts before anything is opened.
    ''' </summary>
    Public Sub New()
        main = StartProgram()
        folder = Directory.GetCurrentDirectory()
        libPath = Path.Combine(folder, "Edit.plb")
        ' The layout is a title line, a tab-separated header row, then one row per part; the Land
        ' Pattern is the fourth cell (index 3), which is what the tests read back as SubItems(3).
        File.WriteAllText(libPath, String.Join(vbCrLf,
            "PrivaRio V4 text Libfile",
            ".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab & "Land Pattern" & vbTab & "Description" & vbTab & "On-Line-Link",
            "c1" & vbTab & "p1" & vbTab & "l1" & vbTab & "RESC1608X55N" & vbTab & "Resistor" & vbTab & "http://example.com/r",
            "c2" & vbTab & "p2" & vbTab & "l2" & vbTab & "CAPC2012X90N" & vbTab & "Capacitor" & vbTab & "") & vbCrLf)
        ' The editor sits behind the librarian option, so both the option and the main toolbar
        ' button are switched on, and the user library list is pointed at this file alone.
        OnUi(Sub()
                 MainForm1.OptionLibrarian = True
                 main.ToolBarButtonEditPLB.Enabled = True
                 MainForm1.usrLibFiles = "LibFile=" & libPath
             End Sub)
        ClearBoxes()
    End Sub

    ''' <summary>
    ''' Closes the program after each test so no window or static state carries into the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        StopProgram()
    End Sub

    ''' <summary>
    ''' Main toolbar 3 opens the editor as an MDI child. The tests rely on library index 1 being the
    ''' single file named in usrLibFiles.
    ''' </summary>
    Private Function OpenLibrary() As EditPLB
        ClickToolbar(main, 3)
        Dim ed = FindChild(Of EditPLB)(main)
        OnUi(Sub() ed.ComboBoxLibrary.SelectedIndex = 1)
        Return ed
    End Function

    ''' <summary>
    ''' Calls a protected On... method by reflection. The method is looked up by e's runtime type,
    ''' so it must match the parameter exactly (KeyEventArgs for OnKeyDown, EventArgs for
    ''' OnDoubleClick). The inner exception is rethrown with its own stack trace, and DoEvents lets
    ''' queued messages run.
    ''' </summary>
    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        Dim m = target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public,
                                           Nothing, {e.GetType()}, Nothing)
        Try
            m.Invoke(target, {e})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the toolbar's ButtonClick handling for button index, as a user click would.
    ''' </summary>
    Private Shared Sub ClickBar(bar As ToolBar, index As Integer)
        Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(index)))
    End Sub

    ' In EditPart: pick a row, choose a menu entry and, for the entries that ask for text, enter it (Enter = OK).
    Private Shared Sub EditRow(ep As EditPart, row As Integer, item As MenuItem, Optional text As String = Nothing)
        ep.ListView1.Items(row).Selected = True
        item.PerformClick()
        If text IsNot Nothing Then
            ep.TextBox1.Text = text
            ' Enter in the text box stands for OK, so the typed text is applied at once.
            Raise(ep.TextBox1, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        End If
    End Sub

    ''' <summary>
    ''' Null until a work action fails; the work runs inside the dialog's message loop, so its
    ''' exception is held here rather than raised there.
    ''' </summary>
    Private handlerError As Exception

    ' Works in the next EditPart shown, then closes it as Done does (a failure is kept for the test to throw).
    ' The work runs after the dialog watcher's tick (BeginInvoke), so the message boxes it raises are answered.
    Private Sub OnEditPart(work As Action(Of EditPart))
        ' Close sits in Finally, so the dialog always ends and the call that showed it returns,
        ' even when work throws.
        DialogHandlers.Enqueue(Sub(f)
                                   Dim ep = CType(f, EditPart)
                                   ep.BeginInvoke(New MethodInvoker(Sub()
                                                                        Try
                                                                            work(ep)
                                                                        Catch ex As Exception
                                                                            handlerError = ex
                                                                        Finally
                                                                            ep.Close()
                                                                        End Try
                                                                    End Sub))
                               End Sub)
    End Sub

    ''' <summary>
    ''' The original exception is kept as the inner exception, with an "In EditPart:" prefix.
    ''' </summary>
    Private Sub ThrowHandlerError()
        If handlerError IsNot Nothing Then Throw New Exception("In EditPart: " & handlerError.Message, handlerError)
    End Sub

    <Fact>
    Public Sub Opening_a_library_lists_its_parts()
        Dim ed = OpenLibrary()
        OnUi(Sub()
                 Assert.Equal(2, ed.ListView1.Items.Count)
                 Assert.Equal("CAPC2012X90N", ed.ListView1.Items(1).SubItems(3).Text)
                 Assert.Equal("Parts in library: 2", ed.LabelNoParts.Text)
             End Sub)
        ' LandNames holds the Land Pattern cells in file order.
        Assert.Equal({"RESC1608X55N", "CAPC2012X90N"}, EditPLB.LandNames)
    End Sub

    <Fact>
    Public Sub Maximized_the_editor_shows_Add_File_the_part_count_and_the_list_inside_its_window()
        Dim ed = OpenLibrary()
        ' Pump lets the maximized layout settle before the edges are measured. Each right edge
        ' from 1 to the client width means the control lies inside the window.
        Pump()
        OnUi(Sub()
                 Assert.Equal(FormWindowState.Maximized, ed.WindowState)
                 Assert.InRange(ed.ButtonlibList.Right, 1, ed.ClientSize.Width)
                 Assert.InRange(ed.LabelNoParts.Right, 1, ed.ClientSize.Width)
                 Assert.InRange(ed.ListView1.Right, 1, ed.ClientSize.Width)
             End Sub)
    End Sub

    <Fact>
    Public Sub Editing_a_part_rewrites_the_file_with_the_change_for_every_part()
        Dim ed = OpenLibrary()
        OnEditPart(Sub(ep)
                                   ' Rows follow the columns: 4 is Description, 5 On-Line-Link, 2
                                   ' .Land. Vendor is added at row 6, after the last row, even
                                   ' though row 0 is picked. Deleting rows 5 and 2 and restoring
                                   ' row 2 leaves only On-Line-Link removed.
                                   EditRow(ep, 4, ep.MenuItemEditValue, "Thick film resistor")
                                   EditRow(ep, 4, ep.MenuItemEditAttrib, "Details")
                                   EditRow(ep, 0, ep.MenuItemAdd, "Vendor")
                                   EditRow(ep, 6, ep.MenuItemEditValue, "Acme")
                                   EditRow(ep, 5, ep.MenuItemDeleteAttrib)
                                   EditRow(ep, 2, ep.MenuItemDeleteAttrib)
                                   EditRow(ep, 2, ep.MenuItemRestore)
                   End Sub)
        ' Yes to both deletions and to "Save changes?".
        Answers.Enqueue(MsgBoxResult.Yes)
        Answers.Enqueue(MsgBoxResult.Yes)
        Answers.Enqueue(MsgBoxResult.Yes)
        ' A double-click on part row 0 opens EditPart for that part.
        OnUi(Sub()
                 ed.ListView1.Items(0).Selected = True
                 Raise(ed.ListView1, "OnDoubleClick", EventArgs.Empty)
             End Sub)
        ThrowHandlerError()
        Assert.Equal({"EditPart"}, Dialogs)
        ' Every row follows the new columns: c1 gets both edited values, and c2 keeps Capacitor
        ' under Details with an empty Vendor cell.
        Assert.Equal({"PrivaRio V4 text Libfile",
                      ".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab & "Land Pattern" & vbTab & "Details" & vbTab & "Vendor",
                      "c1" & vbTab & "p1" & vbTab & "l1" & vbTab & "RESC1608X55N" & vbTab & "Thick film resistor" & vbTab & "Acme",
                      "c2" & vbTab & "p2" & vbTab & "l2" & vbTab & "CAPC2012X90N" & vbTab & "Capacitor" & vbTab & ""},
                     File.ReadAllText(libPath).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
        ' The renamed attribute also renames the editor's list column.
        OnUi(Sub() Assert.Equal("Details", ed.ListView1.Columns(4).Text))
    End Sub

    <Fact>
    Public Sub A_land_pattern_another_part_uses_is_refused()
        Dim before = File.ReadAllText(libPath)
        Dim ed = OpenLibrary()
        OnEditPart(Sub(ep)
                                   ' Row 3 is the Land Pattern. The lower-case value is still
                                   ' refused because the other part holds CAPC2012X90N, so the
                                   ' check ignores case.
                                   EditRow(ep, 3, ep.MenuItemEditValue, "capc2012x90n")
                   End Sub)
        OnUi(Sub()
                 ed.ListView1.Items(0).Selected = True
                 ' Toolbar button 0 opens EditPart for the selected part, as a double-click does.
                 ClickBar(ed.ToolBar1, 0)
             End Sub)
        ThrowHandlerError()
        Assert.Equal("capc2012x90n exists in current library", BoxText())
        ' The refused edit leaves the file byte-for-byte unchanged.
        Assert.Equal(before, File.ReadAllText(libPath))
    End Sub

    <Fact>
    Public Sub The_On_Line_Link_attribute_can_not_be_renamed()
        Dim ed = OpenLibrary()
        OnEditPart(Sub(ep)
                                   ' No text is passed: the rename is refused at the menu click
                                   ' itself.
                                   EditRow(ep, 5, ep.MenuItemEditAttrib)
                   End Sub)
        OnUi(Sub()
                 ed.ListView1.Items(0).Selected = True
                 ClickBar(ed.ToolBar1, 0)
             End Sub)
        ThrowHandlerError()
        Assert.Equal("Attribute 'On-Line-Link' can not be changed", BoxText())
    End Sub

    <Fact>
    Public Sub View_opens_the_part_read_only_and_returns_web_link_and_preferences_reach_the_main_window()
        Dim shipped = Path.Combine(folder, "CAD Data", "SMN7351A.plb")
        ' Set before the editor opens, so index 1 now selects the shipped library.
        OnUi(Sub() MainForm1.usrLibFiles = "LibFile=" & shipped)
        Dim ed = OpenLibrary()
        Dim calc As Form = Nothing
        OnUi(Sub()
                 Dim row = ed.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(3).Text = "SOIC127P600X175-8N")
                 row.Selected = True
                 ' Toolbar 1 (View) opens the SO calculator with this part's land name, and
                 ' InputFromSearch stays False.
                 ClickBar(ed.ToolBar1, 1)
                 calc = main.MdiChildren.OfType(Of SO)().FirstOrDefault()
                 Assert.NotNull(calc)
                 Assert.Equal("SOIC127P600X175-8N", MainForm1.LandName)
                 Assert.False(MainForm1.InputFromSearch)
                 calc.Close()
                 Application.DoEvents()
                 ' Closing the calculator makes the editor the active child again.
                 Assert.Same(ed, main.ActiveMdiChild)
                 ClickBar(ed.ToolBar1, 2)
                 ' Toolbar 2 hands the picked row's On-Line-Link to MainForm1, and toolbar 4 opens
                 ' the SearchPref dialog.
                 Assert.Equal("http://www.example.com/parts/soic8", MainForm1.dataLink)
                 ClickBar(ed.ToolBar1, 4)
             End Sub)
        Assert.Contains("SearchPref", Dialogs)
    End Sub

End Class
