' Handles the events of a preferences form whose toolbar Save button doubles as the
' unsaved-changes flag: edits enable it, and Pref_Closing and AskToSave ask to save while it is
' on. A shared EnableSave flag decides whether a change event may turn Save on; code that fills
' controls in bulk clears it first so that the filling does not count as an edit. Choosing a
' package radio button runs CADButtons, which brings that package's panels forward and splits its
' stored settings string from MainForm1 into the version buttons, check boxes and layer boxes. The
' attribute list is edited through the PWADLG dialog, which hands back WizAttrib and AddNew, and
' some attribute names are protected from checking or removal.
Partial Public Class WizPref
    Inherits System.Windows.Forms.Form
    Private Sub Pref_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window title is chosen in priority order: MainForm1.OptionWizard wins, then a
        ' Wizard.W_Type of "QFP", then the default title.
        If MainForm1.OptionWizard Then
            Me.Text = "PrivaRio Wizard Preferences"
        ElseIf ModuleWizard.Wizard.W_Type = "QFP" Then
            Me.Text = "PrivaRio LP Wizard"
        Else : Me.Text = "PrivaRio Librarian Preferences"
        End If
        ' UpdateWizPref fills the controls, and their change handlers would otherwise turn Save
        ' on, so EnableSave is off only for that call.
        EnableSave = False
        UpdateWizPref()
        EnableSave = True
        ' Save is turned off again after loading because CADButtons enables it without checking
        ' EnableSave and also resets EnableSave to True, so any package radio change during
        ' UpdateWizPref would leave it lit.
        ToolBarButtonSave.Enabled = False
        ' Remove stays off until the list selection or a mouse press turns it on.
        MenuItemRemove.Enabled = False
        LabelUserProfile.Text = "Current User Profile: " + MainForm1.DatFile
        ListViewWizAttrib.Select()
    End Sub

    Private Sub Pref_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' An enabled Save button means there are unsaved edits, so the prompt appears only then.
        If ToolBarButtonSave.Enabled Then
            Dim a As MsgBoxResult
            ' Yes/No/Cancel: Yes saves, No closes without saving, Cancel keeps the
            ' dialog open.
            a = MsgBox("Save new Settings?", MsgBoxStyle.YesNoCancel)
            If a = MsgBoxResult.Yes Then
                SaveChanges()
                ' BadInput is read after SaveChanges, so a save that flags bad input keeps the
                ' form open for correction instead of closing it.
                If BadInput Then
                    e.Cancel = True
                End If
            ElseIf a = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If

    End Sub


    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Assigning True inside its own CheckedChanged reverses any uncheck; the event fires once
        ' more with the value already True, which changes nothing, so the box stays checked.
        CheckBox1.Checked = True
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are matched by position in the toolbar's collection, so reordering them changes
        ' the action; any index other than 0 and 1 is ignored.
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                ' Closing goes through Pref_Closing, so unsaved edits still get the save prompt.
                Me.Close()
            Case 1
                SaveChanges()
        End Select
    End Sub
    ''' <summary>
    ''' Prompts to save without a Cancel choice.
    ''' </summary>
    Public Sub AskToSave()
        Dim a As MsgBoxResult
        ' Yes/No, so the user cannot cancel here.
        a = MsgBox("Save new Settings?", MsgBoxStyle.YesNo)
        If a = MsgBoxResult.Yes Then
            SaveChanges()
        End If
        ' Save is turned off whichever answer was given, so answering No discards the dirty state
        ' and a later close will not prompt again.
        ToolBarButtonSave.Enabled = False
    End Sub


    ''' <summary>
    ''' A second ItemCheck handler, ListViewWizAttrib_ItemCheck, also handles this event and marks the
    ''' settings changed.
    ''' </summary>
    Private Sub ListViewWizAttrib_CheckChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListViewWizAttrib.ItemCheck
        Dim item As String
        ' The row text is upper-cased, so the protected-name test below ignores case.
        item = ListViewWizAttrib.Items.Item(e.Index).Text.ToUpper
        If item = "COMPONENT" Or item = "PROCESS" Or item = "LAND" Then
            ' Any attempt to change the check on these rows ends unchecked, e.g. clicking the box
            ' of a row named "land" leaves it clear.
            e.NewValue = CheckState.Unchecked
        End If
        ' Selecting the row raises SelectedIndexChanged, which updates the Remove menu item.
        ListViewWizAttrib.Items(e.Index).Selected = True
    End Sub

    Private Sub ListViewWizAttrib_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewWizAttrib.SelectedIndexChanged
        ' The test is on item count, not selection: Count - 1 > 0 holds only with two or more
        ' items, e.g. 2 items gives 1 > 0, so with a single item Remove stays off.
        If ListViewWizAttrib.Items.Count - 1 > 0 Then
            MenuItemRemove.Enabled = True
        Else : MenuItemRemove.Enabled = False
        End If
    End Sub
    Private Sub ListViewWizAttrib_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListViewWizAttrib.MouseDown
        Dim lvi As ListViewItem
        Dim count As Integer
        Dim selItems As ListView.SelectedListViewItemCollection
        selItems = ListViewWizAttrib.SelectedItems
        count = 0
        ' The loop only counts the selected items, so Remove turns on whenever at least one is
        ' selected.
        For Each lvi In selItems
            count = count + 1
        Next lvi
        If count > 0 Then
            MenuItemRemove.Enabled = True
        Else
            MenuItemRemove.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Called from every package radio button's CheckedChanged; it reads whichever button is
    ''' checked, so the result is the same when it runs for both the button being cleared and the
    ''' one being set.
    ''' </summary>
    Public Sub CADButtons()
        ' Splitting on both ';' and '=' puts whatever precedes the first separator in words(0), so
        ' the stored fields start at index 1; e.g. "A=V151" gives {"A", "V151"}.
        Dim splchars() As Char = {";"c, "="c}
        Dim settings As String
        Dim words() As String
        ' EnableSave is off while the version buttons and layer boxes are filled, so their own
        ' handlers do not enable Save.
        EnableSave = False
        GroupBoxAssignLayers.Visible = True
        GroupBoxAssignLayers.Enabled = True
        TextBoxLibDir.Enabled = True
        TextBoxLibName.Enabled = True
        ' The library panel is hidden by default and shown again only by the branch that handles
        ' the two variants sharing one settings string.
        PanelLibrary.Visible = False
        'set Wizard CAD Package and Version 
        If RadioButtonNone.Checked Then
            PanelNone.BringToFront()
            ' With no package chosen there are no layers to assign, so the group is hidden.
            GroupBoxAssignLayers.Visible = False
        ElseIf RadioButtonAllegro.Checked Then
            PanelAllegro.BringToFront()
            PanelLayersAllegro.BringToFront()
            settings = MainForm1.usrWizAllegro
            words = settings.Split(splchars)
            ' The settings string must split into at least two parts; a version code not listed
            ' here leaves the version buttons as they were.
            If words(1) = "V152" Then
                RadioButtonAllV152.Checked = True
            ElseIf words(1) = "V151" Then
                RadioButtonAllV151.Checked = True
            ElseIf words(1) = "V150" Then
                RadioButtonAllV150.Checked = True
            ElseIf words(1) = "V142" Then
                RadioButtonAllV142.Checked = True
            ElseIf words(1) = "V141" Then
                RadioButtonAllV141.Checked = True
            ElseIf words(1) = "V140" Then
                RadioButtonAllV140.Checked = True
            End If
        ElseIf RadioButtonBoardStation.Checked Then
            PanelNone.BringToFront()
            PanelLayersBoardSta.BringToFront()
            settings = MainForm1.usrWizBoardSta
            words = settings.Split(splchars)
            ' The second field is converted with CInt and used directly as the combo index, so it
            ' must be a whole number within the combo's item range.
            ComboBoxLayersBoardsta.SelectedIndex = CInt(words(1))
        ElseIf RadioButtonCADSTAR.Checked Then
        ElseIf RadioButtonExpedition.Checked Then
            PanelLayersExp.BringToFront()
            PanelExpedition.BringToFront()
        ElseIf RadioButtonOrCAD.Checked Then
        ElseIf RadioButtonPADS.Checked Or RadioButtonPadsAscii.Checked Then
            PanelLibrary.Visible = True
            ' Both variants share the layer, option and version fields below and differ only in
            ' which panel comes to the front.
            If RadioButtonPADS.Checked Then
                PanelPADS.BringToFront()
            Else : PanelPadsAscii.BringToFront()
            End If
            PanelLayerNumbers.BringToFront()
            settings = MainForm1.usrWizPADS
            ' The fields read below run from words(1) to words(10), so the string needs at least
            ' eleven parts: six layer values, an A/M mode, two T/F flags and a version code.
            words = settings.Split(splchars)
            TextBoxSilkLayer.Text = words(1)
            TextBoxCYLayer.Text = words(2)
            TextBox3DLayer.Text = words(3)
            TextBoxAssyLayer.Text = words(4)
            TextBoxSMaskLayer.Text = words(5)
            TextBoxPasteLayer.Text = words(6)
            ' Only "A" or "M", and "T" or "F" for the two flags below, change a control; any other
            ' value leaves it as it was.
            If words(7) = "A" Then
                RadioButtonPadsAutoGen.Checked = True
            ElseIf words(7) = "M" Then
                RadioButtonPadsManual.Checked = True
            End If
            If words(8) = "T" Then
                CheckBoxPadsCreatePart.Checked = True
            ElseIf words(8) = "F" Then
                CheckBoxPadsCreatePart.Checked = False
            End If
            If words(9) = "T" Then
                CheckBoxPadsCreateDecal.Checked = True
            ElseIf words(9) = "F" Then
                CheckBoxPadsCreateDecal.Checked = False
            End If
            If words(10) = "V50" Then
                RadioButtonPadsV5.Checked = True
            ElseIf words(10) = "V40" Then
                RadioButtonPadsV4.Checked = True
            ElseIf words(10) = "V35" Then
                RadioButtonPadsV35.Checked = True
            ElseIf words(10) = "V30" Then
                RadioButtonPadsV3.Checked = True
            End If
        ElseIf RadioButtonPantheon.Checked Then
            PanelPantheon.BringToFront()
            PanelLayersPan.BringToFront()
            settings = MainForm1.usrWizPantheon
            words = settings.Split(splchars)
            ' Only "T" checks the box; any other value, including an empty field, clears it.
            If words(1) = "T" Then
                CheckBoxPanPadstacks.Checked = True
            Else : CheckBoxPanPadstacks.Checked = False
            End If
        ElseIf RadioButtonPCAD.Checked Then
            PanelPCAD.BringToFront()
            PanelLayersPCad.BringToFront()

            settings = MainForm1.usrWizPCad
            words = settings.Split(splchars)
            ' Any value other than "V2002" selects the other version button, so the two buttons
            ' never both stay clear.
            If words(1) = "V2002" Then
                RadioButtonPCAD02.Checked = True
            Else
                RadioButtonPCAD04.Checked = True
            End If
        ElseIf RadioButtonProtel.Checked Then
        ElseIf RadioButtonPulsonix.Checked Then
        End If
        ' Save is enabled whatever EnableSave says, so switching package always counts as an edit.
        ToolBarButtonSave.Enabled = True
        ' EnableSave is set to True rather than restored, so a call made while it was False, such
        ' as during Pref_Load, turns it back on early.
        EnableSave = True
    End Sub
    ''' <summary>
    ''' Every package radio button is disabled except RadioButtonNone, which is left as it is.
    ''' </summary>
    Public Sub DisableButtons()
        RadioButtonAllegro.Enabled = False
        RadioButtonBoardStation.Enabled = False
        RadioButtonCADSTAR.Enabled = False
        RadioButtonExpedition.Enabled = False
        RadioButtonOrCAD.Enabled = False
        RadioButtonPADS.Enabled = False
        RadioButtonPadsAscii.Enabled = False
        RadioButtonPantheon.Enabled = False
        RadioButtonPCAD.Enabled = False
        RadioButtonProtel.Enabled = False
        RadioButtonPulsonix.Enabled = False
    End Sub


    Private Sub CheckBoxCAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCAD.CheckedChanged
        ' The CAD panel and the email check box are shown and hidden together.
        If CheckBoxCAD.Checked Then
            PanelCAD.Visible = True
            CheckBoxWizEmail.Visible = True
        Else : PanelCAD.Visible = False
            CheckBoxWizEmail.Visible = False
        End If
        CADOptionChanged()
    End Sub

    Private Sub RadioButtonAllegro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllegro.CheckedChanged
        ' Each package button routes to the same CADButtons call; the branch taken depends only on
        ' which button is currently checked.
        CADButtons()
    End Sub
    Private Sub RadioButtonBoardStation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonBoardStation.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonCADSTAR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCADSTAR.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonExpedition_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonExpedition.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonOrCAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOrCAD.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonPADS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPADS.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonPadsASCII_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsAscii.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonPantheon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPantheon.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonPCAD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPCAD.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonProtel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonProtel.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonPulsonix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPulsonix.CheckedChanged
        CADButtons()
    End Sub
    Private Sub RadioButtonNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonNone.CheckedChanged
        CADButtons()
    End Sub

    Private Sub CheckBoxPadsCreateDecal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPadsCreateDecal.CheckedChanged
        ' These version and option handlers only mark the settings changed, and do nothing while
        ' CADButtons is setting them because EnableSave is off then.
        CADOptionChanged()
    End Sub
    Private Sub CheckBoxPadsCreatePart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPadsCreatePart.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPadsAutoGen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsAutoGen.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPadsManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsManual.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonAllV152_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllV152.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonAllV151_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllV151.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonAllV150_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllV150.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonAllV142_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllV142.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonAllV141_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllV141.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonAllV140_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAllV140.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPadsV5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsV5.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPadsV4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsV4.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPadsV35_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsV35.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPadsV3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPadsV3.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPCAD02_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPCAD02.CheckedChanged
        CADOptionChanged()
    End Sub
    Private Sub RadioButtonPCAD04_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPCAD04.CheckedChanged
        CADOptionChanged()
    End Sub


    Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
        ' The text boxes are refilled first; their own TextChanged handlers also call
        ' CADOptionChanged, so the call here covers the case where no text changed.
        SetDrawSettings()
        CADOptionChanged()
    End Sub

    ''' <summary>
    ''' When CheckBoxSettings is checked the usr values are shown and can be edited; when cleared
    ''' the MainForm1 defaults are shown in a disabled panel and the assembly text size reads
    ''' "auto". The "0.00#" format gives two to three decimals: 0.2 shows as "0.20", 0.15 as "0.15"
    ''' and 0.1234 as "0.123".
    ''' </summary>
    Public Sub SetDrawSettings()
        If CheckBoxSettings.Checked Then
            PanelSettings.Enabled = True
            LabelTextDim.Visible = False
            ' Setting this text raises TextBoxSilkLine_TextChanged, so a stored width above 0.251
            ' shows its warning here too.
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
            TextBoxAssyTextW.Text = "auto"
            TextBoxAssyTextH.Text = "auto"
            TextBoxSMaskPad.Text = MainForm1.dfltSMPad.ToString("0.00#")
            TextBoxPMaskPad.Text = MainForm1.dfltPMPad.ToString("0.00#")
        End If
    End Sub
    Private Sub TextBoxSilkLine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSilkLine.TextChanged
        ' test keeps its default of 0 when the text is not numeric, so an empty or partial entry
        ' shows no warning.
        Dim test As Single
        Dim msg As String
        If IsNumeric(TextBoxSilkLine.Text) Then
            ' The string converts to Single using the current culture's number format.
            test = TextBoxSilkLine.Text
        End If
        msg = "Warning!  Increasing silkscreen line width above "
        ' Above 0.301 the warning is critical and above 0.251 it is a caution; 0.25 shows nothing.
        ' The check runs on each keystroke, so typing "0.35" first passes "0.3", which gives the
        ' caution, and then "0.35", which gives the critical warning.
        If test > 0.301 Then
            MsgBox(msg + "0.30mm will cause spacing violations.", MsgBoxStyle.Critical)
        ElseIf test > 0.251 Then
            MsgBox(msg + "0.25mm may cause spacing violations.", MsgBoxStyle.Exclamation)
        End If
        CADOptionChanged()
    End Sub
    Private Sub TextBoxAssyLine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAssyLine.TextChanged
        CADOptionChanged()
    End Sub

    Private Sub TextBoxCYLine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCYLine.TextChanged
        CADOptionChanged()
    End Sub

    Private Sub TextBox3DLine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3DLine.TextChanged
        CADOptionChanged()
    End Sub

    Private Sub TextBoxSMaskPad_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSMaskPad.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxSilkTextW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSilkTextW.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxSilkTextH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSilkTextH.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxAssyTextW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAssyTextW.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxAssyTextH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAssyTextH.TextChanged
        CADOptionChanged()
    End Sub
    ''' <summary>
    ''' Editing a layer number counts as a change to save. The combo, radio and check handlers
    ''' further below that lack a Handles clause run only if attached with AddHandler.
    ''' </summary>
    Private Sub TextBoxSilkLayer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSilkLayer.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxSMaskLayer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSMaskLayer.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxPasteLayer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPasteLayer.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBox3DLayer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3DLayer.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxCYLayer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCYLayer.TextChanged
        CADOptionChanged()
    End Sub
    Private Sub TextBoxAssyLayer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAssyLayer.TextChanged
        CADOptionChanged()
    End Sub
    ''' <summary>
    ''' CADButtons also sets this index, but with EnableSave off that does not count as an edit.
    ''' </summary>
    Private Sub ComboBoxLayersBoardsta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxLayersBoardsta.SelectedIndexChanged
        CADOptionChanged()
    End Sub
    Public Sub CADOptionChanged()
        ' Has the same effect as SettingChanged: Save lights up only while EnableSave is on.
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxWizCloseAfterSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxWizCloseAfterSave.CheckedChanged
        SettingChanged()
    End Sub
    Private Sub CheckBoxWizEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxWizEmail.CheckedChanged
        SettingChanged()
    End Sub

    Public Sub SettingChanged()
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub ButtonWizBrowseDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonWizBrowseDir.Click
        Dim DialogResult As DialogResult

        DialogResult = FolderBrowserDialog1.ShowDialog
        If DialogResult = Windows.Forms.DialogResult.OK Then
            TextBoxLibDir.Text = FolderBrowserDialog1.SelectedPath
            SettingChanged()
        End If
    End Sub
    Private Sub TextBoxCADFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCADFile.TextChanged
        SettingChanged()
    End Sub

    Private Sub ButtonCADFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCADFileBrowse.Click
        Dim DialogResult As DialogResult
        ' The dialog opens in the folder held by MainForm1.usrWizCADName with the current text box
        ' entry as the proposed file name.
        SaveFileDialog1.InitialDirectory = MainForm1.usrWizCADName
        SaveFileDialog1.FileName = TextBoxCADFile.Text
        SaveFileDialog1.DefaultExt = "*.plb"
        ' AddExtension appends the default extension when the typed name has none.
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
        DialogResult = SaveFileDialog1.ShowDialog

        If DialogResult = Windows.Forms.DialogResult.OK Then
            TextBoxCADFile.Text = SaveFileDialog1.FileName
            SettingChanged()
        End If
    End Sub
    ''' <summary>
    ''' Marks the settings changed on any check change, including one that the other ItemCheck
    ''' handler forces back to unchecked.
    ''' </summary>
    Private Sub ListViewWizAttrib_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListViewWizAttrib.ItemCheck
        SettingChanged()
    End Sub
    Private Sub MenuItemAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAdd.Click
        ' Save is enabled before the dialog opens, so cancelling it still leaves Save on.
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

        ' WizAttrib and AddNew are cleared before the dialog and read after it, so only a value
        ' set during this ShowDialog call is added.
        WizAttrib = ""
        AddNew = False
        PWADLG.ShowDialog()
        If AddNew = False Then : Exit Sub
        End If
        Dim lvi As ListViewItem
        Dim cnt As Integer
        For cnt = 0 To ListViewWizAttrib.Items.Count - 1    'test to see if item already exists 
            lvi = ListViewWizAttrib.Items.Item(cnt)
            ' The duplicate test ignores case: with "Land" already listed, "LAND" is rejected.
            If lvi.Text.ToUpper = WizAttrib.ToUpper Then
                MsgBox("Attribute exists", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
        ListViewWizAttrib.Items.Add(WizAttrib)
    End Sub
    Private Sub MenuItemRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRemove.Click
        Dim lvi As ListViewItem
        Dim selItems As ListView.SelectedListViewItemCollection
        Dim item As String
        Dim i As Integer
        Dim j As Integer
        Dim K As MsgBoxResult
        Dim selected As Boolean
        selected = False
        selItems = ListViewWizAttrib.SelectedItems
        ' After the loop, item holds the text of the last selected row; only that one row is
        ' removed even when several are selected.
        For Each lvi In selItems
            selected = True
            item = lvi.Text
        Next
        If selected = False Then : Exit Sub
        End If
        ' item is set here because selected is True only when the loop above ran at least once.
        K = MsgBox("Remove " & item & "?", MsgBoxStyle.YesNo)
        If K = MsgBoxResult.No Then
            Exit Sub
        End If
        For j = 0 To (ListViewWizAttrib.Items.Count - 1)
            lvi = ListViewWizAttrib.Items.Item(j)
            ' This text comparison is exact, while the protected-name tests below ignore case;
            ' since adding blocks duplicates of any case, the first exact match is the selected
            ' row.
            If lvi.Text = item Then
                i = j
                ' The jump only leaves the loop early; the label follows the loop anyway.
                GoTo remove
            End If
        Next
remove:  'found item
        ' COMPONENT, PROCESS, LAND and DESCRIPTION, in any case, are refused; DESCRIPTION is
        ' protected here but not forced unchecked by the ItemCheck handler.
        If item.ToUpper = "COMPONENT" Then GoTo error1
        If item.ToUpper = "PROCESS" Then GoTo error1
        If item.ToUpper = "LAND" Then GoTo error1
        If item.ToUpper = "DESCRIPTION" Then GoTo error1
        ListViewWizAttrib.Items.RemoveAt(i)
        ' Save is turned on only after an actual removal; a refused or declined removal leaves it
        ' as it was.
        SettingChanged()
        Exit Sub
error1:
        MsgBox(item & " can't be removed", MsgBoxStyle.Information)
    End Sub

    Public Sub AddAttrib()
        Dim lvi As ListViewItem
        Dim selItems As ListView.SelectedListViewItemCollection
        ' As in MenuItemAdd, Save is lit before the dialog and stays on even if nothing is added.
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If

        WizAttrib = ""
        AddNew = False
        PWADLG.ShowDialog()
        selItems = ListViewWizAttrib.SelectedItems
        Dim selected As Boolean
        selected = False
        For Each lvi In ListViewWizAttrib.Items
            ' The duplicate test applies only when the dialog reported a new name, and it ignores
            ' case like MenuItemAdd.
            If AddNew And lvi.Text.ToUpper = WizAttrib.ToUpper Then
                MsgBox("Attribute exists", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next
        ' An attribute is added only when the dialog set AddNew.
        If AddNew Then ListViewWizAttrib.Items.Add(WizAttrib)
    End Sub
    Private Sub ComboboxWizSilkscreen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only enables Save while EnableSave is on; without a Handles clause this and the similar
        ' handlers below run only when attached elsewhere.
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub ComboboxWizCourtyard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub ComboboxWizOutline_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub ComboboxWizAssembly_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub


    Private Sub TextBoxLibDir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLibDir.TextChanged
        ' Does what SettingChanged does, checking EnableSave directly.
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxLibName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxLibName.TextChanged
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxWizAsciiName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub TextBoxAsciiLib_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub

    Private Sub RadioButtonWizAutoGen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub RadioButtonWizManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub CheckBoxWizCreatePart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub CheckBoxWizCreateDecal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
    Private Sub CheckBoxPanPadstacks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPanPadstacks.CheckedChanged
        ' CADButtons sets this box while EnableSave is off, so loading a package's settings does
        ' not mark a change here.
        If EnableSave Then
            ToolBarButtonSave.Enabled = True
        End If
    End Sub
End Class
