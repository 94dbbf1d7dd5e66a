' Runs the attribute-list editor and input checks of a wizard form. Shared fields carry the chosen
' row between handlers: selection fills strAttrib, strValue and ListIndex, and MouseDown records
' MouseY. A context-menu handler then sets one mode flag (AddAttrib, EditAttrib or EditValue),
' moves Panel1 with TextBox1 to the clicked height and disables the list. Enter or the OK button
' commits the edit through OK, and Escape abandons it; both paths end in ResetList. Other handlers
' switch the library-name panel and the draw-setting values. CheckInputs checks the input controls
' in a fixed order, stops at the first failure and sets InputOK True only when every check passes.
Partial Public Class Wiz1_IO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows named COMPONENT, PROCESS or LAND, in any case, can never be checked, because overriding
    ''' e.NewValue cancels the pending check. The clicked row is still selected, so
    ''' SelectedIndexChanged loads it for editing.
    ''' </summary>
    Private Sub ListView1_ItemCheck(ByVal sender As Object, _
          ByVal e As System.Windows.Forms.ItemCheckEventArgs) _
          Handles ListView1.ItemCheck

        Dim strUPC As String = ListView1.Items(e.Index).Text.ToUpper

        ' The match is exact after upper-casing, so a row such as "Land Pattern" can still be
        ' checked.
        If strUPC = "COMPONENT" Or strUPC = "PROCESS" Or strUPC = "LAND" Then
            e.NewValue = CheckState.Unchecked   ' cancel selection
        End If

        ' Selecting here raises SelectedIndexChanged, which copies this row's name and value into
        ' strAttrib and strValue.
        ListView1.Items(e.Index).Selected = True

    End Sub

    ''' <summary>
    ''' Loads the last selected row into strAttrib and strValue and points ListIndex at it, so the
    ''' edit menu items and OK all work on that row.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim intSelectCount As Integer = 0
        Dim ListItem As ListViewItem

        ' get number of items, the last one is kept to edit
        For Each ListItem In ListView1.SelectedItems
            ' After the loop ListItem holds the last selected item, or Nothing when the selection
            ' is empty.
            intSelectCount += 1
        Next

        ' Selection changes that clear the selection arrive with no items, and ListItem would be
        ' Nothing below.
        If intSelectCount = 0 Then Exit Sub

        strAttrib = ListItem.SubItems(0).Text
        ' SubItems(1) must exist; rows added in OK get a blank value subitem for this reason.
        strValue = ListItem.SubItems(1).Text

        ' reset index to position to attribute value
        For intSelectCount = 0 To ListView1.Items.Count - 1
            If strAttrib = ListView1.Items(intSelectCount).Text Then
                ListIndex = intSelectCount
                Exit For
            End If
        Next

        ' Clears text left from an earlier edit so it is not shown for the new row.
        TextBox1.Text = ""

    End Sub

    ''' <summary>
    ''' The recorded Y position is later used by EditListSize and the add and rename handlers to
    ''' place the edit panel level with the click. Any open edit panel is hidden.
    ''' </summary>
    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown
        MouseX = e.X
        MouseY = e.Y

        Panel1.Visible = False

        If ListView1.Items.Count > 0 Then
            ' Reselects the row remembered in ListIndex, so the menu acts on it; ListIndex must be
            ' a valid row index here.
            ListView1.Items(ListIndex).Selected = True
            ListView1.Select()
            ' Editing is offered only when the list has rows; an empty list leaves only Add
            ' usable.
            MenuItemEditAttrib.Enabled = True
            MenuItemEditValue.Enabled = True
        Else
            MenuItemEditAttrib.Enabled = False
            MenuItemEditValue.Enabled = False
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Keeps CheckBox1 checked. Unchecking sets it back, which raises this event once more with
        ' no further change.
        CheckBox1.Checked = True
    End Sub
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        OK()
    End Sub

    ''' <summary>
    ''' TextBox1.KeyDown is also handled by CancelEdit, so every key passes through both handlers:
    ''' Enter commits and Escape abandons.
    ''' </summary>
    Private Sub TextBox1_Return(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then OK()
    End Sub
    ''' <summary>
    ''' Commits the edit chosen by the mode flags that a menu handler set. Exits with no change
    ''' leave MainForm1.NewPart as it was; these are empty input, an unchanged name or value, a
    ''' rename clash and a library clash. It is cleared on a successful add, rename or value change,
    ''' on a duplicate add, and when no mode flag is set.
    ''' </summary>
    Sub OK()

        Dim NewItem As ListViewItem
        Dim bMatch As Boolean = False
        Dim index As Integer

        If AddAttrib Then
            If TextBox1.Text = "" Then
                ResetList()
                Exit Sub
            End If
            ' search for match
            For index = 0 To ListView1.Items.Count - 1
                ' The duplicate test ignores case, so adding "value" when "Value" exists is
                ' refused.
                If ListView1.Items(index).Text.ToUpper = TextBox1.Text.ToUpper Then
                    ' ListIndex moves to the existing row, so later edits target the attribute
                    ' that was already there.
                    ListIndex = index
                    bMatch = True
                    Exit For
                End If
            Next

            If bMatch Then
                MsgBox("Attribute already exists", MsgBoxStyle.Exclamation)
                ResetList()
            Else
                ' add new one
                NewItem = New ListViewItem

                ' set text
                NewItem.Text = TextBox1.Text

                ' add blank value
                NewItem.SubItems.Add("")

                ' select item
                NewItem.Selected = True

                ' add to listview
                ListView1.Items.Add(NewItem)

                ' set list index to last item
                ListIndex = ListView1.Items.Count - 1

                ' scroll down
                ListView1.Items(ListIndex).EnsureVisible()
                ListView1.Select()

                ' set attribute as last element in list (replace blank value)
                strAttrib = TextBox1.Text

                'reset
                ResetList()
            End If

        ElseIf EditAttrib Then
            ' Rename is abandoned when the text is empty or exactly equals the current name.
            If strAttrib = TextBox1.Text Or TextBox1.Text = "" Then
                ResetList()
                Exit Sub
            End If

            ' search for match
            For index = 0 To ListView1.Items.Count - 1
                ' Skipping the row being renamed lets a case-only rename through, for example
                ' "Value" to "VALUE". Any other row with the same name ignoring case blocks it.
                If index <> ListIndex AndAlso ListView1.Items(index).Text.ToUpper = TextBox1.Text.ToUpper Then
                    ' On a clash ListIndex moves to the row that already has the name.
                    ListIndex = index
                    MsgBox("Attribute already exists", MsgBoxStyle.Exclamation)
                    ResetList()
                    Exit Sub
                End If
            Next

            strAttrib = TextBox1.Text
            ' Only the name column changes; the row's value is kept.
            ListView1.Items(ListIndex).Text = strAttrib
            ResetList()

        ElseIf EditValue Then
            ' An unchanged value is abandoned without touching the row.
            If strValue = TextBox1.Text Then
                ResetList()
                Exit Sub
            ElseIf strAttrib.ToUpper = "LAND PATTERN" Then ' warn if pattern already exists in library)
                ' The loop bound is inclusive, so LandNames must hold at least NumberOfParts1 + 1
                ' entries.
                For index = 0 To EditPLB.NumberOfParts1
                    If TextBox1.Text.ToUpper = EditPLB.LandNames(index).ToUpper Then
                        MsgBox(TextBox1.Text & " exists in current library", MsgBoxStyle.Exclamation)
                        TextBox1.Text = strValue
                        ResetList()
                        Exit Sub
                    End If
                Next
            End If

            strValue = TextBox1.Text
            ' Writes into the value column of the row at ListIndex, and strValue above keeps the
            ' stored copy in step.
            ListView1.Items(ListIndex).SubItems(1).Text = TextBox1.Text
            ResetList()

        End If
        MainForm1.NewPart = False
    End Sub
    ''' <summary>
    ''' Escape drops the edit through ResetList without writing anything.
    ''' </summary>
    Private Sub CancelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Escape Then ResetList()
    End Sub

    ''' <summary>
    ''' Starts value editing. Only EditValue is left set, so OK takes its value branch, and the box
    ''' starts with the current value selected so typing replaces it.
    ''' </summary>
    Private Sub MenuItemEditValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEditValue.Click
        LabelCmd.Text = "Enter new Value for Attribute " & strAttrib & " ('Esc' to stop editing)."
        AddAttrib = False
        EditAttrib = False
        DeleteAttrib = False
        RestoreAttrib = False
        EditValue = True
        EditListSize()  ' ajust panel and textbox size
        TextBox1.Text = strValue
        Panel1.Visible = True
        ListView1.Enabled = False
        TextBox1.SelectAll()
        TextBox1.Select()

    End Sub

    ''' <summary>
    ''' Puts Panel1 over the value column at the last mouse-down height. Its left edge is the list's
    ''' left plus the name column's width, and its width is the value column's width. Example: a
    ''' list at Left 8 with a 120-wide name column places the panel at x 128.
    ''' </summary>
    Sub EditListSize()
        ' set location and size for textbox
        Dim intLeft As Integer
        intLeft = ListView1.Left + ListView1.Columns(0).Width
        Panel1.Location = New Point(intLeft, MouseY)

        Panel1.Size = New Size(ListView1.Columns(1).Width, TextBox1.Height)

    End Sub

    ''' <summary>
    ''' Starts a rename. COMPONENT, PROCESS, DESCRIPTION and ON-LINE-LINK, in any case, are refused,
    ''' and the message shows each name in its display form.
    ''' </summary>
    Private Sub MenuItemEditAttrib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEditAttrib.Click
        Dim bAttribErr As Boolean = False, intLeft, intHeight, intWidth As Integer, ListItemTxt As String

        If ListView1.Items(ListIndex).Text.ToUpper = "COMPONENT" Then
            bAttribErr = True
            ListItemTxt = ".Component"
        ElseIf ListView1.Items(ListIndex).Text.ToUpper = "PROCESS" Then
            bAttribErr = True
            ListItemTxt = ".Process"
        ElseIf ListView1.Items(ListIndex).Text.ToUpper = "DESCRIPTION" Then
            bAttribErr = True
            ListItemTxt = "Description"
        ElseIf ListView1.Items(ListIndex).Text.ToUpper = "ON-LINE-LINK" Then
            bAttribErr = True
            ListItemTxt = "On-Line-Link"
        End If

        ' ListItemTxt is assigned in every branch that sets bAttribErr, so the message always has
        ' a name.
        If bAttribErr Then
            MsgBox("Attribute '" & ListItemTxt & "' can not be changed", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        LabelCmd.Text = "Enter the new name for Attribute ('Esc' to stop editing)."
        AddAttrib = False
        EditAttrib = True
        DeleteAttrib = False
        RestoreAttrib = False
        EditValue = False

        ' set location and size for textbox
        intLeft = ListView1.Left + ListView1.Columns(0).Width
        intHeight = TextBox1.Height
        intWidth = ButtonOk.Width
        ' The rename panel starts at the list's left edge, over the name column; this value
        ' replaces the one computed just above.
        intLeft = ListView1.Left

        TextBox1.Text = strAttrib

        ' adjust textbox + button width
        Panel1.Size = New Size(ListView1.Columns(0).Width + intWidth, intHeight)
        Panel1.Location = New Point(intLeft, MouseY)
        Panel1.Visible = True
        ListView1.Enabled = False
        TextBox1.SelectAll()
        TextBox1.Select()

    End Sub

    ''' <summary>
    ''' Starts adding an attribute, with the same panel placement as rename and an empty box.
    ''' Pressing OK with the box still empty abandons the add.
    ''' </summary>
    Private Sub MenuItemAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAdd.Click
        Dim intLeft, intHeight, intWidth As Integer

        LabelCmd.Text = "Enter a name for new Attribute ('Esc' to stop editing)."
        AddAttrib = True
        EditAttrib = False
        DeleteAttrib = False
        EditValue = False

        ' set location and size for textbox
        intLeft = ListView1.Left + ListView1.Columns(0).Width
        intHeight = TextBox1.Height
        intWidth = ButtonOk.Width
        intLeft = ListView1.Left

        ' adjust textbox + button width
        Panel1.Size = New Size(ListView1.Columns(0).Width + intWidth, intHeight)
        Panel1.Location = New Point(intLeft, MouseY)
        Panel1.Visible = True
        ListView1.Enabled = False
        TextBox1.Text = ""
        TextBox1.Select()

    End Sub

    Private Sub RadioButtonPadsManual_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonPadsManual.CheckedChanged
        CheckToTurnOnLibName()
    End Sub
    Private Sub RadioButtonPadsAutoGen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonPadsAutoGen.CheckedChanged
        CheckToTurnOnLibName()
    End Sub
    Sub CheckToTurnOnLibName()
        If (RadioButtonPADS.Checked And RadioButtonPadsAutoGen.Checked) _
                    Or (RadioButtonPadsAscii.Checked) Then
            PanelLibName.Visible = True
        Else
            PanelLibName.Visible = False
        End If
        If RadioButtonPadsAutoGen.Checked Then
            LabelPADS.Visible = True
        Else
            LabelPADS.Visible = False
        End If
    End Sub

    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        SetDrawSettings()
    End Sub

    ''' <summary>
    ''' When checked, the settings panel is editable and shows the user values. When unchecked, it
    ''' is locked and shows MainForm1's defaults. The format "0.00#" gives two or three decimals, so
    ''' 0.2 shows as "0.20" and 0.12345 as "0.123".
    ''' </summary>
    Sub SetDrawSettings()

        If CheckBoxSettings.Checked Then
            PanelSettings.Enabled = True
            LabelTextDim.Visible = False
            TextBoxSilkLine.Text = usrSilkLine.ToString("0.00#")
            TextBoxCYLine.Text = usrCYLine.ToString("0.00#")
            TextBox3DLine.Text = usr3DLine.ToString("0.00#")
            TextBoxAssyLine.Text = usrAssyLine.ToString("0.00#")
            TextBoxSilkTextW.Text = usrSilkTextW.ToString("0.00#")
            TextBoxSilkTextH.Text = usrSilkTextH.ToString("0.00#")
            TextBoxAssyTextW.Text = usrAssyTextW.ToString("0.00#")
            TextBoxAssyTextH.Text = usrAssyTextH.ToString("0.00#")
            TextBoxSMaskPad.Text = usrSMPad.ToString("0.00#")
            TextBoxPMaskPad.Text = usrPMPad.ToString("0.00#")
        Else
            PanelSettings.Enabled = False
            LabelTextDim.Visible = True
            TextBoxSilkLine.Text = MainForm1.dfltSilkLine.ToString("0.00#")
            TextBoxCYLine.Text = MainForm1.dfltCYLine.ToString("0.00#")
            TextBox3DLine.Text = MainForm1.dflt3Dline.ToString("0.00#")
            TextBoxAssyLine.Text = MainForm1.dfltAssyLine.ToString("0.00#")
            TextBoxSilkTextW.Text = MainForm1.dfltSilkTextW.ToString("0.00#")
            TextBoxSilkTextH.Text = MainForm1.dfltSilkTextH.ToString("0.00#")
            ' If either assembly text default is zero, both boxes show "auto" instead of numbers.
            If dfltAssyTextW = 0 Or dfltAssyTextH = 0 Then
                TextBoxAssyTextW.Text = "auto"
                TextBoxAssyTextH.Text = "auto"
            Else
                TextBoxAssyTextW.Text = dfltAssyTextW.ToString("0.00#")
                TextBoxAssyTextH.Text = dfltAssyTextH.ToString("0.00#")
            End If
            TextBoxSMaskPad.Text = MainForm1.dfltSMPad.ToString("0.00#")
            TextBoxPMaskPad.Text = MainForm1.dfltPMPad.ToString("0.00#")
        End If

    End Sub

    ''' <summary>
    ''' Runs on every change, including typing and the values set by SetDrawSettings; text that is
    ''' not numeric is ignored.
    ''' </summary>
    Private Sub TextBoxSilkLine_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSilkLine.TextChanged
        If Not IsNumeric(TextBoxSilkLine.Text) Then Exit Sub
        Dim NewLineWidth As Double = CDbl(TextBoxSilkLine.Text)
        Dim msgPartial As String = "Warning!  Increasing silkscreen line width above "

        ' The limits sit just above 0.30 and 0.25. Example: 0.30 gets the milder warning, 0.25
        ' gets none, and 0.35 gets the critical one.
        If NewLineWidth > 0.301 Then
            MsgBox(msgPartial & "0.30mm will cause spacing violations.", MsgBoxStyle.Critical)
        ElseIf NewLineWidth > 0.251 Then
            MsgBox(msgPartial & "0.25mm may cause spacing violations.", MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' A cancelled dialog leaves the directory box unchanged.
    ''' </summary>
    Private Sub ButtonLibDirBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLibDirBrowse.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBoxLibDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' A save dialog lets the user name a new file or pick an existing one. .plb files are listed
    ''' first, and the dialog starts in MainForm1.usrWizCADName.
    ''' </summary>
    Private Sub ButtonCADFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCADFileBrowse.Click

        SaveFileDialog1.Filter = "Library Part List Files (.plb)|*.plb|All Files|*.*"    ' set filter to .plb type
        SaveFileDialog1.InitialDirectory = MainForm1.usrWizCADName ' set initial path

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBoxCADFile.Text = SaveFileDialog1.FileName
        End If

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' InputOK is cleared first, so any early exit leaves it False for the caller. Each failed
    ''' check shows a message, focuses the offending control and stops, so only the first problem is
    ''' reported.
    ''' </summary>
    Sub CheckInputs()

        InputOK = False

        ' at least one board type must be checked
        If Not CheckBoxCAD.Checked And Not _
                RadioButtonAllegro.Checked And Not _
                RadioButtonBoardStation.Checked And Not _
                RadioButtonCADSTAR.Checked And Not _
                RadioButtonExpedition.Checked And Not _
                RadioButtonOrCAD.Checked And Not _
                RadioButtonPADS.Checked And Not _
                RadioButtonPadsAscii.Checked And Not _
                RadioButtonPantheon.Checked And Not _
                RadioButtonPCAD.Checked And Not _
                RadioButtonProtel.Checked And Not _
                RadioButtonPulsonix.Checked Then

            ' The check fails only when none of the listed options is checked.
            MsgBox("No CAD platform selected", vbExclamation)
            Exit Sub
        End If

        ' With no CAD file chosen, focus moves to its Browse button instead of the text box.
        If TextBoxCADFile.Text = "" Then
            MsgBox("Use Browse button to select or create a CAD Data file", vbInformation)
            ButtonCADFileBrowse.Select()
            Exit Sub
        Else
            ' txtMessage must be set before each check because MessageInvalidEntry reads it to
            ' name the field.
            txtMessage = "Part Name"
            If TextBoxPartName.Text = "" Then
                MessageInvalidEntry()
                TextBoxPartName.Select()
                Exit Sub
            End If
        End If

        ' When RadioButtonNone is checked, every decal, library, drawing and layer check is
        ' skipped and the inputs pass.
        If Not RadioButtonNone.Checked Then
            txtMessage = "Decal Name"
            If TextBoxDecalName.Text = "" Then
                MessageInvalidEntry()
                TextBoxDecalName.Select()
                Exit Sub
            End If

            If TextBoxLibDir.Text = "" Then
                MsgBox("Use Browse button to select or create a library directory", vbInformation)
                ButtonLibDirBrowse.Select()
                Exit Sub
            End If

            txtMessage = "Library Name"
            If TextBoxLibName.Text = "" Then
                MessageInvalidEntry()
                TextBoxLibName.Select()
                Exit Sub
            End If

            txtMessage = "Silkscreen Line Width"
            ' Line widths must be numeric and greater than zero, so "0", "-0.1" and "abc" are all
            ' rejected.
            If IsNumeric(TextBoxSilkLine.Text) Then
                If CDbl(TextBoxSilkLine.Text) <= 0 Then
                    MessageInvalidEntry()
                    TextBoxSilkLine.SelectAll()
                    TextBoxSilkLine.Select()
                    Exit Sub
                End If
            Else
                MessageInvalidEntry()
                TextBoxSilkLine.SelectAll()
                TextBoxSilkLine.Select()
                Exit Sub
            End If

            txtMessage = "Courtyard Line Width"
            If IsNumeric(TextBoxCYLine.Text) Then
                If CDbl(TextBoxCYLine.Text) <= 0 Then
                    MessageInvalidEntry()
                    TextBoxCYLine.SelectAll()
                    TextBoxCYLine.Select()
                    Exit Sub
                End If
            Else
                MessageInvalidEntry()
                TextBoxCYLine.SelectAll()
                TextBoxCYLine.Select()
                Exit Sub
            End If

            txtMessage = "3-D Line Width"
            If IsNumeric(TextBox3DLine.Text) Then
                If CDbl(TextBox3DLine.Text) <= 0 Then
                    MessageInvalidEntry()
                    TextBox3DLine.SelectAll()
                    TextBox3DLine.Select()
                    Exit Sub
                End If
            Else
                MessageInvalidEntry()
                TextBox3DLine.SelectAll()
                TextBox3DLine.Select()
                Exit Sub
            End If

            txtMessage = "Assembly Line Width"
            If IsNumeric(TextBoxAssyLine.Text) Then
                If CDbl(TextBoxAssyLine.Text) <= 0 Then
                    MessageInvalidEntry()
                    TextBoxAssyLine.SelectAll()
                    TextBoxAssyLine.Select()
                    Exit Sub
                End If
            Else
                MessageInvalidEntry()
                TextBoxAssyLine.SelectAll()
                TextBoxAssyLine.Select()
                Exit Sub
            End If

            txtMessage = "Soldermask Pad"
            ' The soldermask pad only has to be numeric; zero and negative values pass.
            If Not IsNumeric(TextBoxSMaskPad.Text) Then
                MessageInvalidEntry()
                TextBoxSMaskPad.SelectAll()
                TextBoxSMaskPad.Select()
                Exit Sub
            End If

            txtMessage = "Silkscreen Text Width"
            If IsNumeric(TextBoxSilkTextW.Text) Then
                If CDbl(TextBoxSilkTextW.Text) <= 0 Then
                    MessageInvalidEntry()
                    TextBoxSilkTextW.SelectAll()
                    TextBoxSilkTextW.Select()
                    Exit Sub
                End If
            Else
                MessageInvalidEntry()
                TextBoxSilkTextW.SelectAll()
                TextBoxSilkTextW.Select()
                Exit Sub
            End If

            txtMessage = "Silkscreen Text Height"
            If IsNumeric(TextBoxSilkTextH.Text) Then
                If CDbl(TextBoxSilkTextH.Text) <= 0 Then
                    MessageInvalidEntry()
                    TextBoxSilkTextH.SelectAll()
                    TextBoxSilkTextH.Select()
                    Exit Sub
                End If
            Else
                MessageInvalidEntry()
                TextBoxSilkTextH.SelectAll()
                TextBoxSilkTextH.Select()
                Exit Sub
            End If

            ' allow zero widths for board files
            If Not MainForm1.BuildBatch Then
                txtMessage = "Assembly Text Width"
                If IsNumeric(TextBoxAssyTextW.Text) Then
                    If CDbl(TextBoxAssyTextW.Text) <= 0 Then
                        MessageInvalidEntry()
                        TextBoxAssyTextW.SelectAll()
                        TextBoxAssyTextW.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBoxAssyTextW.SelectAll()
                    TextBoxAssyTextW.Select()
                    Exit Sub
                End If

                txtMessage = "Assemblt Text Height"
                If IsNumeric(TextBoxAssyTextH.Text) Then
                    If CDbl(TextBoxAssyTextH.Text) <= 0 Then
                        MessageInvalidEntry()
                        TextBoxAssyTextH.SelectAll()
                        TextBoxAssyTextH.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBoxAssyTextH.SelectAll()
                    TextBoxAssyTextH.Select()
                    Exit Sub
                End If
            End If

            ' For both PADS formats each layer must be a number from 0 to 30 inclusive. CInt
            ' rounds first, so "30.4" passes as 30 and "30.6" fails as 31.
            If RadioButtonPADS.Checked Or RadioButtonPadsAscii.Checked Then
                ' check layer numbers for pads format
                txtMessage = "3-D Layer"
                If IsNumeric(TextBox3DLayer.Text) Then
                    If CInt(TextBox3DLayer.Text) < 0 Or CInt(TextBox3DLayer.Text) > 30 Then
                        MessageInvalidEntry()
                        TextBox3DLayer.SelectAll()
                        TextBox3DLayer.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBox3DLayer.SelectAll()
                    TextBox3DLayer.Select()
                    Exit Sub
                End If

                txtMessage = "Assembly Layer"
                If IsNumeric(TextBoxAssyLayer.Text) Then
                    If CInt(TextBoxAssyLayer.Text) < 0 Or CInt(TextBoxAssyLayer.Text) > 30 Then
                        MessageInvalidEntry()
                        TextBoxAssyLayer.SelectAll()
                        TextBoxAssyLayer.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBoxAssyLayer.SelectAll()
                    TextBoxAssyLayer.Select()
                    Exit Sub
                End If

                txtMessage = "Courtyard Layer"
                If IsNumeric(TextBoxCYLayer.Text) Then
                    If CInt(TextBoxCYLayer.Text) < 0 Or CInt(TextBoxCYLayer.Text) > 30 Then
                        MessageInvalidEntry()
                        TextBoxCYLayer.SelectAll()
                        TextBoxCYLayer.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBoxCYLayer.SelectAll()
                    TextBoxCYLayer.Select()
                    Exit Sub
                End If

                txtMessage = "Silkscreen Layer"
                If IsNumeric(TextBoxSilkLayer.Text) Then
                    If CInt(TextBoxSilkLayer.Text) < 0 Or CInt(TextBoxSilkLayer.Text) > 30 Then
                        MessageInvalidEntry()
                        TextBoxSilkLayer.SelectAll()
                        TextBoxSilkLayer.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBoxSilkLayer.SelectAll()
                    TextBoxSilkLayer.Select()
                    Exit Sub
                End If

                txtMessage = "Soldermask Layer"
                If IsNumeric(TextBoxSMaskLayer.Text) Then
                    If CInt(TextBoxSMaskLayer.Text) < 0 Or CInt(TextBoxSMaskLayer.Text) > 30 Then
                        MessageInvalidEntry()
                        TextBoxSMaskLayer.SelectAll()
                        TextBoxSMaskLayer.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBoxSMaskLayer.SelectAll()
                    TextBoxSMaskLayer.Select()
                    Exit Sub
                End If

                txtMessage = "Paste Mask Layer"
                If IsNumeric(TextBoxPasteLayer.Text) Then
                    If CInt(TextBoxPasteLayer.Text) < 0 Or CInt(TextBoxPasteLayer.Text) > 30 Then
                        MessageInvalidEntry()
                        TextBoxPasteLayer.SelectAll()
                        TextBoxPasteLayer.Select()
                        Exit Sub
                    End If
                Else
                    MessageInvalidEntry()
                    TextBoxPasteLayer.SelectAll()
                    TextBoxPasteLayer.Select()
                    Exit Sub
                End If

            End If

            'define layer for assembly or drawing geometry
            If (ComboBoxLayersBoardsta.SelectedIndex = 0) Then
                ' Index 0 chooses ASSEMBLY; any other index, including -1 when nothing is
                ' selected, chooses DRAWING.
                txtBoardStaAssyLayer = "ASSEMBLY"
            Else
                txtBoardStaAssyLayer = "DRAWING"
            End If

        End If
        ' Reached only when every check that applies has passed.
        InputOK = True

    End Sub

    ''' <summary>
    ''' Names the failed field from txtMessage, which each caller sets just before the call.
    ''' </summary>
    Sub MessageInvalidEntry()
        Me.Refresh()    ' if user entered >2 digits for pads layer, 
        'form resets and message box is not displayed 
        'on top of form. Forcing form repaint clears the entry and
        'the message box appears.
        MsgBox("Invalid Entry for " & txtMessage, MsgBoxStyle.Critical)
    End Sub

End Class
