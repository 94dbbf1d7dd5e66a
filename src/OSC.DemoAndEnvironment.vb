' Sets up the lead-connector form for a demonstration or first drawing, fills environment and
' fabrication settings from the OSCProc table, and clears or checks the user's inputs. Demo clears
' the inputs and then either loads the component held by MainForm1 or fills sample dimensions for
' the selected lead style, before handing over to FirstDraw. FirstDraw checks the inputs, runs
' AssignProcess and then SetEnvironment, checks again, calculates and draws. These routines share
' the Process row index and the EntryOK and FatalError flags, and each caller tests those flags
' straight after the call that sets them. Table rows are the lead style index plus one, and
' OSCProc is copied from MainForm1 by ParseProcess.
Partial Public Class OSC
    Inherits System.Windows.Forms.Form
#Region "OSC Menu Procedures"

#End Region

#Region "OSC Global Variables"
    ' this prevents gen info from being updated by alt searches
    Dim txtPreview As String
    ''' <summary>
    ''' Row of OSCProc for the current lead style, 1 to 4, always ComboBoxLeadStyle.SelectedIndex +
    ''' 1 except briefly in FirstDraw, where it is forced to 1.
    ''' </summary>
    Dim Process As Integer
    ''' <summary>
    ''' Holds the second token split out of MainForm1.usrNameSuffix by ParseProcess.
    ''' </summary>
    Dim usrNameSuffix As String
    ''' <summary>
    ''' Result of the latest check routine; each one sets it False first and True only when every
    ''' field passes.
    ''' </summary>
    Dim EntryOK As Boolean
    Dim ZENVEREXComponent As String
    Dim ZENVEREXProcess As String
    ''' <summary>
    ''' Set by ParseProcess and the extraction routines; callers must test it straight after each
    ''' call.
    ''' </summary>
    Dim FatalError As Boolean
    Dim OldSearchStr As String
    Dim NewSearchStr As String
    Dim SearchLandName As String
    Dim ListviewSelectedPart As String
    Dim LandName As String
    Dim txtWarning As String
    Dim strGmin As String
    Dim strGXmin As String
    Dim EnablePreview As Boolean
    Dim TrimHeel As Boolean
    Dim TrimSide As Boolean
    Dim LandNameColumn As Integer
    Dim NumberofAttributes As Integer
    Dim LItem As ListViewItem
    Dim LItems As ListView.SelectedListViewItemCollection
    Dim Attributes() As String
    Dim Values() As String
    Dim ColumnText() As String
#End Region

#Region " Demo Procedure"
    ''' <summary>
    ''' Runs ClearInputs before loading a component, so blank nominals and default tolerances are
    ''' what remain in any field the extraction does not fill.
    ''' </summary>
    Public Sub Demo()
        If GroupBoxSearch.Visible = True Then
            txtPreview = "Nothing Selected"
            PreviewGraphic()
            OldSearchStr = ""
        Else
            SetUpForView()
        End If
        CalculateEnabled = False
        Call ClearInputs()
        ' A component waiting on MainForm1 is parsed first; if either extraction step fails, the
        ' main form's component is cleared so the sample values below are used instead.
        If MainForm1.ZENVEREXComponent <> "" Then
            ZENVEREXComponent = MainForm1.ZENVEREXComponent
            ZENVEREXProcess = MainForm1.ZENVEREXProcess
            ExtractZENVEREXPart()
            If FatalError Then
                MainForm1.ZENVEREXComponent = ""
            Else
                ExtractZENVEREXProcess()
                If FatalError Then MainForm1.ZENVEREXComponent = ""
            End If
        End If
        PanelMsgbox.Visible = False
        ' Tested again after the extraction, so a failed parse also falls through to the sample
        ' dimensions of the selected style.
        If MainForm1.ZENVEREXComponent = "" Then
            ' Each branch fills only the fields of one lead style; the "0.00" format turns 3.2
            ' into "3.20" so the boxes match the table-driven fields.
            If ComboBoxLeadStyle.SelectedIndex = 0 Then
                ComboBoxPins.SelectedIndex = 0
                TextBoxCL1nom.Text = (3.2).ToString("0.00")
                TextBoxCL1Tol.Text = (0.2).ToString("0.00")
                TextBoxCL2nom.Text = (5.0).ToString("0.00")
                TextBoxCL2Tol.Text = (0.2).ToString("0.00")
                TextBoxCS1nom.Text = (1.6).ToString("0.00")
                TextBoxCS1Tol.Text = (0.15).ToString("0.00")
                TextBoxCS2nom.Text = (2.95).ToString("0.00")
                TextBoxCS2Tol.Text = (0.15).ToString("0.00")
                TextBoxCHmax.Text = (1.5).ToString("0.00")
            ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then ''SIP Style
                TextBoxSPitch.Text = (2.54).ToString("0.00")
                ComboBoxPins.SelectedIndex = 1
                TextBoxSL1nom.Text = (5.0).ToString("0.00")
                TextBoxSL1Tol.Text = (0.2).ToString("0.00")
                TextBoxSL2nom.Text = (7.0).ToString("0.00")
                TextBoxSL2Tol.Text = (0.2).ToString("0.00")
                TextBoxSTnom.Text = (1.0).ToString("0.00")
                TextBoxSTTol.Text = (0.2).ToString("0.00")
                TextBoxSWnom.Text = (1.4).ToString("0.00")
                TextBoxSWTol.Text = (0.2).ToString("0.00")
                TextBoxSHmax.Text = (1.7).ToString("0.00")
            ElseIf ComboBoxLeadStyle.SelectedIndex = 2 Then  ''J Style (Standard Lead)
                TextBoxJLPitch.Text = (5.08).ToString("0.00")
                ComboBoxPins.SelectedIndex = 0
                TextBoxJLLnom.Text = (9.6).ToString("0.00")
                TextBoxJLLTol.Text = (0.2).ToString("0.00")
                TextBoxJLTCnom.Text = (7.62).ToString("0.00")
                TextBoxJLWnom.Text = (0.51).ToString("0.00")
                TextBoxJLWTol.Text = (0.1).ToString("0.00")
                TextBoxJLAmax.Text = (8.85).ToString("0.00")
                TextBoxJLBmax.Text = (14.0).ToString("0.00")
                TextBoxJLHmax.Text = (4.7).ToString("0.00")
            Else 'J TYPE Style: Gull Wing
                TextBoxJLPitch.Text = (5.5).ToString("0.00")
                ComboBoxPins.SelectedIndex = 0
                TextBoxJLLnom.Text = (3.6).ToString("0.00")
                TextBoxJLLTol.Text = (0.3).ToString("0.00")
                TextBoxJLTCnom.Text = (2.9).ToString("0.00")
                TextBoxJLWnom.Text = (0.5).ToString("0.00")
                TextBoxJLWTol.Text = (0.3).ToString("0.00")
                TextBoxJLAmax.Text = (3.5).ToString("0.00")
                TextBoxJLBmax.Text = (8).ToString("0.00")
                TextBoxJLHmax.Text = (3.7).ToString("0.00")
            End If
        End If
        ' FirstDraw may exit early on bad input, but the button states and CalculateEnabled below
        ' are set either way.
        Call FirstDraw()
        PlotEnabled = True
        ButtonDemo.Enabled = False
        ButtonReset.Enabled = True
        ButtonOK.Enabled = False
        CalculateEnabled = True
        EnableResize = True
        PictureBoxViewer.Select()
    End Sub
#End Region

#Region " First Draw Procedure"
    Sub FirstDraw()
        ' Held False while inputs are checked and settings filled; an early exit leaves it False
        ' and skips all drawing.
        CalculateEnabled = False
        Call CheckInputs()
        If EntryOK = False Then Exit Sub
        ' Table defaults apply only when no ZENVEREX component is loaded and the inputs do not
        ' come from a local search. Otherwise the settings already on screen are kept.
        If MainForm1.ZENVEREXComponent = "" And InputFromLocalSearch = False Then
            ' The settings flag is always read from row 1, column 1, whatever lead style is
            ' chosen; AssignProcess then sets Process back to the style's row.
            Process = 1
            If OSCProc(Process, 1) = 1 Then
                CheckBoxSettings.Checked = True
            Else
                CheckBoxSettings.Checked = False
            End If
            ' AssignProcess must run first because it sets ComboBoxEnvironment.SelectedIndex,
            ' which SetEnvironment reads.
            AssignProcess()
            SetEnvironment()
        End If
        CheckSettings()
        If EntryOK = False Then Exit Sub
        ComboBoxEnvironment.Enabled = True
        CheckEnvironment()
        If EntryOK = False Then Exit Sub
        CalculateEnabled = True
        ' Calculate runs only after both check routines pass, and the view is reset to component
        ' top with dimensions on before Plot and DrawObject.
        Call Calculate()
        RadioButtonCompTop.Checked = True
        CheckBoxDimensOn.Checked = True
        Call Plot()
        Call InitView()
        ResetOrigin()
        DrawObject()
        PlotEnabled = True
        EnableFirstDraw = False
    End Sub
#End Region

#Region " SetEnvironment Procedure"
    ''' <summary>
    ''' Preset environments 0, 1 and 2 each take four consecutive columns starting at
    ''' OSCProcessStart + 4 × index, for outside, inside, side goal and courtyard excess. For
    ''' example, index 1 reads OSCProcessStart+4 to +7.
    ''' </summary>
    Sub SetEnvironment()
        Process = ComboBoxLeadStyle.SelectedIndex + 1
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            PanelEnvironment.Enabled = False
            TextBoxOutsideGoal.Text = OSCProc(Process, OSCProcessStart).ToString("0.00")
            TextBoxInsideGoal.Text = OSCProc(Process, OSCProcessStart + 1).ToString("0.00")
            TextBoxSideGoal.Text = OSCProc(Process, OSCProcessStart + 2).ToString("0.00")
            TextBoxCYExcess.Text = OSCProc(Process, OSCProcessStart + 3).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            PanelEnvironment.Enabled = False
            TextBoxOutsideGoal.Text = OSCProc(Process, OSCProcessStart + 4).ToString("0.00")
            TextBoxInsideGoal.Text = OSCProc(Process, OSCProcessStart + 5).ToString("0.00")
            TextBoxSideGoal.Text = OSCProc(Process, OSCProcessStart + 6).ToString("0.00")
            TextBoxCYExcess.Text = OSCProc(Process, OSCProcessStart + 7).ToString("0.00")
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            PanelEnvironment.Enabled = False
            TextBoxOutsideGoal.Text = OSCProc(Process, OSCProcessStart + 8).ToString("0.00")
            TextBoxInsideGoal.Text = OSCProc(Process, OSCProcessStart + 9).ToString("0.00")
            TextBoxSideGoal.Text = OSCProc(Process, OSCProcessStart + 10).ToString("0.00")
            TextBoxCYExcess.Text = OSCProc(Process, OSCProcessStart + 11).ToString("0.00")
        Else
            ' Any other index uses the editable values in columns 3 to 6 and unlocks the panel so
            ' the user can change them.
            PanelEnvironment.Enabled = True
            TextBoxOutsideGoal.Text = OSCProc(Process, 3).ToString("0.00")
            TextBoxInsideGoal.Text = OSCProc(Process, 4).ToString("0.00")
            TextBoxSideGoal.Text = OSCProc(Process, 5).ToString("0.00")
            TextBoxCYExcess.Text = OSCProc(Process, 6).ToString("0.00")
        End If
    End Sub
#End Region

#Region " Reset Procedures"
    ''' <summary>
    ''' Blanks the environment goals and the computed minimum and maximum fields, leaving no
    ''' defaults.
    ''' </summary>
    Sub ResetEnvironment()
        TextBoxOutsideGoal.Text = ""
        TextBoxInsideGoal.Text = ""
        TextBoxSideGoal.Text = ""
        txtOutsideMin.Text = ""
        txtInsideMin.Text = ""
        txtSideMin.Text = ""
        txtoutsideMax.Text = ""
        txtInsideMax.Text = ""
        txtSideMax.Text = ""
        TextBoxCYExcess.Text = ""
    End Sub
    ''' <summary>
    ''' Blanks the fabrication and assembly settings that AssignProcess fills.
    ''' </summary>
    Sub ResetProcess()
        TextBoxFabTol.Text = ""
        TextBoxAsyTol.Text = ""
        TextBoxZGRnd.Text = ""
        TextBoxXRnd.Text = ""
        TextBoxMinGx.Text = ""
        TextBoxMinG.Text = ""
    End Sub
    ''' <summary>
    ''' Clears every computed land-pattern result and the land name, then leaves only Demo and Reset
    ''' available until a new calculation is made.
    ''' </summary>
    Sub ResetLandPattern()
        txtOutsideGoal.Text = ""
        txtOutsideMin.Text = ""
        txtoutsideMax.Text = ""
        txtInsideGoal.Text = ""
        txtInsideMin.Text = ""
        txtInsideMax.Text = ""
        txtSideGoal.Text = ""
        txtSideMin.Text = ""
        txtSideMax.Text = ""
        txtG1min.Text = ""
        txtZ1max.Text = ""
        txtG2min.Text = ""
        txtZ2max.Text = ""
        txtGXmin.Text = ""
        txtX1.Text = ""
        txtY1.Text = ""
        txtC1.Text = ""
        txtV1.Text = ""
        txtV2.Text = ""
        txtR1.Text = ""
        txtR2.Text = ""
        txtE.Text = ""
        TextBoxlandName.Text = ""
        ButtonDemo.Enabled = True
        ButtonReset.Enabled = True
        ToolBarButtonPrint.Enabled = False
        ToolBarButtonWizard.Enabled = False
        ButtonCalculate.Enabled = False
    End Sub
    ''' <summary>
    ''' Nominal and maximum sizes are blanked, while tolerances get defaults, so a component or
    ''' sample set needs to supply only the nominals.
    ''' </summary>
    Sub ClearInputs()
        TextBoxCL1nom.Text = ""
        TextBoxCL1Tol.Text = (0.2).ToString("0.00")
        TextBoxCL2nom.Text = ""
        TextBoxCL2Tol.Text = (0.2).ToString("0.00")
        TextBoxCS1nom.Text = ""
        TextBoxCS1Tol.Text = (0.15).ToString("0.00")
        TextBoxCS2nom.Text = ""
        TextBoxCS2Tol.Text = (0.15).ToString("0.00")
        TextBoxCHmax.Text = ""
        TextBoxSPitch.Text = ""
        TextBoxSL1nom.Text = ""
        TextBoxSL1Tol.Text = (0.2).ToString("0.00")
        TextBoxSL2nom.Text = ""
        TextBoxSL2Tol.Text = (0.2).ToString("0.00")
        TextBoxSTnom.Text = ""
        TextBoxSTTol.Text = (0.1).ToString("0.00")
        TextBoxSWnom.Text = ""
        TextBoxSWTol.Text = (0.1).ToString("0.00")
        TextBoxSHmax.Text = ""
        TextBoxJLPitch.Text = ""
        TextBoxJLLnom.Text = ""
        TextBoxJLLTol.Text = (0.2).ToString("0.00")
        TextBoxJLTCnom.Text = ""
        TextBoxJLWnom.Text = ""
        TextBoxJLWTol.Text = (0.1).ToString("0.00")
        TextBoxJLAmax.Text = ""
        TextBoxJLBmax.Text = ""
        TextBoxJLHmax.Text = ""
    End Sub
#End Region

#Region " Check User Inputs"
    ''' <summary>
    ''' Stops at the first field that is not numeric, shows a message naming it and selects its text
    ''' for correction. IsNumeric is False for an empty box, so blank fields fail too.
    ''' </summary>
    Sub CheckEnvironment()
        EntryOK = False
        If Not IsNumeric(TextBoxCYExcess.Text) Then
            ModuleMessages.Messages.MessageInvalidInput("Courtyard Excess")
            TextBoxCYExcess.SelectAll()
            TextBoxCYExcess.Select()
            Exit Sub
        End If
        ' The outside goal is required only for lead style 0; other styles skip it.
        If ComboBoxLeadStyle.SelectedIndex = 0 Then
            If Not IsNumeric(TextBoxOutsideGoal.Text) Then
                ModuleMessages.Messages.MessageInvalidInput(LabelOutsideGoal.Text)
                TextBoxOutsideGoal.SelectAll()
                TextBoxOutsideGoal.Select()
                Exit Sub
            End If
        End If
        If Not IsNumeric(TextBoxInsideGoal.Text) Then
            ModuleMessages.Messages.MessageInvalidInput(LabelInsideGoal.Text)
            TextBoxInsideGoal.SelectAll()
            TextBoxInsideGoal.Select()
            Exit Sub
        End If
        If Not IsNumeric(TextBoxSideGoal.Text) Then
            ModuleMessages.Messages.MessageInvalidInput("Side Goal")
            TextBoxSideGoal.SelectAll()
            TextBoxSideGoal.Select()
            Exit Sub
        End If
        EntryOK = True
    End Sub
#End Region

#Region "Parse Data Strings"
    ''' <summary>
    ''' Copies rows 1 to 4 and columns 1 to 30 of MainForm1.refOSCProc, so index 0 of either
    ''' dimension is never copied.
    ''' </summary>
    Sub ParseProcess()
        Dim ProcessArray() As String
        Dim SplitArray(1) As Char
        Dim OSCprocess As String
        Dim lRow As Integer
        Dim lCol As Integer
        For lRow = 1 To 4
            For lCol = 1 To 30
                OSCProc(lRow, lCol) = MainForm1.refOSCProc(lRow, lCol)
            Next
        Next
        OSCprocess = MainForm1.usrNameSuffix
        SplitArray(0) = ";"c
        SplitArray(1) = "="c
        Try
            ' Split treats both ';' and '=' as separators; "a=b;c" gives {"a","b","c"}, so element
            ' 1 is "b".
            ProcessArray = OSCprocess.Split(SplitArray)
            usrNameSuffix = ProcessArray(1)
            FatalError = False
        Catch ex As Exception
            FatalError = True
            MainForm1.strParseError = OSCprocess
            RaiseEvent OSCParseFail()
        End Try
    End Sub
#End Region

#Region " Assign Environment and Fabrication Process Procedure"
    ''' <summary>
    ''' Fills the environment choice and the fabrication settings for the current lead style.
    ''' Columns 7 to 12 hold the user values and OSCProcessStart+12 to +17 hold the presets, in the
    ''' order FabTol, AsyTol, XRnd, ZGRnd, MinG, MinGx.
    ''' </summary>
    Sub AssignProcess()
        'set Process for current style of lead connector
        Process = ComboBoxLeadStyle.SelectedIndex + 1
        ' A letter M, N, L or U in MainForm1.GenVar(2) forces environment 0 to 3; any other value
        ' takes the default index stored in column 2 of the style's row.
        If MainForm1.GenVar(2) = "M" Then
            ComboBoxEnvironment.SelectedIndex = 0
        ElseIf MainForm1.GenVar(2) = "N" Then
            ComboBoxEnvironment.SelectedIndex = 1
        ElseIf MainForm1.GenVar(2) = "L" Then
            ComboBoxEnvironment.SelectedIndex = 2
        ElseIf MainForm1.GenVar(2) = "U" Then
            ComboBoxEnvironment.SelectedIndex = 3
        Else
            ComboBoxEnvironment.SelectedIndex = CInt(OSCProc(Process, 2))
        End If
        LabelEnvironment.Text = MainForm1.strEnvironment
        ' With the settings box unchecked the preset columns are shown and the panel is locked;
        ' Exit Sub keeps the user columns below from overwriting them.
        If CheckBoxSettings.Checked = False Then
            PanelSettings.Enabled = False
            TextBoxFabTol.Text = OSCProc(Process, OSCProcessStart + 12).ToString("0.00")
            TextBoxAsyTol.Text = OSCProc(Process, OSCProcessStart + 13).ToString("0.00")
            TextBoxXRnd.Text = OSCProc(Process, OSCProcessStart + 14).ToString("0.00")
            TextBoxZGRnd.Text = OSCProc(Process, OSCProcessStart + 15).ToString("0.00")
            TextBoxMinG.Text = OSCProc(Process, OSCProcessStart + 16).ToString("0.00")
            TextBoxMinGx.Text = OSCProc(Process, OSCProcessStart + 17).ToString("0.00")
            Exit Sub
        End If
        PanelSettings.Enabled = True
        TextBoxFabTol.Text = OSCProc(Process, 7).ToString("0.00")
        TextBoxAsyTol.Text = OSCProc(Process, 8).ToString("0.00")
        TextBoxXRnd.Text = OSCProc(Process, 9).ToString("0.00")
        TextBoxZGRnd.Text = OSCProc(Process, 10).ToString("0.00")
        TextBoxMinG.Text = OSCProc(Process, 11).ToString("0.00")
        TextBoxMinGx.Text = OSCProc(Process, 12).ToString("0.00")
    End Sub
#End Region

End Class
