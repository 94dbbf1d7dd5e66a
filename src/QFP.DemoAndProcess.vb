' Resets the land-pattern form and loads demonstration data. Reset first copies the process tables
' and the user naming suffix in ParseProcess, then Demo either extracts a remotely supplied part
' or fills the inputs with sample dimensions for one of three package styles, chosen by DrawCQFP
' and DrawPLC. FirstDraw then validates the inputs, picks a process row, fills the environment and
' settings fields, calculates and plots. GetProcess sets the shared Process row index that
' SetEnvironment and AssignProcess read from QFPProc, so it runs before them. EntryOK and
' FatalError carry success between steps, and callers return early when either signals failure.
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleQuadCalc
Partial Public Class QFP
    Inherits System.Windows.Forms.Form

 'Declaration of objects

 'Declaration of local variables
 Dim TitleType As String          'type of land pattern
 Dim txtMsg As String         'dialog text
 Dim txtPreview As String      'warning message
 Dim usrNameSuffix As String 'User naming conventions
 ''' <summary>
 ''' Row index into QFPProc. Rows 1-4 come from refQFPProc and row 5 from refPLCProc; GetProcess is
 ''' the only code that sets it.
 ''' </summary>
 Dim Process As Integer  'Pitch Level index
 ''' <summary>
 ''' Set by the Check routines; FirstDraw stops at the first False.
 ''' </summary>
 Dim EntryOK As Boolean          'Terminate Sub when false
 Dim DrawCQFP As Boolean         'Draw.vb triggers drawing cquad | pclcc
 Dim DrawPLC As Boolean         'Draw.vb triggers drawing plcc
 Dim ZENVEREXComponent As String  'Remote Product Code
 Dim ZENVEREXProcess As String    'Remote process types
 ''' <summary>
 ''' Set by ParseProcess; Demo also reads it after each remote extraction call.
 ''' </summary>
 Dim FatalError As Boolean 'has a FatalError occured?
 Dim OldSearchStr As String

 'Environment objects/subs/fns
#Region "Environment"
 Sub Reset()      'Sub Reset 
  ' ParseProcess runs first so a parse failure aborts the reset before any control is touched.
  ParseProcess()  'user settings
  If FatalError Then Return
  ToolBarButtonWeb.Enabled = False
  MainForm1.BuildBatch = False

  PictureBoxWarn.Visible = False
  TextBoxMessage.Text = ""
  Demo()
  TabControl1.SelectedIndex = 0
  ' With a remote component code still present after Demo, the reset stops here, so the extracted
  ' part stays on screen.
  If MainForm1.ZENVEREXComponent <> "" Then Return 'reset all
  ' Input that came from a search keeps its message panel and warning as they are.
  If Not MainForm1.InputFromSearch Then 'if false, reset inputs to enable new entries
   PictureBoxWarn.Visible = False
   PanelMsgbox.Visible = False
   ButtonMsgboxSize.ImageIndex = 1
   PanelMsgbox.Width = 120
   TextBoxMessage.Text = ""
  End If
  If MainForm1.ZENVEREXComponent <> "" Then Return 'reset only displayable objects
  CheckBoxfid.Checked = False '
  ButtonReset.Enabled = False
  GroupBoxSettings.Enabled = False 'settings frame
  GroupBoxEnvironment.Enabled = False 'nep frame
  ComboBoxEnvironment.Enabled = False
  ButtonCalculate.Enabled = False 'calculate button
  PanelComponent1.Enabled = True  'component pnl1
  PanelComponent2.Enabled = True  'component pnl2
  ' For a local reset, the demo values Demo just wrote are cleared again along with all derived
  ' fields, leaving a blank form titled Untitled.
  ClearInputs()
  ResetProcess()
  ResetEnvironment()
  ResetLandPattern()
  Me.Text = TitleCalc & TitleType & "Untitled"
  ButtonOK.Enabled = False
  EnableFirstDraw = True
  TextBoxPitch.Select()
 End Sub
 ''' <summary>
 ''' Loads sample inputs or a remote part and triggers the first draw; ButtonOK is disabled and
 ''' Reset enabled afterwards.
 ''' </summary>
 Sub Demo()
  Dim DemValue As Integer
  If GroupBoxSearch.Visible Then
   txtPreview = "Nothing Selected"
   PreviewGraphic()
   OldSearchStr = ""
  Else
   SetUpForView()
  End If
  CalculateEnabled = False
  ClearInputs()
  ' Copies the remote product code and process types into local fields for the extraction
  ' routines.
  If MainForm1.ZENVEREXComponent <> "" Then
   ZENVEREXComponent = MainForm1.ZENVEREXComponent
   ZENVEREXProcess = MainForm1.ZENVEREXProcess
   ExtractZENVEREXPart()
   If FatalError Then
    ' Clearing the remote code on failure makes the test at ExitSub true, so the demo values are
    ' loaded instead of a half-extracted part.
    MainForm1.ZENVEREXComponent = ""
    GoTo ExitSub
   End If
   ExtractZENVEREXProcess()
   If FatalError Then MainForm1.ZENVEREXComponent = ""
  End If
ExitSub:
  PanelMsgbox.Visible = False
  PlotEnabled = False
  If MainForm1.ZENVEREXComponent = "" Then
   ' DrawCQFP wins if both flags are set; with neither set, the QFP sample is used.
   If DrawCQFP Then
    '************************************
    'demo for cquad
    '************************************
    TextBoxPitch.Text = 1.27.ToString("0.00")
    DemValue = 13
    TextBoxPinsA.Text = DemValue.ToString("0")
    DemValue = 13
    TextBoxPinsB.Text = DemValue.ToString("0")
    TextBoxL1min.Text = 22.23.ToString("0.00")
    TextBoxL1max.Text = 22.47.ToString("0.00")
    TextBoxL2min.Text = 22.23.ToString("0.00")
    TextBoxL2max.Text = 22.47.ToString("0.00")
    txtS1min.Text = ""
    txtS1max.Text = ""
    txtS2min.Text = ""
    txtS2max.Text = ""
    TextBoxT1min.Text = 1.02.ToString("0.00")
    TextBoxT1max.Text = 1.27.ToString("0.00")
    TextBoxW1min.Text = 0.2.ToString("0.00")
    TextBoxW1max.Text = 0.33.ToString("0.00")
    TextBoxAmax.Text = 17.78.ToString("0.00")
    TextBoxBmax.Text = 17.78.ToString("0.00")
    TextBoxHmax.Text = 4.92.ToString("0.00")
   ElseIf DrawPLC Then
    '************************************
    'demo for plcc
    '************************************
    TextBoxPitch.Text = 1.27.ToString("0.00")
    DemValue = 7
    TextBoxPinsA.Text = DemValue.ToString("0")
    DemValue = 9
    TextBoxPinsB.Text = DemValue.ToString("0")
    TextBoxL1min.Text = 12.32.ToString("0.00")
    TextBoxL1max.Text = 12.57.ToString("0.00")
    TextBoxL2min.Text = 14.86.ToString("0.00")
    TextBoxL2max.Text = 15.11.ToString("0.00")
    txtS1min.Text = ""
    txtS1max.Text = ""
    txtS2min.Text = ""
    txtS2max.Text = ""
    TextBoxW1min.Text = 0.33.ToString("0.00")
    TextBoxW1max.Text = 0.53.ToString("0.00")
    TextBoxT1min.Text = 1.5.ToString("0.00")
    DemValue = 2
    ' Whole numbers formatted with "0.00" show two decimals, so 2 becomes "2.00".
    TextBoxT1max.Text = DemValue.ToString("0.00")
    TextBoxAmax.Text = 11.51.ToString("0.00")
    TextBoxBmax.Text = 14.05.ToString("0.00")
    TextBoxHmax.Text = 3.57.ToString("0.00")
   Else
    '************************************
    'demo for qfp
    '************************************
    TextBoxPitch.Text = 0.5.ToString("0.00")
    ' QFP sample: 10 pins on side A and 16 on side B at 0.50 pitch.
    DemValue = 10
    TextBoxPinsA.Text = DemValue.ToString("0")
    DemValue = 16
    TextBoxPinsB.Text = DemValue.ToString("0")
    RadioButtonPin1Side.Checked = True
    TextBoxL1min.Text = 8.8.ToString("0.00")
    TextBoxL1max.Text = 9.2.ToString("0.00")
    TextBoxL2min.Text = 11.8.ToString("0.00")
    TextBoxL2max.Text = 12.2.ToString("0.00")
    txtS1min.Text = ""
    txtS1max.Text = ""
    txtS2min.Text = ""
    txtS2max.Text = ""
    TextBoxT1min.Text = 0.4.ToString("0.00")
    TextBoxT1max.Text = 0.8.ToString("0.00")
    TextBoxW1min.Text = 0.1.ToString("0.00")
    TextBoxW1max.Text = 0.3.ToString("0.00")
    CheckBoxTab.Checked = False
    DemValue = 7
    TextBoxAmax.Text = DemValue.ToString("0.00")
    DemValue = 10
    TextBoxBmax.Text = DemValue.ToString("0.00")
    TextBoxHmax.Text = 2.2.ToString("0.00")
   End If
  End If
  ' PlotEnabled stays False while the fields are filled and is set True only after FirstDraw
  ' returns.
  FirstDraw()
  PlotEnabled = True
  ButtonDemo.Enabled = False
  ButtonReset.Enabled = True
  ButtonOK.Enabled = False
  CalculateEnabled = True
  EnableResize = True 'allow to draw tab when screen resize
  PictureBoxViewer.Select()
 End Sub
 ''' <summary>
 ''' Runs validation, process selection, calculation and drawing in a fixed order; each check leaves
 ''' EntryOK False and stops the chain on bad input.
 ''' </summary>
 Sub FirstDraw()
  CalculateEnabled = False
  CheckInputs()
  If EntryOK = False Then Return
  ' Process defaults are loaded only for local entry; a remote part or a local search result keeps
  ' its own settings.
  If MainForm1.ZENVEREXComponent = "" And Not InputFromLocalSearch Then
   GetProcess()
   ' Column 1 of the process row set to 1 ticks CheckBoxSettings, which AssignProcess then reads,
   ' so this must precede it.
   If QFPProc(Process, 1) = 1 Then
    CheckBoxSettings.Checked = True
   Else
    CheckBoxSettings.Checked = False
   End If
   AssignProcess()
   ' Follows AssignProcess because it reads the ComboBoxEnvironment index that AssignProcess
   ' selected.
   SetEnvironment()
  End If
  CheckSettings()
  If EntryOK = False Then Return
  ComboBoxEnvironment.Enabled = True 'enable entries in combobox
  CheckEnvironment()
  If EntryOK = False Then Return
  CalculateEnabled = True
  Calculate()
  ' Plotting is switched off while the view options, plot and origin are set up, then switched
  ' back on.
  PlotEnabled = False
  RadioButtonCompTop.Checked = True
  CheckBoxDimensOn.Checked = True
  Plot()
  InitView()
  ResetOrigin()
  DrawObject()
  PlotEnabled = True
  EnableFirstDraw = False
 End Sub
#Region "Process"
 ''' <summary>
 ''' Fills the five environment fields from the current process row. Indexes 0, 1 and 2 read blocks
 ''' of five columns starting at QFPProcessStart, +5 and +10; for example, index 1 reads the outside
 ''' goal from QFPProcessStart+5 and X round from +9.
 ''' </summary>
 Sub SetEnvironment()      'Number existing Process methods
  GetProcess()
  If ComboBoxEnvironment.SelectedIndex = 0 Then
   PanelEnvironment.Enabled = False
   TextBoxOutsideGoal.Text = QFPProc(Process, QFPProcessStart).ToString("0.00")
   TextBoxInsideGoal.Text = QFPProc(Process, QFPProcessStart + 1).ToString("0.00")
   TextBoxSideGoal.Text = QFPProc(Process, QFPProcessStart + 2).ToString("0.00")
   TextBoxCYExcess.Text = QFPProc(Process, QFPProcessStart + 3).ToString("0.00")
   TextBoxXRnd.Text = QFPProc(Process, QFPProcessStart + 4).ToString("0.00")
  ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
   PanelEnvironment.Enabled = False
   TextBoxOutsideGoal.Text = QFPProc(Process, QFPProcessStart + 5).ToString("0.00")
   TextBoxInsideGoal.Text = QFPProc(Process, QFPProcessStart + 6).ToString("0.00")
   TextBoxSideGoal.Text = QFPProc(Process, QFPProcessStart + 7).ToString("0.00")
   TextBoxCYExcess.Text = QFPProc(Process, QFPProcessStart + 8).ToString("0.00")
   TextBoxXRnd.Text = QFPProc(Process, QFPProcessStart + 9).ToString("0.00")
  ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
   PanelEnvironment.Enabled = False
   TextBoxOutsideGoal.Text = QFPProc(Process, QFPProcessStart + 10).ToString("0.00")
   TextBoxInsideGoal.Text = QFPProc(Process, QFPProcessStart + 11).ToString("0.00")
   TextBoxSideGoal.Text = QFPProc(Process, QFPProcessStart + 12).ToString("0.00")
   TextBoxCYExcess.Text = QFPProc(Process, QFPProcessStart + 13).ToString("0.00")
   TextBoxXRnd.Text = QFPProc(Process, QFPProcessStart + 14).ToString("0.00")
  Else 'User Defined
   PanelEnvironment.Enabled = True
   TextBoxOutsideGoal.Text = QFPProc(Process, 4).ToString("0.00")
   TextBoxInsideGoal.Text = QFPProc(Process, 5).ToString("0.00")
   TextBoxSideGoal.Text = QFPProc(Process, 6).ToString("0.00")
   TextBoxCYExcess.Text = QFPProc(Process, 7).ToString("0.00")
   TextBoxXRnd.Text = QFPProc(Process, 8).ToString("0.00")
  End If
 End Sub
 ''' <summary>
 ''' Clears four environment fields; TextBoxXRnd is cleared in ResetProcess instead.
 ''' </summary>
 Sub ResetEnvironment()
  TextBoxOutsideGoal.Text = ""
  TextBoxInsideGoal.Text = ""
  TextBoxSideGoal.Text = ""
  TextBoxCYExcess.Text = ""
 End Sub
 Sub CheckEnvironment()
  ' Starts as False so every early Exit Sub reports failure to FirstDraw.
  EntryOK = False
  txtMsg = "Courtyard Excess"
  If IsNumeric(TextBoxCYExcess.Text) Then
   ' Courtyard excess must be strictly positive; 0 or a negative value is rejected.
   If Not (CDbl(TextBoxCYExcess.Text) > 0) Then
    MessageInvalidInput(txtMsg)
    TextBoxCYExcess.Select()
    Exit Sub
   End If
  Else
   MessageInvalidInput(txtMsg)
   TextBoxCYExcess.Select()
   Exit Sub
  End If
  txtMsg = "X Round"
  If IsNumeric(TextBoxXRnd.Text) Then
   ' X round must lie in 0.01 to 0.5 inclusive: 0.05 passes, 0.6 and 0.005 fail.
   If CDbl(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then
    MessageInvalidRoundoff(txtMsg)
    TextBoxXRnd.Select()
    Exit Sub
   End If
  Else
   MessageInvalidRoundoff(txtMsg)
   TextBoxXRnd.Select()
   Exit Sub
  End If
  ' The three goals are only checked for being numeric; any sign or size passes.
  If Not IsNumeric(TextBoxOutsideGoal.Text) Then
   MessageInvalidInput(txtOutSideGoal.Text)
   TextBoxOutsideGoal.Select()
   Exit Sub
  End If
  If Not IsNumeric(TextBoxInsideGoal.Text) Then
   MessageInvalidInput(txtInsideGoal.Text)
   TextBoxInsideGoal.Select()
   Exit Sub
  End If
  If Not IsNumeric(TextBoxSideGoal.Text) Then
   MessageInvalidInput("Side Goal")
   TextBoxSideGoal.Select()
   Exit Sub
  End If
  EntryOK = True
 End Sub
#End Region 'Process
#Region "System"
 ''' <summary>
 ''' Copies a 4 by 35 block from refQFPProc into rows 1-4 and refPLCProc into row 5, then reads the
 ''' naming suffix.
 ''' </summary>
 Sub ParseProcess()     'Assign header contents to Process
  Dim i As Integer
  Dim j As Integer
  Dim Separators() As Char = {CChar(";"), CChar("=")}
  Dim tempStr() As String
  Dim usrNameStr As String
  For i = 1 To 4
   For j = 1 To 35
    QFPProc(i, j) = MainForm1.refQFPProc(i, j)
   Next j
  Next i
  For j = 1 To 35
   QFPProc(5, j) = MainForm1.refPLCProc(j)
  Next j
  usrNameStr = MainForm1.usrNameSuffix
  Try
   ' Splits on either ';' or '=' and keeps the second piece, so "a=b;c" gives "b". A string with
   ' no separator has no index 1, and the exception is caught below.
   tempStr = usrNameStr.Split(Separators)
   usrNameSuffix = tempStr(1)
   FatalError = False
  Catch ex As Exception
   ' On failure, the raw string is kept in strParseError for the handler of QFPParseFail, and
   ' Reset then returns.
   FatalError = True
   MainForm1.strParseError = usrNameStr
   RaiseEvent QFPParseFail()
  End Try
 End Sub 'Sub ParseProcess()
 ''' <summary>
 ''' A non-numeric pitch is passed as 0, but the other five fields must hold numbers or CDbl throws.
 ''' </summary>
 Sub GetProcess()
    Dim PitchVal As Double
    If IsNumeric(TextBoxPitch.Text) Then
        PitchVal = CDbl(TextBoxPitch.Text)
    Else
        PitchVal = 0
    End If
    Process = QuadCalc.GetProcess(PitchVal, CDbl(TextBoxL1min.Text), CDbl(TextBoxL1max.Text), CDbl(TextBoxT1min.Text), CDbl(TextBoxT1max.Text), CDbl(TextBoxAmax.Text))
 End Sub 'Sub GetProcess()
#End Region 'System
#End Region 'Environment
#Region "Process"
 ''' <summary>
 ''' Sets the environment, settings fields, pad shape and reference-designator option from the
 ''' current process row and MainForm1.GenVar.
 ''' </summary>
 Sub AssignProcess() 'Assign contents of Process to objects
  GetProcess()
  'calculations per environment
  If MainForm1.GenVar(2) = "M" Then
   ComboBoxEnvironment.SelectedIndex = 0 'Most
  ElseIf MainForm1.GenVar(2) = "N" Then
   ComboBoxEnvironment.SelectedIndex = 1 'Nominal
  ElseIf MainForm1.GenVar(2) = "L" Then
   ComboBoxEnvironment.SelectedIndex = 2 'Least
  ElseIf MainForm1.GenVar(2) = "U" Then
   ComboBoxEnvironment.SelectedIndex = 3 'UserDefined
  Else
   ' Any GenVar(2) letter other than M, N, L or U falls back to column 2 of the process row, used
   ' as the combo index.
   ComboBoxEnvironment.SelectedIndex = CInt(QFPProc(Process, 2))
  End If
  LabelEnvironment.Text = MainForm1.strEnvironment
  'check use of settings
  If CheckBoxSettings.Checked = False Then
   PanelSettings.Enabled = False
   TextBoxFabTol.Text = QFPProc(Process, QFPProcessStart + 15).ToString("0.00")
   TextBoxAsyTol.Text = QFPProc(Process, QFPProcessStart + 16).ToString("0.00")
   TextBoxZGRnd.Text = QFPProc(Process, QFPProcessStart + 17).ToString("0.00")
   TextBoxMinG.Text = QFPProc(Process, QFPProcessStart + 18).ToString("0.00")
   TextBoxMinGx.Text = QFPProc(Process, QFPProcessStart + 19).ToString("0.00")
   TextBoxMinGy.Text = QFPProc(Process, QFPProcessStart + 20).ToString("0.00")
   RadioButtonOval.Checked = True
  Else
   PanelSettings.Enabled = True
   TextBoxFabTol.Text = QFPProc(Process, 9).ToString("0.00")
   TextBoxAsyTol.Text = QFPProc(Process, 10).ToString("0.00")
   TextBoxZGRnd.Text = QFPProc(Process, 11).ToString("0.00")
   TextBoxMinG.Text = QFPProc(Process, 12).ToString("0.00")
   TextBoxMinGx.Text = QFPProc(Process, 13).ToString("0.00")
   TextBoxMinGy.Text = QFPProc(Process, 14).ToString("0.00")
   ' Column 3 chooses the pad shape: 0 gives oval, any other value gives rectangular.
   If QFPProc(Process, 3) = 0 Then
    RadioButtonOval.Checked = True
   Else
    RadioButtonRect.Checked = True
   End If
  End If
  'reference designator
  If MainForm1.GenVar(1) = "T" Then
   CheckBoxHinName.Checked = True
  Else
   CheckBoxHinName.Checked = False
  End If
 End Sub 'Sub AssignProcess()
 ''' <summary>
 ''' Clears the settings fields and X round and hides the lead-style picture and label.
 ''' </summary>
 Sub ResetProcess()
  TextBoxFabTol.Text = ""
  TextBoxAsyTol.Text = ""
  TextBoxZGRnd.Text = ""
  TextBoxXRnd.Text = ""
  TextBoxMinGy.Text = ""
  TextBoxMinGx.Text = ""
  TextBoxMinG.Text = ""
  PictureBoxleadStyle.Visible = False
  LabelLeadStyle.Visible = False
 End Sub
#End Region 'Process
#Region "Land Pattern"
 ''' <summary>
 ''' Clears every calculated land-pattern result. Print, wizard and calculate stay disabled until a
 ''' new calculation, while Demo and Reset are re-enabled.
 ''' </summary>
 Sub ResetLandPattern()
  txtOutSideGoal.Text = ""
  txtOutsideMin.Text = ""
  txtOutsideMax.Text = ""
  txtInsideGoal.Text = ""
  txtInsideMin.Text = ""
  txtInsideMax.Text = ""
  txtSideGoal.Text = ""
  txtSideMin.Text = ""
  txtSideMax.Text = ""
  txtGmin.Text = ""
  txtGXmin.Text = ""
  txtGYmin.Text = ""
  txtG1min.Text = ""
  txtG2min.Text = ""
  txtE.Text = ""
  txtZ1max.Text = ""
  txtZ2max.Text = ""
  txtX1.Text = ""
  txtY1.Text = ""
  txtC1.Text = ""
  txtC2.Text = ""
  txtX2.Text = ""
  txtY2.Text = ""
  txtV1.Text = ""
  txtV2.Text = ""
  txtR1.Text = ""
  txtR2.Text = ""
  TextBoxlandName.Text = ""
  ButtonDemo.Enabled = True
  ButtonReset.Enabled = True
  ToolBarButtonPrint.Enabled = False
  ToolBarButtonWizard.Enabled = False
  ButtonCalculate.Enabled = False
 End Sub
#End Region 'Land Pattern
#Region "Reset"
 Sub ClearInputs()
  TextBoxPitch.Text = ""
  TextBoxPinsA.Text = ""
  TextBoxPinsB.Text = ""
  ' Restores the pin-total display: the editable TextBoxPinsTotal shows under the "Search Total"
  ' label and txtPinsTotal is hidden.
  LabelPinsTotal.Text = "Search Total"
  TextBoxPinsTotal.Text = ""
  txtPinsTotal.Text = ""
  TextBoxPinsTotal.Visible = True
  txtPinsTotal.Visible = False
  TextBoxL1min.Text = ""
  TextBoxL1max.Text = ""
  TextBoxL2min.Text = ""
  TextBoxL2max.Text = ""
  txtS1min.Text = ""
  txtS1max.Text = ""
  txtS2min.Text = ""
  txtS2max.Text = ""
  TextBoxT1min.Text = ""
  TextBoxT1max.Text = ""
  TextBoxW1min.Text = ""
  TextBoxW1max.Text = ""
  TextBoxT2min.Text = ""
  TextBoxT2max.Text = ""
  TextBoxW2min.Text = ""
  TextBoxW2max.Text = ""
  TextBoxAmax.Text = ""
  TextBoxBmax.Text = ""
  TextBoxHmax.Text = ""
  CheckBoxfid.Checked = False
  ' Reset and Demo both disable ButtonOK again after calling this.
  ButtonOK.Enabled = True
 End Sub 'Sub ClearInputs()
#End Region 'Reset
End Class 'Partial Public Class QFP
