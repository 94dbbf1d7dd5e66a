' Drives the SOT223 form's part and settings workflow: it loads a part and process string handed
' over by the main form (or built-in demo values), validates the text boxes, takes environment
' goals from the SOTProc table, and runs Calculate, Plot and DrawObject. Shared flags set the
' order. EnableFirstDraw sends OK to FirstDraw until one full draw succeeds. CalculateEnabled
' keeps change handlers from recalculating while fields are being filled, and PlotEnabled keeps
' layer toggles from redrawing before a plot exists. EntryOK carries each Check routine's result
' back to a caller that stops at the first failure, and most setting edits only reset the land
' pattern and wait for the Calculate button.
Imports ELMEDEX.ModuleDualCalc.DualCalc
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleUtility.Utilities
Partial Public Class SOT223
  Inherits System.Windows.Forms.Form

  Public Sub ExtractZENVEREXPart()
    ' ExtractSOT223Component parses txtComponent; only its ExtractError flag is read here, to
    ' choose between filling the fields and the error path.
    txtComponent = ZENVEREXComponent
    ExtractSOT223Component()

    If ExtractError Then
    Else
      FatalError = False
      ' CalculateEnabled stays False while the boxes below are filled, so Recalculate does nothing
      ' if a change handler fires during loading.
      CalculateEnabled = False
      ' EnableFirstDraw must be True before ExtractZENVEREXProcess sets
      ' ComboBoxEnvironment.SelectedIndex. Its SelectedIndexChanged handler then skips
      ' SetEnvironment, so the goals loaded from the process string are not replaced by table
      ' values.
      EnableFirstDraw = True
      ' The format '0.00#' keeps two decimals and shows a third only when present: 2.3 gives
      ' '2.30', 0.635 gives '0.635'.
      TextBoxPitch.Text = Pitch.ToString("0.00#")
      TextBoxPins.Text = Pins.ToString("0")
      TextBoxLmin.Text = Lmin.ToString("0.00")
      TextBoxLmax.Text = Lmax.ToString("0.00")
      ' S min and max are not read from the component and are left blank.
      txtSmin.Text = ""
      txtSmax.Text = ""
      TextBoxTmin.Text = T1min.ToString("0.00")
      TextBoxTmax.Text = T1max.ToString("0.00")
      TextBoxW1min.Text = W1min.ToString("0.00")
      TextBoxW1max.Text = W1max.ToString("0.00")
      TextBoxW2min.Text = W2min.ToString("0.00")
      TextBoxW2max.Text = W2max.ToString("0.00")
      TextBoxAmax.Text = Amax.ToString("0.00")
      TextBoxBmax.Text = Bmax.ToString("0.00")
      TextBoxHmax.Text = Hmax.ToString("0.00")
      Exit Sub
    End If
    ' Reached only when ExtractError is set; Demo sees FatalError and clears
    ' MainForm1.ZENVEREXComponent, so the demo values are loaded instead.
    FatalError = True
    MessageErrCompParse(ListviewSelectedPart, txtComponent)
    On Error Resume Next
  End Sub

  Public Sub ExtractZENVEREXProcess()

    txtProcess = ZENVEREXProcess
    ' Only ExtractError is tested to choose the branch; the values copied below are read as they
    ' stand after ExtractProcess runs.
    ExtractProcess()

    If ExtractError Then
    Else
      CalculateEnabled = False
      ' Setting Checked fires CheckBoxSettings_CheckedChanged, and so AssignProcess, but only when
      ' the value actually changes.
      If UseMySettings = "T" Then
        CheckBoxSettings.Checked = True
      Else
        CheckBoxSettings.Checked = False
      End If
      ' Environment codes map to combo rows M=0, N=1, L=2, USR=3, and only USR leaves the goal
      ' panel editable; any other code leaves the current selection unchanged.
      If DualCalc.Environment = "M" Then
        ComboBoxEnvironment.SelectedIndex = 0
        PanelEnvironment.Enabled = False
      ElseIf DualCalc.Environment = "N" Then
        ComboBoxEnvironment.SelectedIndex = 1
        PanelEnvironment.Enabled = False
      ElseIf DualCalc.Environment = "L" Then
        ComboBoxEnvironment.SelectedIndex = 2
        PanelEnvironment.Enabled = False
      ElseIf DualCalc.Environment = "USR" Then
        ComboBoxEnvironment.SelectedIndex = 3
        PanelEnvironment.Enabled = True
      End If
      ' Any pad-shape code other than 'O' selects rectangular pads.
      If txtPadShape = "O" Then
        RadioButtonOval.Checked = True
      Else
        RadioButtonRect.Checked = True
      End If
      TextBoxFabTol.Text = FabTol.ToString("0.00")
      TextBoxAsyTol.Text = AsyTol.ToString("0.00")
      TextBoxZGRnd.Text = ZGrnd.ToString("0.00")
      TextBoxXRnd.Text = Xrnd.ToString("0.00")
      TextBoxMinG.Text = MinG.ToString("0.00")
      TextBoxMinGx.Text = MinGx.ToString("0.00")
      TextBoxCYExcess.Text = CYExcess.ToString("0.00")
      ' The toe and heel boxes are filled from OutsideGoal and InsideGoal respectively.
      TextBoxToeGoal.Text = OutsideGoal.ToString("0.00")
      TextBoxHeelGoal.Text = InsideGoal.ToString("0.00")
      TextBoxSideGoal.Text = SideGoal.ToString("0.00")
      Exit Sub
    End If
    FatalError = True
    Messages.MessageErrProcParse(ListviewSelectedPart, ZENVEREXProcess)
    On Error Resume Next
  End Sub

  Private Sub ButtonlibList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonlibList.Click
    OpenFileDialog1.Filter = "Library Part List Files|*.plb|All Files|*.*"
    OpenFileDialog1.InitialDirectory = MainForm1.WizCADDir
    If OpenFileDialog1.ShowDialog = DialogResult.OK Then
      ' Enableload is cleared while SelectedIndex is stepped through every entry looking for the
      ' chosen file, and it is set back on both exit paths.
      Enableload = False
      Dim i As Integer
      For i = 0 To ComboBoxLibrary.Items.Count - 1
        ComboBoxLibrary.SelectedIndex = i
        ' A file already in the list is searched again rather than added twice, and the loop
        ' leaves that entry selected.
        If ComboBoxLibrary.SelectedItem.ToString = OpenFileDialog1.FileName Then
          GoSearch()
          Enableload = True
          Exit Sub
        End If
      Next
      ComboBoxLibrary.Items.Add(OpenFileDialog1.FileName)
      ' SessionLibFiles grows as a ';'-joined list, e.g. 'a.plb' becomes 'a.plb;b.plb'.
      MainForm1.SessionLibFiles = MainForm1.SessionLibFiles & ";" & OpenFileDialog1.FileName
      ComboBoxLibrary.SelectedIndex = ComboBoxLibrary.Items.Count - 1
      GoSearch()
      Enableload = True
    End If
  End Sub

  Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
    Dim i, j As Integer
    ' Only the clicked column matches, so the sorter is built once, after ListViewColumn has been
    ' set to that column.
    For i = 0 To ListView1.Columns.Count - 1
      j = e.Column
      If j = i Then
        ListViewColumn = i
        ListView1.ListViewItemSorter = New ListSorter
        ListView1.Sorting = SortOrder.Ascending
      End If
    Next i
    ListView1.ListViewItemSorter = Nothing
  End Sub

  Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
    OK()
  End Sub

  Public Sub OK()
    ButtonOK.Enabled = False
    EntryOK = False
    CalculateEnabled = False

    ' Without preview, a pending first draw takes over completely; otherwise inputs are checked,
    ' the process is reassigned and the environment goals are reloaded from the table before
    ' calculating.
    If Not EnablePreview Then
      If EnableFirstDraw Then
        FirstDraw()
        Exit Sub
      End If
      ButtonReset.Enabled = True
      CheckInputs()
      If Not EntryOK Then Exit Sub
      AssignProcess()
      CheckSettings()
      If Not EntryOK Then Exit Sub
      SetEnvironment()

    Else
      SetUpForView()

      If EnableFirstDraw Then
        FirstDraw()
        Exit Sub
      End If

      CheckInputs()
      If Not EntryOK Then Exit Sub

      ' In preview mode, parts loaded by a local search skip AssignProcess and SetEnvironment, so
      ' the settings they brought with them are kept.
      If Not InputFromLocalSearch Then
        AssignProcess()
        CheckSettings()
        If Not EntryOK Then Exit Sub
        SetEnvironment()
      Else
        CheckSettings()
        If Not EntryOK Then Exit Sub
      End If
    End If

    ' Every path reaching here has passed CheckInputs and CheckSettings; the environment boxes are
    ' checked last.
    CheckEnvironment()
    If Not EntryOK Then Exit Sub

    CalculateEnabled = True
    Calculate()
    ' PlotEnabled stays False until drawing is complete, so a Redraw triggered by a checkbox
    ' handler in between skips DrawObject.
    PlotEnabled = False
    Plot()

    ' A part from a local search gets a fresh view and origin, as FirstDraw does; other
    ' recalculations keep the current view.
    If InputFromLocalSearch Then
      InitView()
      ResetOrigin()
    End If

    DrawObject()

    ' Clearing EnableFirstDraw sends the next OK down the normal path and lets the environment
    ' combo recalculate on change.
    EnableFirstDraw = False
    ButtonOK.Enabled = False
    PlotEnabled = True
    PictureBoxViewer.Select()
  End Sub

  Private Sub LabelLeadStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelLeadStyle.Click
    ' The label and the picture both open the lead-style view through the same event.
    RaiseEvent OpenSOT223LeadStyle()
  End Sub

  Private Sub PictureBoxleadStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxleadStyle.Click
    RaiseEvent OpenSOT223LeadStyle()
  End Sub

  Private Sub TextBoxFabTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxFabTol.TextChanged
    ' Setting edits do not recalculate; SettingChanged discards the land pattern and waits for the
    ' Calculate button.
    SettingChanged()
  End Sub

  Private Sub TextBoxAsyTol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxAsyTol.TextChanged
    SettingChanged()
  End Sub

  Private Sub TextBoxMinGx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinGx.TextChanged
    SettingChanged()
  End Sub

  Private Sub TextBoxMinG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMinG.TextChanged
    SettingChanged()
  End Sub

  Private Sub TextBoxZGRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxZGRnd.TextChanged
    SettingChanged()
  End Sub

  Private Sub CheckBoxSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSettings.CheckedChanged
    ' Toggling the settings checkbox reassigns the process at once but does not recalculate.
    AssignProcess()
  End Sub

  Private Sub CheckBoxHinName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHinName.CheckedChanged
    SettingChanged()
  End Sub

  Private Sub ComboBoxEnvironment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEnvironment.SelectedIndexChanged
    If Not EnableFirstDraw Then
      SetEnvironment()
      Recalculate()
    End If
  End Sub

  Private Sub RadioButtonRect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonRect.CheckedChanged
    ' CheckedChanged fires on both checking and unchecking, so this runs when Rect is selected and
    ' also when it is cleared.
    Recalculate()
  End Sub

  Public Sub Recalculate()
    ' CalculateEnabled is False while Demo, FirstDraw and the Extract routines fill fields, so
    ' handlers fired then stop here.
    If Not CalculateEnabled Then Exit Sub
    CheckSettings()
    If Not EntryOK Then Exit Sub
    CheckEnvironment()
    If Not EntryOK Then Exit Sub
    ' After any recalculation the result no longer counts as search input, so a later OK in
    ' preview mode reassigns the process.
    InputFromLocalSearch = False
    CalculateEnabled = True
    Calculate()
    ' When PlotEnabled is False, only Calculate runs; Plot and DrawObject are skipped.
    If PlotEnabled Then
      Plot()
      DrawObject()
    End If
    PictureBoxViewer.Select()
  End Sub

  Private Sub TextBoxCYExcess_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCYExcess.TextChanged
    SettingChanged()
  End Sub

  Private Sub TextBoxXRnd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxXRnd.TextChanged
    SettingChanged()
  End Sub

  Private Sub TextBoxOutsideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxToeGoal.TextChanged
    SettingChanged()
  End Sub

  Private Sub TextBoxInsideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxHeelGoal.TextChanged
    SettingChanged()
  End Sub

  Private Sub TextBoxSideGoal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSideGoal.TextChanged
    SettingChanged()
  End Sub

  Public Sub SettingChanged()
    ResetLandPattern()
    ' The Calculate button is enabled only while the viewer is shown.
    If PictureBoxViewer.Visible Then ButtonCalculate.Enabled = True
  End Sub

  Private Sub ButtonCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCalculate.Click
    ' Unlike Recalculate, this ignores CalculateEnabled and always plots and draws.
    CheckSettings()
    If Not EntryOK Then Exit Sub
    CheckEnvironment()
    If Not EntryOK Then Exit Sub
    CalculateEnabled = True
    Calculate()
    Plot()
    DrawObject()
    PictureBoxViewer.Select()
  End Sub

  Private Sub RadioButtonCompTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCompTop.CheckedChanged
    ' Choosing a layer as top also switches that layer on, and the checkbox handler it fires
    ' redraws as well.
    If RadioButtonCompTop.Checked Then CheckBoxCompOn.Checked = True
    Redraw()
  End Sub

  Private Sub RadioButtonGoalsTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonGoalsTop.CheckedChanged
    If RadioButtonGoalsTop.Checked Then CheckBoxGoalsOn.Checked = True
    Redraw()
  End Sub

  Private Sub RadioButtonAsyTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAsyTop.CheckedChanged
    If RadioButtonAsyTop.Checked Then CheckBoxAsyOn.Checked = True
    Redraw()
  End Sub

  Private Sub RadioButtonSilkTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSilkTop.CheckedChanged
    If RadioButtonSilkTop.Checked Then CheckBoxSilkOn.Checked = True
    Redraw()
  End Sub

  Private Sub RadioButtonCYTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCYTop.CheckedChanged
    If RadioButtonCYTop.Checked Then CheckBoxCYOn.Checked = True
    Redraw()
  End Sub

  Private Sub RadioButtonLandTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLandTop.CheckedChanged
    If RadioButtonLandTop.Checked Then CheckBoxLandOn.Checked = True
    Redraw()
  End Sub

  Private Sub CheckBoxComponent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCompOn.CheckedChanged
    ' Hiding a layer drops it from the top slot, and SelectTop hands the slot to another visible
    ' layer.
    If Not CheckBoxCompOn.Checked Then
      RadioButtonCompTop.Checked = False
      SelectTop()
    End If
    Redraw()
  End Sub

  Private Sub CheckBoxGoals_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGoalsOn.CheckedChanged
    If Not CheckBoxGoalsOn.Checked Then
      RadioButtonGoalsTop.Checked = False
      SelectTop()
    End If
    Redraw()
  End Sub

  Private Sub CheckBoxAsy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAsyOn.CheckedChanged
    If Not CheckBoxAsyOn.Checked Then
      RadioButtonAsyTop.Checked = False
      SelectTop()
    End If
    Redraw()
  End Sub

  Private Sub CheckBoxSilk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSilkOn.CheckedChanged
    If Not CheckBoxSilkOn.Checked Then
      RadioButtonSilkTop.Checked = False
      SelectTop()
    End If
    Redraw()
  End Sub

  Private Sub CheckBoxCY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCYOn.CheckedChanged
    If Not CheckBoxCYOn.Checked Then
      RadioButtonCYTop.Checked = False
      SelectTop()
    End If
    Redraw()
  End Sub

  Private Sub CheckBoxLand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLandOn.CheckedChanged
    If Not CheckBoxLandOn.Checked Then
      RadioButtonLandTop.Checked = False
      SelectTop()
    End If
    Redraw()
  End Sub

  Public Sub Redraw()
    ' Layer changes before a plot exists are ignored, and focus goes back to the viewer either
    ' way.
    If PlotEnabled Then DrawObject()
    PictureBoxViewer.Select()
  End Sub

  Private Sub CheckBoxDimensOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxDimensOn.CheckedChanged
    Redraw()
  End Sub

  Private Sub CheckBoxPinNoOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxPinNoOn.CheckedChanged
    ' Showing pin numbers brings the land layer to the top, which also turns it on.
    If CheckBoxPinNoOn.Checked Then RadioButtonLandTop.Checked = True
    Redraw()
  End Sub

  Private Sub CheckBoxGridOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxGridOn.CheckedChanged
    ' The grid spacing box and its label are visible only while the grid is on.
    If CheckBoxGridOn.Checked Then
      txtGrid.Visible = True
      LabelGrid.Visible = True
    Else
      txtGrid.Visible = False
      LabelGrid.Visible = False
    End If
    Redraw()
  End Sub

  Private Sub ButtonMsgboxSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMsgboxSize.Click
    ' ImageIndex 1 marks the narrow 120-pixel panel and 0 the wide 304-pixel one; each click swaps
    ' them.
    If ButtonMsgboxSize.ImageIndex = 1 Then
      ButtonMsgboxSize.ImageIndex = 0
      PanelMsgbox.Width = 304
    Else
      ButtonMsgboxSize.ImageIndex = 1
      PanelMsgbox.Width = 120
    End If
  End Sub

  Public Sub SelectTop()
    ' If the component is already top, nothing changes; otherwise the first visible layer in the
    ' order Goals, Asy, Silk, CY, Land takes the slot, falling back to the component. With Goals
    ' off and Asy on, Asy becomes top.
    If RadioButtonCompTop.Checked Then Exit Sub
    If CheckBoxGoalsOn.Checked Then
      RadioButtonGoalsTop.Checked = True
    ElseIf CheckBoxAsyOn.Checked Then
      RadioButtonAsyTop.Checked = True
    ElseIf CheckBoxSilkOn.Checked Then
      RadioButtonSilkTop.Checked = True
    ElseIf CheckBoxCYOn.Checked Then
      RadioButtonCYTop.Checked = True
    ElseIf CheckBoxLandOn.Checked Then
      RadioButtonLandTop.Checked = True
    Else
      RadioButtonCompTop.Checked = True
    End If
  End Sub

  Private Sub PictureBoxViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.Click
    PictureBoxViewer.Select()
  End Sub

  Public Sub Reset()
    ' Reference tables are recopied first, and a bad name suffix stops the reset before anything
    ' else changes.
    ParseProcess()
    If FatalError Then Exit Sub

    ToolBarButtonWeb.Enabled = False

    MainForm1.BuildBatch = False

    PictureBoxWarn.Visible = False

    ' Demo loads and draws either the part handed over by the main form or the demo values.
    Demo()
    TabControl1.SelectedIndex = 0

    ' A main-form part that parsed stays on screen; if parsing failed, Demo has already cleared
    ' this field and the blanking below runs.
    If MainForm1.ZENVEREXComponent <> "" Then Exit Sub

    ' Messages are kept when the form was opened from a search.
    If Not MainForm1.InputFromSearch Then
      PictureBoxWarn.Visible = False
      PanelMsgbox.Visible = False
      ButtonMsgboxSize.ImageIndex = 1
      PanelMsgbox.Width = 120
      TextBoxMessage.Text = ""
    End If

    ButtonReset.Enabled = False
    GroupBoxSettings.Enabled = False
    GroupBoxEnvironment.Enabled = False
    ComboBoxEnvironment.Enabled = False
    ButtonCalculate.Enabled = False

    PanelComponent.Enabled = True

    ' Fields, process goals, environment and land pattern are all cleared, and EnableFirstDraw
    ' makes the next OK run FirstDraw.
    ClearInputs()
    ResetProcess()
    ResetEnvironment()
    ResetLandPattern()
    Me.Text = TitleCalc & TitleType & "Untitled"
    ButtonOK.Enabled = False
    EnableFirstDraw = True
    TextBoxPitch.Select()

  End Sub

  Public Sub Demo()
    ' With the search box showing, the preview shows a placeholder and the remembered search
    ' string is cleared.
    If GroupBoxSearch.Visible Then
      txtPreview = "Nothing Selected"
      PreviewGraphic()
      OldSearchStr = ""
    Else
      SetUpForView()
    End If

    ' CalculateEnabled is False while fields are filled, so change handlers do not recalculate
    ' half-loaded values.
    CalculateEnabled = False
    ClearInputs()

    If MainForm1.ZENVEREXComponent <> "" Then

      ZENVEREXComponent = MainForm1.ZENVEREXComponent
      ZENVEREXProcess = MainForm1.ZENVEREXProcess

      ' The part is parsed before the process, and a failure in either clears
      ' MainForm1.ZENVEREXComponent.
      ExtractZENVEREXPart()
      If FatalError Then
        MainForm1.ZENVEREXComponent = ""
      Else
        ExtractZENVEREXProcess()
        If FatalError Then
          MainForm1.ZENVEREXComponent = ""
        End If
      End If
    End If

    PanelMsgbox.Visible = False

    ' This branch also runs when the main form's part failed to parse, because that path cleared
    ' the field above.
    If MainForm1.ZENVEREXComponent = "" Then
      TextBoxPitch.Text = 2.3.ToString("0.00")
      TextBoxPins.Text = 4.ToString("0")
      TextBoxLmin.Text = 6.7.ToString("0.00")
      TextBoxLmax.Text = 7.3.ToString("0.00")
      txtSmin.Text = ""
      txtSmax.Text = ""
      TextBoxTmin.Text = 0.9.ToString("0.00")
      TextBoxTmax.Text = 1.3.ToString("0.00")
      TextBoxW1min.Text = 0.6.ToString("0.00")
      TextBoxW1max.Text = 0.88.ToString("0.00")
      TextBoxW2min.Text = 2.9.ToString("0.00")
      TextBoxW2max.Text = 3.18.ToString("0.00")
      TextBoxAmax.Text = 3.7.ToString("0.00")
      TextBoxBmax.Text = 6.7.ToString("0.00")
      TextBoxHmax.Text = 1.8.ToString("0.00")
    End If

    ' FirstDraw skips the table lookup when a main-form part is loaded, so the process values set
    ' by ExtractZENVEREXProcess are kept.
    FirstDraw()

    PlotEnabled = True
    ButtonDemo.Enabled = False
    ButtonReset.Enabled = True
    ButtonOK.Enabled = False
    CalculateEnabled = True
    EnableResize = True
    PictureBoxViewer.Select()
  End Sub

  Public Sub FirstDraw()
    ' If a check fails, EnableFirstDraw stays True and CalculateEnabled stays False, so the next
    ' OK tries FirstDraw again and Recalculate stays idle.
    CalculateEnabled = False
    PlotEnabled = True
    CheckInputs()
    If Not EntryOK Then Exit Sub
    ' Table goals are used only for parts that are neither handed over by the main form nor loaded
    ' by a local search; those keep their own settings.
    If MainForm1.ZENVEREXComponent = "" And Not InputFromLocalSearch Then
      GetProcess()
      ' Column 1 of the process row sets the settings checkbox: a value of 1 checks it.
      If SOTProc(Process, 1) = 1 Then
        CheckBoxSettings.Checked = True
      Else
        CheckBoxSettings.Checked = False
      End If
      AssignProcess()
      SetEnvironment()
    End If
    CheckSettings()
    If Not EntryOK Then Exit Sub
    ComboBoxEnvironment.Enabled = True
    CheckEnvironment()
    If Not EntryOK Then Exit Sub
    CalculateEnabled = True
    Calculate()
    ' PlotEnabled is lowered so that the radio and checkbox handlers fired by the next two lines
    ' skip DrawObject in Redraw.
    PlotEnabled = False
    RadioButtonCompTop.Checked = True
    CheckBoxDimensOn.Checked = True
    PlotEnabled = True
    Plot()
    ' The view and origin are reset only here and on a local-search OK, so other recalculations
    ' keep the current view.
    InitView()
    ResetOrigin()
    DrawObject()
    EnableFirstDraw = False
  End Sub

  Public Sub SetEnvironment()
    ' Process selects the SOTProc row from the pitch and dimension boxes; see GetProcess.
    GetProcess()
    ' Each environment has five goals in the order toe, heel, side, courtyard excess, X round:
    ' index 0 reads columns SOTProcessStart to +4, index 1 reads +5 to +9, and index 2 reads +10
    ' to +14.
    If ComboBoxEnvironment.SelectedIndex = 0 Then
      PanelEnvironment.Enabled = False
      TextBoxToeGoal.Text = SOTProc(Process, SOTProcessStart).ToString("0.00")
      TextBoxHeelGoal.Text = SOTProc(Process, SOTProcessStart + 1).ToString("0.00")
      TextBoxSideGoal.Text = SOTProc(Process, SOTProcessStart + 2).ToString("0.00")
      TextBoxCYExcess.Text = SOTProc(Process, SOTProcessStart + 3).ToString("0.00")
      TextBoxXRnd.Text = SOTProc(Process, SOTProcessStart + 4).ToString("0.00")

    ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
      PanelEnvironment.Enabled = False
      TextBoxToeGoal.Text = SOTProc(Process, SOTProcessStart + 5).ToString("0.00")
      TextBoxHeelGoal.Text = SOTProc(Process, SOTProcessStart + 6).ToString("0.00")
      TextBoxSideGoal.Text = SOTProc(Process, SOTProcessStart + 7).ToString("0.00")
      TextBoxCYExcess.Text = SOTProc(Process, SOTProcessStart + 8).ToString("0.00")
      TextBoxXRnd.Text = SOTProc(Process, SOTProcessStart + 9).ToString("0.00")
    ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
      PanelEnvironment.Enabled = False
      TextBoxToeGoal.Text = SOTProc(Process, SOTProcessStart + 10).ToString("0.00")
      TextBoxHeelGoal.Text = SOTProc(Process, SOTProcessStart + 11).ToString("0.00")
      TextBoxSideGoal.Text = SOTProc(Process, SOTProcessStart + 12).ToString("0.00")
      TextBoxCYExcess.Text = SOTProc(Process, SOTProcessStart + 13).ToString("0.00")
      TextBoxXRnd.Text = SOTProc(Process, SOTProcessStart + 14).ToString("0.00")
    Else
      ' The user environment, and a combo with no selection (index -1), read columns 4 to 8 and
      ' leave the panel editable.
      PanelEnvironment.Enabled = True
      TextBoxToeGoal.Text = SOTProc(Process, 4).ToString("0.00")
      TextBoxHeelGoal.Text = SOTProc(Process, 5).ToString("0.00")
      TextBoxSideGoal.Text = SOTProc(Process, 6).ToString("0.00")
      TextBoxCYExcess.Text = SOTProc(Process, 7).ToString("0.00")
      TextBoxXRnd.Text = SOTProc(Process, 8).ToString("0.00")
    End If
  End Sub

  Public Sub ResetEnvironment()
    ' X Round is not cleared here.
    TextBoxToeGoal.Text = ""
    TextBoxHeelGoal.Text = ""
    TextBoxSideGoal.Text = ""
    txtToeMin.Text = ""
    txtHeelMin.Text = ""
    txtSideMin.Text = ""
    txtToeMax.Text = ""
    txtHeelMax.Text = ""
    txtSideMax.Text = ""
    TextBoxCYExcess.Text = ""
  End Sub

  Public Sub CheckEnvironment()
    ' EntryOK starts False, so every early exit reports failure; only the first bad field is
    ' reported and focused.
    EntryOK = False

    If Not IsNumeric(TextBoxCYExcess.Text) Then
      Messages.MessageInvalidInput("Courtyard Excess")
      TextBoxCYExcess.SelectAll()
      TextBoxCYExcess.Select()
      Exit Sub
    End If

    txtMsg = "X Round"
    ' X Round must lie between 0.01 and 0.5: 0.25 passes, while 0.6 and 0.005 are rejected.
    If IsNumeric(TextBoxXRnd.Text) Then
      If CType(TextBoxXRnd.Text, Single) > 0.5 Or _
        CType(TextBoxXRnd.Text, Double) < 0.01 Then
        Messages.MessageInvalidInput(txtMsg)
        TextBoxXRnd.SelectAll()
        TextBoxXRnd.Select()
        Exit Sub
      End If
    Else
      Messages.MessageInvalidInput(txtMsg)
      TextBoxXRnd.SelectAll()
      TextBoxXRnd.Select()
      Exit Sub
    End If

    If Not IsNumeric(TextBoxToeGoal.Text) Then
      Messages.MessageInvalidInput("Toe Goal")
      TextBoxToeGoal.SelectAll()
      TextBoxToeGoal.Select()
      Exit Sub
    End If

    If Not IsNumeric(TextBoxHeelGoal.Text) Then
      Messages.MessageInvalidInput("Heel Goal")
      TextBoxHeelGoal.SelectAll()
      TextBoxHeelGoal.Select()
      Exit Sub
    End If

    If Not IsNumeric(TextBoxSideGoal.Text) Then
      Messages.MessageInvalidInput("Side Goal")
      TextBoxSideGoal.SelectAll()
      TextBoxSideGoal.Select()
      Exit Sub
    End If

    EntryOK = True

  End Sub

  '---------------------------------------------------------------
  'Process control
  '---------------------------------------------------------------
  Public Sub ParseProcess()
    Dim i, j As Integer
    ' Each element in rows 1 to 4 and columns 1 to 33 of MainForm1.refSOTProc is copied into
    ' SOTProc.
    For i = 1 To 4
      For j = 1 To 33
        SOTProc(i, j) = MainForm1.refSOTProc(i, j)
      Next j
    Next i

    Dim ProcessData() As String
    Dim txtData, Separator As String
    ' Both ';' and '=' split the text, and the second piece becomes the suffix: 'Suffix=ABC' gives
    ' 'ABC'.
    Separator = ";="
    Dim SeparatorChar(1) As Char
    SeparatorChar = Separator.ToCharArray()
    txtData = MainForm1.usrNameSuffix
    ' Text with no separator gives one piece, so reading piece 1 throws, and a Nothing value
    ' throws on Split; either way FatalError is set and the text goes out through strParseError
    ' and SOT223ParseFail.
    Try
      ProcessData = txtData.Split(SeparatorChar)
      usrNameSuffix = ProcessData(1)
      FatalError = False
    Catch exp As Exception
      FatalError = True
      MainForm1.strParseError = txtData
      RaiseEvent SOT223ParseFail()
    End Try
  End Sub

  Public Sub GetProcess()
    Dim DPitch As Double
    ' A non-numeric pitch becomes 0, but the other five texts go through CType unchecked, which
    ' throws on non-numeric text, so they must already hold numbers.
    If IsNumeric(TextBoxPitch.Text) Then DPitch = CType(TextBoxPitch.Text, Double) Else DPitch = 0
    Process = DualCalc.GetProcess(DPitch, CType(TextBoxLmin.Text, Double), CType(TextBoxLmax.Text, Double), _
        CType(TextBoxTmin.Text, Double), CType(TextBoxTmax.Text, Double), CType(TextBoxAmax.Text, Double))
  End Sub

End Class
