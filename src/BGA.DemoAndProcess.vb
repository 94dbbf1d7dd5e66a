' Runs the form's demo and its input-checking path. Demo clears the inputs, then fills them either
' from MainForm1's ZENVEREX fields or from fixed sample values, and passes control to FirstDraw.
' FirstDraw runs a fixed chain: CheckInputs, then AssignProcess for manual entry only, then
' CheckSettings, Calculate and the drawing calls, and it stops at the first failure. AssignProcess
' uses GetProcess to pick a row of BGAProc from the ball size and fills the settings boxes from
' it. EntryOK, Process and FatalError are the shared state between steps, while ParseProcess loads
' BGAProc and the Clear/Reset methods blank groups of boxes and reset buttons.
Partial Public Class BGA
    Inherits System.Windows.Forms.Form

    Private txtMsg As String
    Private txtPreview As String
    Private usrNameSuffix As String
    ''' <summary>
    ''' Row index into BGAProc. GetProcess resets it to 1 before choosing from the ball size, and
    ''' AssignProcess and FirstDraw read it.
    ''' </summary>
    Private Process As Integer
    ''' <summary>
    ''' CheckInputs and CheckSettings set this False on entry and True only after every field
    ''' passes, and FirstDraw stops when it is False after either check.
    ''' </summary>
    Private EntryOK As Boolean
    Private ZENVEREXComponent As String
    Private ZENVEREXProcess As String
    Private OldSearchStr As String
    Private TitleType As String
    Private txtWarning As String
    Private SearchLandName As String
    Private NewSearchStr As String
    Private ListviewSelectedPart As String
    Private strRowColumn As String
    Private EnablePreview As Boolean
    Private RowCount, ColumnCount, ArraySize, intRow, intCol As Integer
    Private LandNameColumn As Integer
    Private NumberofAttributes As Integer
    Private BGArray() As String
    Private RowNumber() As String
    Private Attributes() As String
    Private Values() As String
    Private ColumnText() As String
    Private LItem As ListViewItem
    Private LItems As ListView.SelectedListViewItemCollection

    Friend WithEvents ButtonDemo As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxToRowColumn As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxFromRowColumn As System.Windows.Forms.TextBox
    Friend WithEvents PanelMsgbox As System.Windows.Forms.Panel
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton

    Public Sub Demo()
        'DEMO is CALLED from MAIN
        'BGA Demo Routine
        If GroupBoxSearch.Visible Then
            'On Search Page
            txtPreview = "Nothing Selected"   'Assure that no Viewer is Displayed on next preview
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If
        ' Stays False while the boxes are cleared and refilled, and is set True again at the end
        ' of Demo, after FirstDraw has run.
        CalculateEnabled = False 'Disable Calculate 
        ClearInputs()
        ' An empty ZENVEREXComponent means manual entry, and the rest of Demo and FirstDraw test
        ' this same field to choose their branch.
        If MainForm1.ZENVEREXComponent <> "" Then
            'Cupid is Active
            'Get Input Data from Cupid Process
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            ' The part is extracted before the process, and the process step runs only if the part
            ' step did not set FatalError.
            ExtractZENVEREXPart()
            ' Clearing MainForm1.ZENVEREXComponent on failure makes the default-values block below
            ' run. It also sends FirstDraw through the AssignProcess branch.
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

        'Default Values
        If MainForm1.ZENVEREXComponent = "" Then
            ' Sample part used when there is no ZENVEREX input. For example, 0.6 formatted "0.00"
            ' shows "0.60", 0.1 formatted "0.00#" shows "0.10", and 17 shows "17.00".
            TextBoxRows.Text = "R"
            TextBoxRowPitch.Text = 1.0.ToString("0.00")
            TextBoxColumns.Text = "15"
            TextBoxBall.Text = 0.6.ToString("0.00")
            TextBoxBallVar.Text = 0.1.ToString("0.00#")
            RadioButtonCBalls.Checked = True
            TextBoxAref.Text = 17.ToString("0.00")
            TextBoxBref.Text = 17.ToString("0.00")
            TextBoxHmax.Text = 3.5.ToString("0.00")
        End If

        ' FirstDraw may stop early on bad input, but the button and focus changes below run either
        ' way.
        FirstDraw()
        Me.Refresh()
        ' Demo stays disabled until ResetLandPattern enables it again.
        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select() 'Take Focus off All Buttons (Tab)
    End Sub


    ''' <summary>
    ''' Each stage runs only if the previous one passed: CheckInputs, then process assignment, then
    ''' CheckSettings, then Calculate and drawing. An early exit leaves PlotEnabled and
    ''' EnableFirstDraw unchanged.
    ''' </summary>
    Public Sub FirstDraw()
        CalculateEnabled = False
        CheckInputs()
        If Not EntryOK Then
            Exit Sub
        End If

        ' Process settings are only auto-filled for manual entry. Values from ZENVEREX or from a
        ' local search keep what was already loaded.
        If MainForm1.ZENVEREXComponent = "" And Not InputFromLocalSearch Then
            ' Process here is the value left by the last GetProcess call, and AssignProcess calls
            ' GetProcess again before reading BGAProc. Column 1 decides whether the checkbox, and
            ' so the column set AssignProcess uses, is on.
            If BGAProc(Process, 1) = 1 Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If
            AssignProcess()
        End If
        CheckSettings()  'Check Settings (for FAB and ASY Tolerances
        If Not EntryOK Then
            Exit Sub
        End If
        CalculateEnabled = True
        Calculate()
        ' A reconciliation error from the calculation stops the chain before anything is plotted.
        If ModuleBGACalc.BGACalc.ReconciliationError Then
            Exit Sub
        End If
        ' The component layer is put on top and dimensions switched on before Plot, InitView,
        ' ResetOrigin and DrawObject run in that order.
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        Plot()
        InitView()
        ResetOrigin()
        DrawObject()
        PlotEnabled = True
        ' Cleared only when the whole chain has finished.
        EnableFirstDraw = False

    End Sub

    Public Sub ParseProcess()
        'Format ;Nu=v1;Pg=v2;  (BGA Fixed part)
        '         ;id=nnnnnnn;
        '    where Nu is a number of lines of Process Data
        '          Pg is Percent of Goal
        'Located in refBGAProc(,) text
        '******************** Added for Update  *******************************
        Dim I As Integer
        Dim J As Integer
        Dim Seps() As Char
        Dim varsplits() As String
        Dim Ex As Exception
        ' Only rows 1 to 5 and columns 1 to 13 are copied from the reference table.
        For I = 1 To 5
            For J = 1 To 13
                BGAProc(I, J) = MainForm1.refBGAProc(I, J)
            Next J
        Next I
        ' Splitting on both ';' and '=' turns "a=b;c=d" into a, b, c, d, so index 1 is the first
        ' value. A leading ';' adds an empty first token and shifts every later token one place.
        Seps = New Char() {";", "="}
        Try
            ' A suffix with fewer than two tokens throws on index 1, and a null suffix throws on
            ' Split. Both land in the Catch below.
            varsplits = MainForm1.usrNameSuffix.Split(Seps) 'Split usrName into an Array, Components, seperated by colon
            usrNameSuffix = varsplits(1)
            FatalError = False
        Catch Ex
            FatalError = True
            ' The raw suffix is kept so that the BGAParseFail handler can report the text that
            ' failed to parse.
            MainForm1.strParseError = MainForm1.usrNameSuffix
            RaiseEvent BGAParseFail()
        End Try
    End Sub

    ''' <summary>
    ''' Process is set to 1 first, so a blank or non-numeric ball size still leaves a usable row
    ''' index.
    ''' </summary>
    Public Sub GetProcess()
        'Use BGAPlacement Calculate Module
        Process = 1
        If Not IsNumeric(TextBoxBall.Text) Then
            Exit Sub
        End If
        ' The ball diameter alone picks the process row. For example, the demo value 0.6 is passed
        ' as the Double 0.6.
        Process = ModuleBGACalc.BGACalc.GetProcess(CDbl(TextBoxBall.Text))
    End Sub


    Public Sub AssignProcess()
        'Will Set up Settings for Process 1 when ELMEDEX is started
        'It is called after a process is selected
        'When a process is selected the Settings Box is initially emptied of number, 
        '   Process Checkbox is removed and Panel is disabled and decativated

        'Called from Main (Demo) then from Form_Enter, FirstDraw or Recalculate)

        Dim Pct As Double
        GetProcess()
        ' Checked reads columns 2 to 7 and enables the panel. Unchecked reads the six columns from
        ' BGAProcessStart and disables the panel. Both branches fill the same boxes in the same
        ' order.
        If CheckBoxSettings.Checked = True Then
            PanelSettings.Enabled = True
            'Load Settings with Existing Values from BGAProc array
            If RadioButtonCBalls.Checked Then
                ' Stored fractions are shown as whole percents, so 0.5 becomes "50". The radio
                ' button picks which of the two ball-percent columns is used.
                TextBoxBallPercent.Text = (100 * BGAProc(Process, 2)).ToString("0")
            Else
                TextBoxBallPercent.Text = (100 * BGAProc(Process, 3)).ToString("0")
            End If
            TextBoxXRnd.Text = BGAProc(Process, 4).ToString("0.00")
            ' The "0.00#" format keeps a third decimal only when it is non-zero: 0.1 shows "0.10"
            ' and 0.125 shows "0.125".
            TextBoxFabTol.Text = BGAProc(Process, 5).ToString("0.00#")
            TextBoxAsyTol.Text = BGAProc(Process, 6).ToString("0.00#")
            TextBoxMinGx.Text = BGAProc(Process, 7).ToString("0.00#")
        Else
            PanelSettings.Enabled = False
            If RadioButtonCBalls.Checked Then
                TextBoxBallPercent.Text = (100 * BGAProc(Process, BGAProcessStart)).ToString("0")
            Else
                TextBoxBallPercent.Text = (100 * BGAProc(Process, BGAProcessStart + 1)).ToString("0")
            End If
            TextBoxXRnd.Text = BGAProc(Process, BGAProcessStart + 2).ToString("0.00")
            TextBoxFabTol.Text = BGAProc(Process, BGAProcessStart + 3).ToString("0.00#")
            TextBoxAsyTol.Text = BGAProc(Process, BGAProcessStart + 4).ToString("0.00#")
            TextBoxMinGx.Text = BGAProc(Process, BGAProcessStart + 5).ToString("0.00#")
        End If
        'Provide Best Choice for Courtyard Excess
        If IsNumeric(TextBoxRowPitch.Text) And IsNumeric(TextBoxColumnPitch.Text) Then
            Pct = CDbl(TextBoxRowPitch.Text)
            If CDbl(TextBoxColumnPitch.Text) < Pct Then Pct = CDbl(TextBoxColumnPitch.Text)
            If Pct > 1.0 Then
                TextBoxCYExcess.Text = 2.ToString("0.00")
            ElseIf Pct > 0.5 Then
                TextBoxCYExcess.Text = 1.ToString("0.00")
            Else
                TextBoxCYExcess.Text = 0.5.ToString("0.00")
            End If
        Else
            TextBoxCYExcess.Text = "Auto"
        End If
        'Set Checkbox if GenVar contains Hname  
        If MainForm1.GenVar(1) = "T" Then
            CheckBoxHinName.Checked = True
        Else
            CheckBoxHinName.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while the component layer is on top. Otherwise the first checked layer wins, in
    ''' the order goals, assembly, silk, courtyard, land. Choosing goals also switches the land
    ''' layer on.
    ''' </summary>
    Public Sub SelectTop()
        'called when Viewer is initialized and When Recalculate is Clicked
        'Whenever the CheckBoxes for Various Features is activated, the highest one is turned to top
        'as long as neither Recalculate or Settings are active
        If Not RadioButtonCompTop.Checked Then
            If CheckBoxGoalsOn.Checked Then
                RadioButtonGoalsTop.Checked = True
                CheckBoxLandOn.Checked = True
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
        End If
    End Sub


    ''' <summary>
    ''' Besides blanking the size fields, this shows the total-balls box, hides the pins-total box
    ''' and resets its label.
    ''' </summary>
    Public Sub ClearInputs()
        TextBoxRowPitch.Text = ""
        TextBoxColumnPitch.Text = ""
        TextBoxBall.Text = ""
        TextBoxBallVar.Text = ""
        TextBoxRows.Text = ""
        TextBoxColumns.Text = ""
        TextBoxFromRowColumn.Text = ""
        TextBoxToRowColumn.Text = ""
        TextBoxTotalBalls.Text = ""
        TextBoxTotalBalls.Visible = True
        txtPinsTotal.Text = ""
        txtPinsTotal.Visible = False
        LabelPinsTotal.Text = "Search Total"
        TextBoxAref.Text = ""
        TextBoxBref.Text = ""
        TextBoxHmax.Text = ""
    End Sub
    ''' <summary>
    ''' After this, CheckSettings fails until AssignProcess or the user refills these boxes.
    ''' </summary>
    Public Sub ResetProcess()
        TextBoxBallPercent.Text = ""
        TextBoxCYExcess.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxMinGx.Text = ""
    End Sub

    ''' <summary>
    ''' Blanks the result boxes and returns the buttons to the state in which Demo can run again.
    ''' Print, wizard and recalculate stay off until results exist.
    ''' </summary>
    Public Sub ResetLandPattern()
        TextBoxlandName.Text = ""
        txtPitchE1.Text = ""
        txtPitchE2.Text = ""
        txtX1.Text = ""
        txtC1.Text = ""
        txtC2.Text = ""
        txtV1.Text = ""
        txtV2.Text = ""
        txtR1.Text = ""
        txtR2.Text = ""
        txtLMC.Text = ""
        txtMMC.Text = ""
        txtGXmin.Text = ""
        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonRecalculate.Enabled = False
    End Sub

    ''' <summary>
    ''' Fields are checked in a fixed order. The first failure shows a message, selects that box's
    ''' text and returns with EntryOK False, with the settings group and Recalculate still disabled
    ''' from the lines above.
    ''' </summary>
    Public Sub CheckInputs()
        EntryOK = False
        GroupBoxSettings.Enabled = False
        ButtonRecalculate.Enabled = False
        txtMsg = " Number of Rows"
        ' Rows is only checked for being non-empty, not for being numeric, so the demo value "R"
        ' passes.
        If TextBoxRows.Text = "" Then
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxRows.SelectAll()
            TextBoxRows.Select()
            Exit Sub
        End If
        txtMsg = "Row Pitch"
        If IsNumeric(TextBoxRowPitch.Text) Then
            If CDbl(TextBoxRowPitch.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxRowPitch.SelectAll()
                TextBoxRowPitch.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxRowPitch.SelectAll()
            TextBoxRowPitch.Select()
            Exit Sub
        End If
        txtMsg = "Number of Columns"
        If IsNumeric(TextBoxColumns.Text) Then
            ' CInt rounds before the test, so "0.4" becomes 0 and is rejected, and "2.5" becomes 2
            ' and passes.
            If CInt(TextBoxColumns.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxColumns.SelectAll()
                TextBoxColumns.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxColumns.SelectAll()
            TextBoxColumns.Select()
            Exit Sub
        End If
        txtMsg = "Column Pitch"
        If IsNumeric(TextBoxColumnPitch.Text) Then
            If CDbl(TextBoxColumnPitch.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxColumnPitch.SelectAll()
                TextBoxColumnPitch.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxColumnPitch.SelectAll()
            TextBoxColumnPitch.Select()
            Exit Sub
        End If
        txtMsg = "Nominal Ball"
        If IsNumeric(TextBoxBall.Text) Then
            If CDbl(TextBoxBall.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBall.SelectAll()
                TextBoxBall.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxBall.SelectAll()
            TextBoxBall.Select()
            Exit Sub
        End If

        ' Ball variation is required only when the BGA calculator is in use.
        If MainForm1.UseCalculator = "BGA" Then
            txtMsg = "Ball Variation"
            If IsNumeric(TextBoxBallVar.Text) Then
                If CDbl(TextBoxBallVar.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxBallVar.SelectAll()
                    TextBoxBallVar.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBallVar.SelectAll()
                TextBoxBallVar.Select()
                Exit Sub
            End If
        End If
        txtMsg = "Aref"
        If IsNumeric(TextBoxAref.Text) Then
            If CDbl(TextBoxAref.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAref.SelectAll()
                TextBoxAref.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxAref.SelectAll()
            TextBoxAref.Select()
            Exit Sub
        End If
        txtMsg = "Bref"
        If IsNumeric(TextBoxBref.Text) Then
            If CDbl(TextBoxBref.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBref.SelectAll()
                TextBoxBref.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxBref.SelectAll()
            TextBoxBref.Select()
            Exit Sub
        End If
        txtMsg = "Hmax"
        If IsNumeric(TextBoxHmax.Text) Then
            If CDbl(TextBoxHmax.Text) <= 0 Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxHmax.SelectAll()
                TextBoxHmax.Select()
                Exit Sub
            End If
        Else
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxHmax.SelectAll()
            TextBoxHmax.Select()
            Exit Sub
        End If

        ' Input from a search keeps the settings group disabled and leaves Recalculate off.
        If Not MainForm1.InputFromSearch Then
            GroupBoxSettings.Enabled = True
            ButtonRecalculate.Enabled = True
        Else
            GroupBoxSettings.Enabled = False
        End If
        EntryOK = True

    End Sub

    ''' <summary>
    ''' The tolerance, goal, round-off and MinGX checks apply only to the BGA calculator. The
    ''' courtyard check always runs, and the first failure returns with EntryOK False.
    ''' </summary>
    Public Sub CheckSettings()
        EntryOK = False
        If MainForm1.UseCalculator = "BGA" Then  'Skip if DIP
            txtMsg = "Fab Tol"
            If IsNumeric(TextBoxFabTol.Text) Then
                If CDbl(TextBoxFabTol.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxFabTol.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxFabTol.Select()
                Exit Sub
            End If
            txtMsg = "Asy Tol"
            If IsNumeric(TextBoxAsyTol.Text) Then
                If CDbl(TextBoxAsyTol.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxAsyTol.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxAsyTol.Select()
                Exit Sub
            End If

            txtMsg = "Periphery Goal"
            ' Only numeric form is checked here, so zero or negative percents pass.
            If Not IsNumeric(TextBoxBallPercent.Text) Then
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxBallPercent.Select()
                Exit Sub
            End If
            txtMsg = "Pad Round"
            If IsNumeric(TextBoxXRnd.Text) Then
                ' Round-off must lie between 0.01 and 0.5 inclusive. For example, 0.005 and 0.6
                ' fail and 0.05 passes, and failures show the round-off message rather than the
                ' general one.
                If CDbl(TextBoxXRnd.Text) > 0.5 Or CDbl(TextBoxXRnd.Text) < 0.01 Then
                    ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                    TextBoxXRnd.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidRoundoff(txtMsg)
                TextBoxXRnd.Select()
                Exit Sub
            End If
            txtMsg = "MinGX"
            If IsNumeric(TextBoxMinGx.Text) Then
                If CDbl(TextBoxMinGx.Text) <= 0 Then
                    ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                    TextBoxMinGx.Select()
                    Exit Sub
                End If
            Else
                ModuleMessages.Messages.MessageInvalidInput(txtMsg)
                TextBoxMinGx.Select()
                Exit Sub
            End If

        End If
        txtMsg = "Courtyard Excess"
        ' The "Auto" value written by AssignProcess fails here, so the user must enter a number.
        If Not IsNumeric(TextBoxCYExcess.Text) Then
            ModuleMessages.Messages.MessageInvalidInput(txtMsg)
            TextBoxCYExcess.Select()
            Exit Sub
        End If
        EntryOK = True
    End Sub

End Class
