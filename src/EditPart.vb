''' <summary>
''' Shows one part's attributes as name/value rows in a list and lets the user add, rename,
''' re-value, remove and restore attributes through a context menu. The form reads from and writes
''' to shared arrays and flags on EditPLB. Load fills the list from the original columns. Each menu
''' action sets one mode flag and opens the inline edit panel, and OK applies the change according
''' to that flag. MouseDown records the cursor position that places the panel and enables the right
''' menu items. Closing writes edits back to EditPLB only when something changed and the user
''' chooses to save.
''' </summary>
Public Class EditPart

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Row index the menu and edit actions work on. It is updated by selection changes and
    ''' duplicate lookups, and Reset re-selects it.
    ''' </summary>
    Dim ListIndex As Integer
    Dim strAttrib As String
    Dim strValue As String
    ''' <summary>
    ''' Pointer coordinates from the last mouse-down on the list; only MouseY is used, as the
    ''' vertical position of the edit panel.
    ''' </summary>
    Dim MouseX As Integer
    Dim MouseY As Integer
    ''' <summary>
    ''' Mode flags: each menu handler sets exactly one of these to True, and OK uses them to decide
    ''' what the text box means.
    ''' </summary>
    Dim EditAttrib As Boolean
    Dim AddAttrib As Boolean
    Dim RestoreAttrib As Boolean
    Dim DeleteAttrib As Boolean
    Dim EditValue As Boolean
    ''' <summary>
    ''' Set whenever the list differs from what was loaded; Closing offers to save only when it is
    ''' True.
    ''' </summary>
    Dim EnableSave As Boolean
    ''' <summary>
    ''' Shared with the selection handler, where it also serves as the loop variable, so it keeps
    ''' the last selected item after the loop.
    ''' </summary>
    Dim LItem As ListViewItem
    Dim LItems As ListView.SelectedListViewItemCollection
    Dim NewColumn() As String
    Dim NewItem() As String
    Dim DupeExists As Boolean

    Private Sub EditPart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Panel1.Visible = False
        EnableSave = False
        ListView1.Items.Clear()
        'load with complete list of current attributes
        Dim i As Integer
        ' The loop runs to OriginalColumnCount inclusive, so that value is the last index, not the
        ' count; list row i therefore lines up with original column i, and later code depends on
        ' that.
        For i = 0 To EditPLB.OriginalColumnCount
            LItem = New ListViewItem
            LItem.Text = EditPLB.OriginalColumnLabels(i)
            ' A removed column shows the strRemoved marker in place of its value, and later code
            ' tests rows for removal by comparing against that same marker.
            If EditPLB.RemovedColumns(i) Then
                LItem.SubItems.Add(EditPLB.strRemoved)
            Else
                LItem.SubItems.Add(EditPLB.OriginalColumnItems(i))
            End If
            ListView1.Items.Add(LItem)
        Next
        ' Start on the first row; Reset needs at least one row to exist at ListIndex.
        ListIndex = 0
        Call Reset()

    End Sub

    ''' <summary>
    ''' Returns the form to its idle state after any edit, whether applied or cancelled: hides the
    ''' edit panel, re-enables the list and Done button, and re-selects the current row.
    ''' </summary>
    Sub Reset()

        'reset screen before an operation
        Panel1.Visible = False
        LabelCmd.Text = "Right-click on an item for edit menu."
        ListView1.Enabled = True
        ButtonDone.Enabled = True
        ' Re-selecting raises SelectedIndexChanged, which refreshes strAttrib, strValue and
        ' ListIndex from this row.
        ListView1.Items(ListIndex).Selected = True
        ListView1.Items(ListIndex).EnsureVisible()
        ListView1.Select()

    End Sub

    Private Sub EditPartClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'check for possible save before exiting
        Dim response As MsgBoxResult
        Panel1.Visible = False
        ' Without a change nothing is written back, and EditPLB.EnableSave keeps whatever value it
        ' had.
        If EnableSave = True Then
            response = MsgBox("Save changes?", MsgBoxStyle.YesNoCancel)
            If response = MsgBoxResult.Yes Then
                ' The row at LandColumn1 holds the land pattern name; an empty value cancels the
                ' close so the user can fill it in.
                If ListView1.Items(EditPLB.LandColumn1).SubItems(1).Text = "" Then
                    MsgBox("Part must contain a Land Pattern name.", MsgBoxStyle.Exclamation)
                    e.Cancel = True
                    ListView1.Items(EditPLB.LandColumn1).Selected = True
                    ListView1.Select()
                    Exit Sub
                End If
                'update part information in Original Column arrays
                Dim i As Integer
                For i = 0 To EditPLB.OriginalColumnCount
                    EditPLB.OriginalColumnLabels(i) = ListView1.Items(i).Text
                    EditPLB.OriginalColumnItems(i) = ListView1.Items(i).SubItems(1).Text
                    ' Each row still showing the removed marker is appended to
                    ' RemovedColumnLabels, which grows by one per such row, on top of any earlier
                    ' entries.
                    If ListView1.Items(i).SubItems(1).Text = EditPLB.strRemoved Then
                        EditPLB.RemovedColumnCount = EditPLB.RemovedColumnCount + 1
                        ReDim Preserve EditPLB.RemovedColumnLabels(EditPLB.RemovedColumnCount)
                        EditPLB.RemovedColumnLabels(EditPLB.RemovedColumnCount) = EditPLB.OriginalColumnLabels(i)
                    End If
                Next
                'update part information in New Column Arrays
                Dim j As Integer
                Dim k As Integer
                j = ListView1.Items.Count
                ' Rows past OriginalColumnCount are attributes added in this session. Example: 10
                ' original rows give OriginalColumnCount = 9; after adding 2 rows Count = 12, k =
                ' 11 and NewColumnCount = 2.
                k = j - 1  'a new attribute must be added for each part in file, need to get the total count of new attributes added
                If k > EditPLB.OriginalColumnCount - 1 Then
                    EditPLB.NewColumnCount = k - EditPLB.OriginalColumnCount
                    ' ReDim without Preserve discards any earlier new-column data; the arrays are
                    ' rebuilt from the list each time.
                    ReDim EditPLB.NewColumnLabels(EditPLB.NewColumnCount)
                    ReDim EditPLB.NewColumnItems(EditPLB.NewColumnCount)
                End If
                Dim m As Integer = 0
                ' Copies only the added rows into the New arrays starting at slot 0; in the
                ' example, rows 10 and 11 go to slots 0 and 1.
                For i = EditPLB.OriginalColumnCount + 1 To ListView1.Items.Count - 1
                    EditPLB.NewColumnLabels(m) = ListView1.Items(i).Text
                    EditPLB.NewColumnItems(m) = ListView1.Items(i).SubItems(1).Text
                    m = m + 1
                Next
                ' Tells the owner that edits are ready to save; this form does not write any file
                ' itself.
                EditPLB.EnableSave = True
            ElseIf response = MsgBoxResult.Cancel Then
                ' Cancel keeps the form open, while No closes it without touching EditPLB.
                e.Cancel = True
                ListView1.Items(ListIndex).Selected = True
                ListView1.Select()
            End If

        End If
    End Sub

    ''' <summary>
    ''' A double-click opens value editing for the current row, the same as the Edit Value menu
    ''' item.
    ''' </summary>
    Private Sub ListView1_DblClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

        Call AddValue()

    End Sub

    ''' <summary>
    ''' Enter on the list closes the form, which still passes through the save prompt in Closing.
    ''' </summary>
    Private Sub Listview1_Return(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.Close()
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        'get attribute name for selected attribute
        LItems = ListView1.SelectedItems
        ' The empty loop leaves LItem on the last selected item; with nothing selected, LItem
        ' keeps the previous row, so strAttrib and strValue do not change.
        For Each LItem In LItems
        Next
        strAttrib = LItem.SubItems(0).Text
        strValue = LItem.SubItems(1).Text
        TextBox1.Text = ""
        'get index value for selected part
        Dim i As Integer
        ' Finds the row index by matching the name; names are kept unique without regard to case
        ' by OK, so the first match is the selected row.
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items(i).SubItems(0).Text = strAttrib Then
                ListIndex = i
                Exit For
            End If
        Next

    End Sub


    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown

        ' The mouse-down runs before the context menu opens, so the menu items are enabled here to
        ' fit the current row.
        MouseX = e.X
        MouseY = e.Y
        Panel1.Visible = False
        If ListView1.Items.Count > 0 Then
            ListView1.Items(ListIndex).Selected = True
            ListView1.Select()
            ' A removed row only offers Restore; any other row offers edit and delete but not
            ' Restore.
            If ListView1.Items(ListIndex).SubItems(1).Text = EditPLB.strRemoved Then
                MenuItemRestore.Enabled = True
                MenuItemEditAttrib.Enabled = False
                MenuItemDeleteAttrib.Enabled = False
                MenuItemEditValue.Enabled = False
            Else
                MenuItemRestore.Enabled = False
                MenuItemEditAttrib.Enabled = True
                MenuItemDeleteAttrib.Enabled = True
                MenuItemEditValue.Enabled = True
            End If
        Else
            MenuItemEditAttrib.Enabled = False
            MenuItemDeleteAttrib.Enabled = False
            MenuItemEditValue.Enabled = False
            MenuItemRestore.Enabled = False
        End If

    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        Call OK()

    End Sub

    Private Sub TextBox1_Return(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        If e.KeyCode = Keys.Enter Then
            Call OK()
        End If

    End Sub

    ''' <summary>
    ''' Applies the text box content according to whichever mode flag the last menu action set;
    ''' every path ends in Reset.
    ''' </summary>
    Sub OK()

        'user has pressed OK button

        Dim DupeExists As Boolean = False
        Dim i As Integer
        If AddAttrib = True Then
            'new attributes is being added
            If TextBox1.Text = "" Then
                Call Reset()
                Exit Sub
            End If
            For i = 0 To ListView1.Items.Count - 1

                ' Names compare without regard to case, so "Value" matches an existing "VALUE".
                If ListView1.Items(i).Text.ToUpper = TextBox1.Text.ToUpper Then
                    ListIndex = i
                    DupeExists = True
                    Exit For
                End If
            Next
            If DupeExists = True Then
                ' Typing the name of a removed attribute offers to restore it instead of adding a
                ' second row with that name.
                If ListView1.Items(ListIndex).SubItems(1).Text = EditPLB.strRemoved Then
                    Dim response As MsgBoxResult = MsgBox("That attribute has been removed." & ControlChars.CrLf & "Would you like to restore it?", MsgBoxStyle.YesNo)
                    If response = MsgBoxResult.Yes Then 'restore attribute
                        ListView1.Items(ListIndex).BackColor = System.Drawing.SystemColors.Window
                        ListView1.Items(ListIndex).ForeColor = System.Drawing.SystemColors.WindowText
                        ' The restored value is taken from OriginalColumnItems at the same index,
                        ' which relies on list rows lining up with the original columns.
                        ListView1.Items(ListIndex).SubItems(1).Text = EditPLB.OriginalColumnItems(ListIndex)
                        strAttrib = ListView1.Items(ListIndex).Text
                        strValue = ListView1.Items(ListIndex).SubItems(1).Text
                        EditPLB.RestoredColumns(ListIndex) = True
                        EnableSave = True
                        Call Reset()
                    ElseIf response = MsgBoxResult.No Then
                        Call Reset()
                    End If
                Else
                    MsgBox("Attribute already exists", MsgBoxStyle.Exclamation)
                    Call Reset()
                End If
            Else
                'new attribute
                Dim LItem As ListViewItem
                LItem = New ListViewItem
                LItem.Text = TextBox1.Text
                LItem.SubItems.Add("")
                LItem.Selected = True
                ListView1.Items.Add(LItem)
                ListIndex = ListView1.Items.Count - 1
                ListView1.Items(ListIndex).EnsureVisible()
                ListView1.Select()
                strAttrib = TextBox1.Text
                Call Reset()
                EnableSave = True
            End If
        ElseIf EditAttrib = True Then
            'check to see if attribute name has been modified
            If strAttrib = TextBox1.Text Or TextBox1.Text = "" Then
                Call Reset()
                Exit Sub
            End If
            'check for duplicate attribute
            For i = 0 To ListView1.Items.Count - 1
                ' Skipping the row being renamed lets its own name differ only by case; a clash
                ' with any other row moves the selection to that row.
                If i <> ListIndex AndAlso ListView1.Items(i).Text.ToUpper = TextBox1.Text.ToUpper Then
                    ListIndex = i
                    MsgBox("Attribute already exists", MsgBoxStyle.Exclamation)
                    Call Reset()
                    Exit Sub
                End If
            Next
            'no dupe exists
            strAttrib = TextBox1.Text
            ListView1.Items(ListIndex).Text = strAttrib
            Call Reset()
            EnableSave = True
        ElseIf EditValue = True Then
            'check to see if attribute value has been modified
            If strValue = TextBox1.Text Then
                Call Reset()
                Exit Sub
            End If
            'check for duplicate land pattern in current library'
            If EditPLB.PlbFileName.ToUpper.EndsWith("XRF") = False And strAttrib.ToUpper = "LAND PATTERN" Then
                For i = 0 To EditPLB.NumberOfParts1
                    If TextBox1.Text.ToUpper = EditPLB.LandNames(i).ToUpper Then
                        MsgBox(TextBox1.Text & " exists in current library", MsgBoxStyle.Exclamation)
                        ' Resets the text box to the old value so the list row stays unchanged.
                        TextBox1.Text = strValue
                        Call Reset()
                        Exit Sub
                    End If
                Next
            End If
            'attribute has been changed
            strValue = TextBox1.Text
            ListView1.Items(ListIndex).SubItems(1).Text = TextBox1.Text
            Call Reset()
            EnableSave = True
        End If

    End Sub

    ''' <summary>
    ''' A second KeyDown handler on the same text box; Escape abandons the edit without applying
    ''' anything.
    ''' </summary>
    Private Sub CancelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        If e.KeyCode = Keys.Escape Then
            Call Reset()
        End If

    End Sub

    Private Sub MenuItemAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAdd.Click

        'add new attribute
        LabelCmd.Text = "Enter a name for new Attribute ('Esc' to stop editing)."
        AddAttrib = True
        EditAttrib = False
        DeleteAttrib = False
        RestoreAttrib = False
        EditValue = False

        Dim OffsetY As Integer = TextBox1.Height
        Dim OffsetX As Integer = ButtonOk.Width
        Dim OffsetXX As Integer = ListView1.Left
        ' The panel covers the name column plus room for the OK button, at the height of the last
        ' mouse click.
        Panel1.Size = New Size(ListView1.Columns(0).Width + OffsetX, OffsetY)
        Panel1.Location = New System.Drawing.Point(OffsetXX, MouseY)
        Panel1.Visible = True

        ' The list and the Done button stay disabled while the panel is open, so the selection and
        ' ListIndex cannot change mid-edit.
        ListView1.Enabled = False
        ButtonDone.Enabled = False

        TextBox1.Text = ""
        TextBox1.Select()

    End Sub

    Private Sub MenuItemEditAttrib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEditAttrib.Click

        'edit attribute name
        'make sure not editing a required attribute
        Dim required As Boolean = False
        Dim attribname As String
        ' Names are compared in upper case, so any casing of these four names is blocked from
        ' renaming.
        If ListView1.Items(ListIndex).Text.ToUpper = "LAND PATTERN" Then
            required = True
            attribname = "Land Pattern"
        ElseIf ListView1.Items(ListIndex).Text.ToUpper = ".COMPONENT" Then
            required = True
            attribname = ".Component"
        ElseIf ListView1.Items(ListIndex).Text.ToUpper = ".PROCESS" Then
            required = True
            attribname = ".Process"
        ElseIf ListView1.Items(ListIndex).Text.ToUpper = "ON-LINE-LINK" Then
            required = True
            attribname = "On-Line-Link"
        End If
        If required Then
            MsgBox("Attribute '" & attribname & "' can not be changed", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        LabelCmd.Text = "Enter the new name for Attribute ('Esc' to stop editing)."
        AddAttrib = False
        EditAttrib = True
        DeleteAttrib = False
        RestoreAttrib = False
        EditValue = False

        Dim OffsetY As Integer = TextBox1.Height
        Dim OffsetX As Integer
        Dim OffsetXX As Integer = ListView1.Left
        OffsetX = ButtonOk.Width
        ' Prefills the current name; OK treats an unchanged name as a cancel.
        TextBox1.Text = strAttrib
        Panel1.Size = New Size(ListView1.Columns(0).Width + OffsetX, OffsetY)
        Panel1.Location = New System.Drawing.Point(OffsetXX, MouseY)
        Panel1.Visible = True

        ListView1.Enabled = False
        ButtonDone.Enabled = False

        TextBox1.SelectAll()
        TextBox1.Select()

    End Sub

    Private Sub MenuItemDeleteAttrib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDeleteAttrib.Click

        ' Only Land Pattern is protected from deletion; the other required names can be removed.
        If ListView1.Items(ListIndex).Text.ToUpper = "LAND PATTERN" Then
            MsgBox("Attribute 'Land Pattern' can not be deleted", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        LabelCmd.Text = "Remove Attribute " & strAttrib & " from library."

        Dim response As MsgBoxResult
        response = MsgBox("Removing this Attribute will cause it to be removed from all parts in this Library!" & ControlChars.CrLf & "Do you want to proceed?", MsgBoxStyle.YesNo)
        If response = MsgBoxResult.Yes Then
            'remove the attribute from all parts in this library
            ListView1.Items(ListIndex).BackColor = System.Drawing.SystemColors.InactiveCaption
            ListView1.Items(ListIndex).ForeColor = System.Drawing.SystemColors.InactiveCaptionText
            ListView1.Items(ListIndex).SubItems(1).Text = EditPLB.strRemoved
            ' Clears any earlier restore flag at this index in the shared RestoredColumns array.
            EditPLB.RestoredColumns(ListIndex) = False
            LabelCmd.Text = "Right-click on an item for edit menu."
            ListView1.Items(ListIndex).Selected = False
            EnableSave = True
        ElseIf response = MsgBoxResult.No Then
            ListView1.Items(ListIndex).Selected = True
            ListView1.Select()
        End If


    End Sub

    Private Sub MenuItemRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRestore.Click

        'restore removed attribute
        ListView1.Items(ListIndex).BackColor = System.Drawing.SystemColors.Window
        ListView1.Items(ListIndex).ForeColor = System.Drawing.SystemColors.WindowText
        'restore from original array
        ListView1.Items(ListIndex).SubItems(1).Text = EditPLB.OriginalColumnItems(ListIndex)
        EditPLB.RestoredColumns(ListIndex) = True
        strAttrib = ListView1.Items(ListIndex).Text
        strValue = ListView1.Items(ListIndex).SubItems(1).Text
        EnableSave = True
        Call Reset()

    End Sub

    Private Sub MenuItemEditValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEditValue.Click

        Call AddValue()

    End Sub

    ''' <summary>
    ''' Opens the edit panel over the value column, used both by the menu item and by a
    ''' double-click.
    ''' </summary>
    Sub AddValue()

        If ListView1.Items(ListIndex).SubItems(1).Text = EditPLB.strRemoved Then
            MsgBox("Can't edit a removed attribute. Use 'Edit Attribute' to restore this item", MsgBoxStyle.Information)
            Exit Sub
        End If

        LabelCmd.Text = "Enter new Value for Attribute " & strAttrib & " ('Esc' to stop editing)."
        AddAttrib = False
        EditAttrib = False
        DeleteAttrib = False
        RestoreAttrib = False
        EditValue = True

        Dim OffsetY As Integer = TextBox1.Height
        Dim OffsetX As Integer = ButtonOk.Width
        ' Shifts the panel right by the width of the name column so it covers the value column.
        Dim OffsetXX As Integer = ListView1.Left + ListView1.Columns(0).Width
        TextBox1.Text = strValue
        Panel1.Size = New Size(ListView1.Columns(1).Width + OffsetX, OffsetY)
        Panel1.Location = New System.Drawing.Point(OffsetXX, MouseY)
        Panel1.Visible = True

        ListView1.Enabled = False
        ButtonDone.Enabled = False

        TextBox1.SelectAll()
        TextBox1.Select()


    End Sub

    Private Sub ButtonDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDone.Click

        ' Closing runs the save prompt in Closing before the form goes away.
        Me.Close()

    End Sub


End Class
