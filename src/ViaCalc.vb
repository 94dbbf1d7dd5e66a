Public Class ViaCalc
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by CalculatePad_BGA, then replaced by GetAnnularRing_pad during Calculate.
    ''' </summary>
    Dim MinimumPad As Single
    Dim MaximumPad As Single
    Dim MinimumSpace As Single
    Dim BGAPad As Single
    Dim BGAPitch As Single
    Dim Space As Single
    Dim ViaPad As Single
    Dim Antipad As Single
    Dim AnnularRing As Single
    Dim AntiRing As Single = 0.5          ' Via Drill to Antipad inner Dia.
    Dim Traces As Integer
    Dim TraceWidth As Single
    Dim SpaceWidth As Single
    Dim SpokeWidth As Single
    Dim ViaGrid As Single
    Dim RoutingGrid As Single
    ''' <summary>
    ''' Last accepted inputs, restored by Calculate when no solution is found.
    ''' </summary>
    Dim OldTraces As Single
    Dim OldSpaceWidth As Single
    Dim OldTraceWidth As Single
    Dim OldViaGrid As Single
    Dim OldRoutingGrid As Single
    Dim OldEnviron As Integer
    ''' <summary>
    ''' While False, handlers that check it return early, so code can fill boxes without clearing
    ''' results.
    ''' </summary>
    Dim EnableCalc As Boolean
    Dim InputOK As Boolean
    Dim DrawBGA As Boolean
    Dim Encroachment As Boolean
    Dim ViaPadW As Single
    Dim ViaGridW As Single
    Dim TraceW As Single
    Dim SpaceW As Single
    Dim BGAPadW As Single
    Dim BGAGridH As Single
    Dim HoleW As Single
    Dim AntiPadW As Single
    Dim SpokeW As Single
    Dim Gr As Graphics
    Dim Pn As Pen
    Dim DrawScale As Single
    Dim WindowW As Single
    Dim WindowH As Single
    Dim MaxW As Single
    Dim MaxH As Single
    Dim OriginW As Single
    Dim OriginH As Single
    Dim OffsetW As Single
    Dim OffsetH As Single
    Dim OffsetWHome As Single = 0
    Dim OffsetHHome As Single = 0
    Dim WarningW As Integer = 2     ' width of warning circles (in pixels)
    Dim WarningD As Integer = 20     ' dia of warning circles (in pixels)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub ViaCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        EnableCalc = False
        ' EnableCalc is False so the environment handler returns; the pitch write below still
        ' fires its handler, which fills pad diameter and space.
        ComboBoxEnviron.SelectedIndex = 1
        TextBoxPitch.Text = 1.ToString("0.00")
        EnableCalc = True
        Call CalculatePad_BGA()

    End Sub

    Private Sub TextBoxPitch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPitch.TextChanged

        txtBGAViaPadSize.Text = ""
        Call ClearPadStack()
        ButtonBGACalc.Enabled = False
        ButtonAppCalc.Enabled = False
        ' A non-numeric pitch returns from the Catch with both Calculate buttons left disabled.
        Try
            BGAPitch = CSng(TextBoxPitch.Text)

            ' nominal Pad Dia. = BGA pitch / 2 rounded to nearest .05 mm
            BGAPad = Math.Round((BGAPitch / 2) * 20, 0) / 20

            If BGAPad > 0.6 Then
                BGAPad = 0.6
            End If

            ' update pad diameter
            TextBoxPadDia.Text = BGAPad.ToString("0.00#")

            ' nominal via to pad space: continuum of spaces for pitches > 0.4mm (15.75mil)
            ' for pitches < .4mm, minimum spaces as below
            If BGAPitch > 1.3 Then
                ' Bands run from the largest pitch down; every pitch of 0.6 mm or less gets 0.05
                ' mm. Writing the box fires its handler, which sets Space.
                TextBoxBGAPad2ViaSpace.Text = 0.4
            ElseIf BGAPitch > 1.1 Then
                TextBoxBGAPad2ViaSpace.Text = 0.25
            ElseIf BGAPitch > 0.9 Then
                TextBoxBGAPad2ViaSpace.Text = 0.15
            ElseIf BGAPitch > 0.77 Then
                TextBoxBGAPad2ViaSpace.Text = 0.12
            ElseIf BGAPitch > 0.73 Then
                TextBoxBGAPad2ViaSpace.Text = 0.1
            ElseIf BGAPitch > 0.6 Then
                TextBoxBGAPad2ViaSpace.Text = 0.075
            ElseIf BGAPitch > 0.45 Then
                TextBoxBGAPad2ViaSpace.Text = 0.05
            ElseIf BGAPitch > 0.35 Then
                TextBoxBGAPad2ViaSpace.Text = 0.05
            ElseIf BGAPitch > 0.27 Then
                TextBoxBGAPad2ViaSpace.Text = 0.05
            Else : TextBoxBGAPad2ViaSpace.Text = 0.05
            End If
        Catch ex As Exception
            Return
        End Try
        ButtonBGACalc.Enabled = True

    End Sub
    Private Sub TextBoxPadDia_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPadDia.TextChanged

        txtBGAViaPadSize.Text = ""
        Call ClearPadStack()
        ButtonBGACalc.Enabled = False
        ButtonAppCalc.Enabled = False
        Try
            BGAPad = CSng(TextBoxPadDia.Text)
        Catch ex As Exception
            Return
        End Try
        ButtonBGACalc.Enabled = True

    End Sub
    Private Sub TextBoxBGAPad2ViaSpace_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxBGAPad2ViaSpace.TextChanged

        txtBGAViaPadSize.Text = ""
        Call ClearPadStack()
        ButtonBGACalc.Enabled = False
        ButtonAppCalc.Enabled = False
        Try
            Space = CSng(TextBoxBGAPad2ViaSpace.Text)
        Catch ex As Exception
            Return
        End Try
        ButtonBGACalc.Enabled = True

    End Sub
    Private Sub ButtonBGACalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBGACalc.Click

        Call CalculatePad_BGA()

    End Sub
    Private Sub TextBoxPCBThick_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPCBThick.TextChanged
        ' EnableCalc is False while code writes this box, so only typed values recompute the
        ' ratio.
        If EnableCalc Then
            EnableCalc = False
            If IsNumeric(TextBoxPCBThick.Text) And IsNumeric(txtFinishedHole.Text) Then
                ' Ratio = thickness / finished hole, e.g. 1.75 / 0.25 = 7.0.
                Dim AspectR As Single = CDbl(TextBoxPCBThick.Text) / CDbl(txtFinishedHole.Text)
                txtAspectRatio.Text = AspectR.ToString("#.0")
            End If
            EnableCalc = True
        Else : Return
        End If
    End Sub
    Private Sub TextBoxCurrentmA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxCurrentmA.TextChanged
        If EnableCalc Then
            EnableCalc = False

            If IsNumeric(TextBoxCurrentmA.Text) And IsNumeric(txtFinishedHole.Text) Then

                ' Zero or negative current selects the text for retyping and leaves vias required
                ' unchanged.
                If CDbl(TextBoxCurrentmA.Text) <= 0 Then
                    TextBoxCurrentmA.SelectAll()
                    TextBoxCurrentmA.Select()
                    EnableCalc = True
                    Return
                End If
            Else : EnableCalc = True : Return
            End If

            ' Calculate the number of vias required
            Dim Current As Single = CDbl(TextBoxCurrentmA.Text) / 1000
            Dim OuterDia As Single
            Dim InnerDia As Single
            Dim OuterArea As Single
            Dim InnerArea As Single
            Dim ViaCurrent As Single
            Dim LocalD As Single
            ' Diameters go from mm to inches (x 1/25.4) and are then divided by 0.002. The hole
            ' plus 0.0504 mm is the outer diameter and the hole is the inner one.
            OuterDia = (CDbl(txtFinishedHole.Text) + 0.0504) * 0.03937007874015748 / 0.002
            OuterArea = Math.PI * (OuterDia ^ 2)
            InnerDia = CDbl(txtFinishedHole.Text) * 0.03937007874015748 / 0.002
            InnerArea = Math.PI * (InnerDia ^ 2)
            LocalD = OuterArea - InnerArea
            ' Worked: a 0.30 mm hole gives diameters 6.90 and 5.91, an area difference of about
            ' 39.9 and a capacity of about 0.96 A.
            ViaCurrent = Math.Round((0.066101488880116 * (LocalD ^ 0.725)), 2)
            ' Adding 0.49 before rounding counts any fraction above 0.01 as one more via, e.g.
            ' 2000 mA / 0.96 A = 2.08 gives 3.
            txtViasReq.Text = Math.Round((Current / ViaCurrent) + 0.49, 0)
            EnableCalc = True
        Else : Return
        End If
    End Sub
    Private Sub TextBoxTraces_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTraces.TextChanged
        If EnableCalc Then
            Call ClearPadStack()
        Else : Return
        End If
    End Sub
    Private Sub TextBoxTraceWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTraceWidth.TextChanged
        If EnableCalc Then
            Call ClearPadStack()
        Else : Return
        End If
    End Sub
    Private Sub TextBoxSpaceWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxSpaceWidth.TextChanged
        If EnableCalc Then
            Call ClearPadStack()
        Else : Return
        End If
    End Sub
    Private Sub TextBoxViaGrid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxViaGrid.TextChanged
        If EnableCalc Then
            Call ClearPadStack()
        Else : Return
        End If
    End Sub
    Private Sub TextBoxRoutingGrid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If EnableCalc Then
            Call ClearPadStack()
        Else : Return
        End If
    End Sub
    Private Sub ComboBoxEnviron_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxEnviron.SelectedIndexChanged
        If EnableCalc Then
            txtBGAViaPadSize.Text = ""          ' BGA Via Pad size will need to be updated
            ButtonBGACalc.Enabled = True
            Call ClearPadStack()
        Else : Return
        End If
    End Sub
    Private Sub ButtonAppCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAppCalc.Click
        DrawBGA = False
        Call Calculate()
    End Sub

    Private Sub ButtonImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Dim askPad2pads
        Dim wscript As Object
        Dim fso As Object
        Dim fil As Object
        Dim activeDoc As Object
        Dim units As Single

        askPad2pads = MsgBox("Design must be open in PowerPCB." & vbCrLf & _
                                 "If exists:" & txtViaName.Text & " will be overwritten..proceed?", MsgBoxStyle.YesNo)
        If askPad2pads = MsgBoxResult.No Then
            Exit Sub
        End If

        ' From here any failure, not only connecting, jumps to connectError and shows the connect
        ' message.
        On Error GoTo connectError

        ' Attaches to an already running instance; fails when none is running.
        wscript = GetObject(, "powerpcb.Application")

        ' Setting doc as saved avoids Save As dialog when running macro
        activeDoc = wscript.ActiveDocument
        activeDoc.Saved = True

        ' remember the current units
        units = activeDoc.unit

        '   Create temporary via file
        fso = CreateObject("scripting.filesystemobject")
        ' Temp files go into the program's default file path; True overwrites a previous copy.
        fil = fso.createtextfile(wscript.DefaultFilePath & "\temp_VIA.asc", True)

        ' build asc file to import via

        fil.writeline("!PADS-POWERPCB-V5.0-METRIC! DESIGN DATABASE ASCII FILE 1.0")
        fil.writeline("*VIA*  ITEMS")
        fil.writeline("")
        fil.writeline("*REMARK* NAME  DRILL STACKLINES [DRILL START] [DRILL END]")
        fil.writeline("*REMARK* LEVEL SIZE SHAPE [INNER DIAMETER]")
        fil.writeline("")

        fil.writeline(txtViaName.Text & "          " & txtFinishedHole.Text & " 10")
        ' Values are the label text as shown, so "#.00" writes 0.25 as ".25". ButtonImport is
        ' enabled only by Calculate and disabled by ClearPadStack, so the labels hold a calculated
        ' stack.
        fil.writeline("-2 " & txtViaPadSize.Text & " R")
        fil.writeline("-2 " & txtThermalID.Text & " RT " & txtThermalOD.Text & " 45 " & txtSpokeWidth.Text & " 4")
        fil.writeline("-1 " & txtViaPadSize.Text & " R")
        fil.writeline("-1 " & txtThermalID.Text & " RT " & txtThermalOD.Text & " 45 " & txtSpokeWidth.Text & " 4")
        fil.writeline("-1 " & txtAntiPad.Text & " RA")
        fil.writeline("0  " & txtViaPadSize.Text & " R")
        fil.writeline("0  " & txtThermalID.Text & " RT " & txtThermalOD.Text & " 45 " & txtSpokeWidth.Text & " 4")
        fil.writeline("21  " & txtViaPadSize.Text & " R")
        fil.writeline("25  " & txtThermalOD.Text & " R")
        fil.writeline("28  " & txtViaPadSize.Text & " R")
        fil.writeline("")
        fil.writeline("")
        fil.writeline("*END*     OF ASCII OUTPUT FILE")
        fil.close()

        ' Create temp macro file
        fso = CreateObject("scripting.filesystemobject")
        fil = fso.createtextfile(wscript.DefaultFilePath & "\temp_VIA.MCR", True)

        ' get import record recorded in my_brd1.brd macro
        fil.writeline("MACRO Macro1")
        fil.writeline("VERSION 2.0")
        fil.writeline("KEY")
        fil.writeline("DATE 08/02/2004, 21:25")
        fil.writeline("DESCRIPTION ")
        fil.writeline("BEGIN")
        fil.writeline("MODE MOUSEMOVE COMPRESS")                    '     Don't know what this line is...
        fil.writeline("MODE PROMPT RECORD")
        fil.writeline("MODE COORDINATE ABSOLUTE")         '     Specify absolute coordinate
        fil.writeline(" SETTING DRC TRUEOFF")
        fil.writeline(" SETTING PICKRADIUS 5")
        fil.writeline("  PARAMETER INTEGER 3701 1 # UndoRedoAvailableParameterID")      '     Import defaults
        fil.writeline("PARAMETER BOOLEAN 9300 FALSE # ")
        fil.writeline("PARAMETER BOOLEAN 9300 TRUE # ")
        fil.writeline("COMMAND 33 # CLI_FILE_IMPORT")
        fil.writeline(" PARAMETER INTEGER 6054 1 # AssOptSetLevel")       '     Don't know
        fil.writeline("PARAMETER INTEGER 3701 0 # UndoRedoAvailableParameterID")       '     Don't know
        ' Must name the same file written above.
        fil.writeline("PARAMETER STRING 1205 """ & wscript.DefaultFilePath & "\temp_VIA.asc"" # InputAsciiFileParameterID")      '     Name of file to import
        fil.writeline("PARAMETER INTEGER 40 0 # QueryDlgParameterID")      '     Import via query dialog wnd
        fil.writeline("PARAMETER INTEGER 30 0 # ECOCancelParameterID")       '     Yes/No Setup drill stacks dialog wnd
        fil.writeline("PARAMETER INTEGER 3910 1 # SetupTearDropParameterIDs")
        fil.writeline("PARAMETER INTEGER 4358 0 # ODBTextNameChangedParameterID")
        fil.writeline("PARAMETER INTEGER 4001 0 # ODBSignalNameChangedID")
        fil.writeline("PARAMETER INTEGER 3910 1 # SetupTearDropParameterIDs")
        fil.writeline("COMMAND 363 # CLI_REPAIR_DATABASE")
        fil.writeline("PARAMETER VOID 1016  # LayerConfigChangedParameterID")
        fil.writeline("PARAMETER STRING 1 """ & wscript.DefaultFilePath & "\temp_VIA.asc"" # FileNameParameterID")       '     name of imported file
        fil.writeline("PARAMETER INTEGER 1644 4 # TearDropFlagParameterID")
        fil.writeline(" COMMAND 82 # CLI_VIEW_REDRAW")
        fil.writeline("PARAMETER INTEGER 6052 0 # AssOptEnforceCD")       '     Don't know
        fil.writeline("PARAMETER INTEGER 6050 1 # AssOptEnforceCDWI")        '     Don't know
        fil.writeline("PARAMETER INTEGER 3701 1 # UndoRedoAvailableParameterID")      '     Undo???
        fil.writeline("PARAMETER BOOLEAN 9300 FALSE # ")      '     Another undo??
        fil.writeline("PARAMETER BOOLEAN 9300 TRUE # ")
        fil.writeline("END")
        fil.close()

        ' Run the Macro
        wscript.RunMacro(wscript.DefaultFilePath & "\temp_VIA.MCR", "Macro1")

        ' Build a dummy macro on disk which will prevent the the Save As dialog appearing when the via is Imported
        ' This gets round the PowerPCB setting that allows a VIA to overwrite an existing VIA of the same name
        ' without warning once a member of this VIA has been placed in a design
        ' Need a brd to hold dummy record
        ' Save current document;
        ' load dummy.brd;
        ' run dummy macro, replace current doc;
        ' Return to current doc
        ' Run import (from another macro) and command box dialog will prevent
        ' Save As dialog appearing
        fil = fso.createtextfile(wscript.DefaultFilePath & "\dummy.MCR", True)

        ' get import record recorded in my_brd1.brd macro
        fil.writeline("MACRO Macro1")
        fil.writeline("VERSION 2.0")
        fil.writeline("KEY")
        fil.writeline("DATE 02/24/2004, 13:12")
        fil.writeline("DESCRIPTION")
        fil.writeline("BEGIN")
        fil.writeline("END")
        fil.close()

        ' Run the Macro
        wscript.RunMacro(wscript.DefaultFilePath & "\dummy.MCR", "Macro1")
        '   reput the original unit
        activeDoc.unit = units
        MsgBox(txtViaName.Text & " added to current design", MsgBoxStyle.Information)
        ' Stays off until the next Calculate.
        ButtonImport.Enabled = False
        Exit Sub

connectError:
        MsgBox("Cannot connect to a running PowerPCB Server!", , "ERROR")
        Exit Sub

    End Sub

    Public Sub CalculatePad_BGA()
        Dim ViaGridMinimum As Single
        Dim OldEnable As Boolean = EnableCalc
        ' calculate minimum viagrid, then minimum via pad size
        '   = Max{(2 * via to pad spacing) + via hole size , current spacing}
        ViaGridMinimum = Math.Sqrt(2 * (BGAPitch ^ 2))      ' calculate minimum via grid based on passing traces
        If Not IsNumeric(TextBoxBGAPad2ViaSpace.Text) Then Exit Sub
        ' Doubled because the diagonal holds one space on each side of the via pad, between two
        ' half BGA pads.
        Space = 2 * CDbl(TextBoxBGAPad2ViaSpace.Text)

        ' calculate via pad size and check it is between minimum and maximum limits
        ViaPad = Math.Round((ViaGridMinimum - BGAPad - Space - 0.04), 2)     ' 0.04 = acceptable annular ring 

        EnableCalc = False
        ' set Max and Min limits of Via Pad size

        If ComboBoxEnviron.SelectedIndex = 0 Then
            MinimumPad = 0.5
            MaximumPad = 1.1
        ElseIf ComboBoxEnviron.SelectedIndex = 1 Then
            MinimumPad = 0.4
            MaximumPad = 1.05
        Else
            MinimumPad = 0.35
            MaximumPad = 0.9
        End If

        If ViaPad > MaximumPad Then
            ' Set via pad to allowable maximum and increase via pad to via space
            ViaPad = MaximumPad
            ' When the pad is clamped, the space becomes half of what is left on the diagonal less
            ' 0.03 mm, and is written back to the space box.
            MinimumSpace = Math.Round(0.5 * (ViaGridMinimum - BGAPad - ViaPad) - 0.03, 2)
            TextBoxBGAPad2ViaSpace.Text = MinimumSpace.ToString("#.00")
            Space = 2 * MinimumSpace
            ' Via Grid at Minimum
        ElseIf ViaPad < MinimumPad Then
            ' Set via pad to allowable minimum and decrease via pad to via space
            ViaPad = MinimumPad
            MinimumSpace = Math.Round(0.5 * (ViaGridMinimum - BGAPad - ViaPad) - 0.03, 2)
            TextBoxBGAPad2ViaSpace.Text = MinimumSpace.ToString("#.00")
            Space = 2 * MinimumSpace      ' Via Grid below minimum
        Else
            ' Increase Via Grid to achieve via pad to via space at mimimum. Geometry:
            ' (ViaGrid/2)^2 = 2*((BGAPitch/2)^2)
            ' Via Pad = ViaGrid - (BGAPitch/2) - (2*Space)- 0.04
            ViaPad = Math.Round((ViaGridMinimum - BGAPad - Space - 0.04), 2)
        End If

        ' round the via pad to the nearest 0.05 mm
        If ViaPad <= MaximumPad Then
            ' Example: 0.57 mm rounds to 0.55 mm.
            ViaPad = (Math.Round(ViaPad * 20) / 20).ToString("#.00")
        Else
            ViaPad = MaximumPad
        End If

        txtBGAViaPadSize.Text = ViaPad.ToString("#.00")
        ' Update Calc panel and Application trace panel values

        Traces = 1
        ' Trace and space split what is left of one pitch after the via pad into thirds, e.g.
        ' (1.00 - 0.55) / 3 = 0.15 mm.
        TraceWidth = (BGAPitch - CDbl(txtBGAViaPadSize.Text)) / 3
        SpaceWidth = TraceWidth
        ViaGrid = BGAPitch

        ' Set again because the space write above can run ClearPadStack, which always leaves
        ' EnableCalc True. While it is False, the trace, width and grid writes below reach their
        ' handlers but return without clearing the pad stack.
        EnableCalc = False

        txtBGAViaPadSize.Text = ViaPad.ToString("#.00")
        TextBoxTraces.Text = Traces.ToString("#")
        TextBoxTraceWidth.Text = TraceWidth.ToString("#.00")
        TextBoxSpaceWidth.Text = SpaceWidth.ToString("#.00")
        TextBoxViaGrid.Text = BGAPitch.ToString("#.00")

        ' Baseline for the revert in Calculate when no solution is found.
        OldTraces = Traces
        OldTraceWidth = TraceWidth
        OldSpaceWidth = SpaceWidth
        OldViaGrid = ViaGrid
        OldRoutingGrid = RoutingGrid
        OldEnviron = ComboBoxEnviron.SelectedIndex
        EnableCalc = True

        DrawBGA = True
        Call Calculate()                    ' BGA Via parameters need to be calculated first
        ' Calculate leaves BGACalc enabled; it stays off until a BGA input changes again.
        ButtonBGACalc.Enabled = False
        ButtonAppCalc.Enabled = False

    End Sub

    ''' <summary>
    ''' Sets InputOK. An early exit leaves EnableCalc False; Calculate restores it afterwards.
    ''' Traces must be at least 1, other values above 0.
    ''' </summary>
    Public Sub CheckInputs()
        Dim OldEnable As Boolean = EnableCalc

        EnableCalc = False
        InputOK = False
        If IsNumeric(TextBoxTraces.Text) Then
            If CDbl(TextBoxTraces.Text) < 1 Then
                Exit Sub
            End If
        Else : Exit Sub
        End If

        If IsNumeric(TextBoxTraceWidth.Text) Then
            If CDbl(TextBoxTraceWidth.Text) <= 0 Then
                Exit Sub
            End If
        Else : Exit Sub
        End If

        If IsNumeric(TextBoxSpaceWidth.Text) Then
            If CDbl(TextBoxSpaceWidth.Text) <= 0 Then
                Exit Sub
            End If
        Else : Exit Sub
        End If

        If IsNumeric(TextBoxViaGrid.Text) Then
            If CDbl(TextBoxViaGrid.Text) <= 0 Then
                Exit Sub
            End If
        Else : Exit Sub
        End If

        InputOK = True
        EnableCalc = OldEnable

    End Sub

    Public Sub Calculate()
        Dim FinishedHole As Single
        Dim ViaName As String
        Dim Environ As Integer
        ' This local Single hides the Boolean field Encroachment inside this method;
        ' CheckEncroachment sets the field, which DrawViaPads reads.
        Dim Encroachment As Single
        Dim OldEnable As Boolean = EnableCalc
        ' recalc routing grid - to hack the nominal grid intervals, trace widths and space widths
        ' NB: NOMINAL VALUES ARE IN mm

        EnableCalc = False
        Call CheckInputs()
        If InputOK Then
            ' CInt rounds a fractional trace count, e.g. 1.5 becomes 2.
            Traces = CInt(TextBoxTraces.Text)
            TraceWidth = CSng(TextBoxTraceWidth.Text)
            SpaceWidth = CSng(TextBoxSpaceWidth.Text)
            ViaGrid = CSng(TextBoxViaGrid.Text)
            Environ = ComboBoxEnviron.SelectedIndex

            'Calulate the via pad, drill diameters and spoke diameters
            Encroachment = SpaceWidth + (Traces * (TraceWidth + SpaceWidth))

            ' Calculate the maximum possible ViaPad size consistent with the input trace width and path.
            ' Increments to nearest 0.05 mm
            ViaPad = ViaGrid - Encroachment
            ' Subtracting 0.0245 before rounding makes this nearly a round-down to 0.05 mm; it
            ' only goes up when within 0.0005 mm of the next step. For example 0.599 gives 0.55
            ' and 0.5996 gives 0.60.
            ViaPad = Math.Round((ViaPad - 0.0245) * 20, 0) / 20
            ' Must follow the rounding: the limits depend on whether the rounded pad is below 0.5
            ' mm, and they replace the MinimumPad and MaximumPad set by CalculatePad_BGA.
            Call GetAnnularRing_pad()
            If ViaPad < MinimumPad Then
                MsgBox("No solution possible for selected Environment.", MsgBoxStyle.Critical)

                ' Reset the changed value to its previous value
                If OldTraces <> Traces Then
                    Traces = OldTraces
                    TextBoxTraces.Text = Traces.ToString("#")
                    EnableCalc = OldEnable
                    Exit Sub
                ElseIf OldTraceWidth <> TraceWidth Then
                    TraceWidth = OldTraceWidth
                    TextBoxTraceWidth.Text = TraceWidth.ToString("#.00")
                    EnableCalc = OldEnable
                    Exit Sub
                ElseIf OldSpaceWidth <> SpaceWidth Then
                    SpaceWidth = OldSpaceWidth
                    TextBoxSpaceWidth.Text = SpaceWidth.ToString("#.00")
                    EnableCalc = OldEnable
                    Exit Sub
                Else
                    ViaGrid = OldViaGrid
                    TextBoxViaGrid.Text = ViaGrid.ToString("#.00")
                    EnableCalc = OldEnable
                    Exit Sub
                End If

            ElseIf ViaPad > MaximumPad Then
                ViaPad = MaximumPad
                MsgBox("Via pad size is being restricted to the maximum allowable.", MsgBoxStyle.Information)
            End If

            ' The annular ring value is the pad diameter less the hole diameter, e.g. 0.55 - 0.30
            ' = 0.25 mm hole and 0.25 + 0.50 = 0.75 mm antipad.
            FinishedHole = ViaPad - AnnularRing         ' nominal drill dia. calculated from required pad size and standard annular ring.
            Antipad = FinishedHole + AntiRing
            txtViaPadSize.Text = ViaPad.ToString("#.00")
            txtFinishedHole.Text = FinishedHole.ToString("#.00")
            txtAntiPad.Text = Antipad.ToString("#.00")
            txtThermalID.Text = txtViaPadSize.Text          ' Thermal inner diameter equals the pad diameter      
            txtThermalOD.Text = txtAntiPad.Text             ' Thermal outer diameter equals the antipad outer diameter
            ' Spoke width steps with the finished hole; each bound is inclusive.
            If ComboBoxEnviron.SelectedIndex = 0 Then
                If FinishedHole <= 0.2 Then
                    SpokeWidth = 0.2
                ElseIf FinishedHole <= 0.3 Then
                    SpokeWidth = 0.3
                ElseIf FinishedHole <= 0.5 Then
                    SpokeWidth = 0.35
                Else : SpokeWidth = 0.4
                End If
            ElseIf ComboBoxEnviron.SelectedIndex = 1 Then
                If FinishedHole <= 0.2 Then
                    SpokeWidth = 0.2
                ElseIf FinishedHole <= 0.3 Then
                    SpokeWidth = 0.25
                ElseIf FinishedHole <= 0.5 Then
                    SpokeWidth = 0.3
                Else : SpokeWidth = 0.35
                End If
            Else
                If FinishedHole <= 0.2 Then
                    SpokeWidth = 0.2
                ElseIf FinishedHole <= 0.3 Then
                    SpokeWidth = 0.25
                ElseIf FinishedHole <= 0.5 Then
                    SpokeWidth = 0.3
                Else : SpokeWidth = 0.35
                End If
            End If
            txtSpokeWidth.Text = SpokeWidth
            ' Holes under 0.4 mm get mask value 0; larger ones get a mask equal to the hole.
            If 0.4 > CDbl(txtFinishedHole.Text) Then
                txtSoldermask.Text = "0"
            Else : txtSoldermask.Text = FinishedHole.ToString("#.00")
            End If
            ViaName = "VIA"
            ' Built from the values shown, e.g. hole 0.25 and pad 0.55 give VIA25H55.
            ViaName = ViaName & 100 * CDbl(txtFinishedHole.Text) & "H"
            ViaName = ViaName & 100 * CDbl(txtViaPadSize.Text)
            txtViaName.Text = ViaName
            ' Fixed ratio of 7, so the thickness shown is 7 x hole, e.g. 1.75 mm.
            txtAspectRatio.Text = "7"
            Call CalculateThick_asp()
            txtViasReq.Text = "1"
            Call CalculateCurrent()
            OldTraces = Traces
            OldTraceWidth = TraceWidth
            OldSpaceWidth = SpaceWidth
            OldViaGrid = ViaGrid
            OldRoutingGrid = RoutingGrid
            OldEnviron = ComboBoxEnviron.SelectedIndex
            ' Order matters: CheckEncroachment sets the flag DrawViaPads reads, Plot sets MaxW
            ' that InitView uses, and InitView sets the scale and origin DrawObject uses.
            Call CheckEncroachment()
            Call Plot()
            Call InitView()
            Call DrawObject()
        End If
        EnableCalc = OldEnable

        ButtonBGACalc.Enabled = True
        ButtonAppCalc.Enabled = False
        ButtonImport.Enabled = InputOK

    End Sub

    ''' <summary>
    ''' Limits by environment index and by whether the pad is under 0.5 mm; AntiRing is added to the
    ''' hole to give the antipad.
    ''' </summary>
    Public Sub GetAnnularRing_pad()
        ' sets annular ring, antiring and Min Via Pad size according to environment
        If ViaPad < 0.5 Then
            If ComboBoxEnviron.SelectedIndex = 0 Then
                AnnularRing = 0.3
                AntiRing = 0.55
                MinimumPad = 0.5
                MaximumPad = 0.5
            ElseIf ComboBoxEnviron.SelectedIndex = 1 Then
                AnnularRing = 0.25
                AntiRing = 0.5
                MinimumPad = 0.45
                MaximumPad = 0.45
            Else
                AnnularRing = 0.2
                AntiRing = 0.45
                MinimumPad = 0.4
                MaximumPad = 0.45
            End If
        Else
            If ComboBoxEnviron.SelectedIndex = 0 Then
                AnnularRing = 0.35
                AntiRing = 0.55
                MinimumPad = 0.6
                MaximumPad = 1.1
            ElseIf ComboBoxEnviron.SelectedIndex = 1 Then
                AnnularRing = 0.3
                AntiRing = 0.5
                MinimumPad = 0.55
                MaximumPad = 1.05
            Else
                AnnularRing = 0.25
                AntiRing = 0.45
                MinimumPad = 0.5
                MaximumPad = 0.9
            End If
        End If
    End Sub

    Public Sub CalculateCurrent()
        Dim InnerArea As Single
        Dim TotalArea As Single
        Dim OldEnable As Boolean = EnableCalc
        ' calculate cross sectional areas in square inches units
        EnableCalc = False
        Dim ViaCurrent As Single
        Dim OuterDia As Single
        ' Use plating thickness of 0.002 inches
        OuterDia = CDbl(txtFinishedHole.Text) * 0.03937007874015748 / 0.002
        InnerArea = Math.PI * (OuterDia ^ 2)
        OuterDia = (CDbl(txtFinishedHole.Text) + 0.0504) * 0.03937007874015748 / 0.002
        TotalArea = Math.PI * (OuterDia ^ 2)
        Dim LocalD As Single = TotalArea - InnerArea
        ' Changed pwr from 0.763 to 0.725 as change from first edition of IPC 2251 to second edition
        ' Changed coefficient from .048 to .066 as change from first edition of IPC 2251 to second
        ' Maximum Current
        ViaCurrent = Math.Round((0.066101488880116 * (LocalD ^ 0.725)), 2)
        ' Written with EnableCalc False, so TextBoxCurrentmA_TextChanged returns without
        ' recomputing vias required.
        TextBoxCurrentmA.Text = (1000 * ViaCurrent).ToString("0")
        EnableCalc = OldEnable
    End Sub

    Public Sub CalculateThick_asp()
        Dim OldEnable As Boolean = EnableCalc
        EnableCalc = False
        Dim MaxPCBThickness As Single
        MaxPCBThickness = CDbl(txtAspectRatio.Text) * CDbl(txtFinishedHole.Text)
        TextBoxPCBThick.Text = MaxPCBThickness.ToString("#.00")
        EnableCalc = OldEnable
    End Sub

    ''' <summary>
    ''' Always ends with EnableCalc True, whatever it was on entry; callers that need it False must
    ''' set it again afterwards.
    ''' </summary>
    Public Sub ClearPadStack()
        EnableCalc = False
        txtViaName.Text = ""
        txtFinishedHole.Text = ""
        txtViaPadSize.Text = ""
        txtAntiPad.Text = ""
        txtSoldermask.Text = ""
        txtThermalID.Text = ""
        txtThermalOD.Text = ""
        txtSpokeWidth.Text = ""
        TextBoxPCBThick.Text = ""
        txtAspectRatio.Text = ""
        TextBoxCurrentmA.Text = ""
        txtViasReq.Text = ""
        ButtonAppCalc.Enabled = True
        ButtonImport.Enabled = False
        EnableCalc = True
    End Sub

    Public Sub CheckEncroachment()
        Dim TracePath As Single
        Dim CentreSpace As Single
        TracePath = Traces * TraceWidth
        CentreSpace = (Traces - 1) * SpaceWidth
        ' Space between the antipads is the grid less one antipad diameter, half from each. Traces
        ' need N widths and N - 1 spaces, e.g. 1.00 - 0.75 = 0.25 against 0.15 passes.
        If ViaGrid - Antipad < (TracePath + CentreSpace) Then
            Encroachment = True
            MsgBox("Antipad encroaches on trace", MsgBoxStyle.Exclamation)
        Else : Encroachment = False
        End If
    End Sub

    Public Sub DrawObject()
        Gr = GetGraphicsObject()                    '     Get a new graphics object
        Gr.Clear(Color.Black)
        Gr.ScaleTransform(DrawScale, DrawScale)        '     Set the scale for the new object
        Call DrawViaPads()
        Gr.Dispose()
        Me.Invalidate()
    End Sub

    Public Sub Plot()
        ' Drawing units are 100 per mm.
        ViaPadW = 100 * ViaPad
        ViaGridW = 100 * ViaGrid
        TraceW = 100 * TraceWidth
        SpaceW = 100 * SpaceWidth
        BGAPadW = 100 * BGAPad
        Traces = CInt(TextBoxTraces.Text)
        HoleW = 100 * CDbl(txtFinishedHole.Text)
        AntiPadW = 100 * CDbl(txtAntiPad.Text)
        BGAGridH = 100 * BGAPitch
        SpokeW = 100 * CDbl(txtSpokeWidth.Text)

        OffsetW = OffsetWHome       ' Set origin at via pad origin
        OffsetH = OffsetHHome
        ' Width to fit: a space on each side plus both antipads from outer edge to outer edge.
        MaxW = SpaceW + AntiPadW + ViaGridW + SpaceW
        MaxH = ViaPadW

    End Sub

    Public Sub InitView()

        ' calculate the drawscale from the max width
        WindowW = PictureBoxViewer.Width
        WindowH = PictureBoxViewer.Height

        ' Scale comes from width only, e.g. 440 px / 205 units = 2.15. The origin is the window
        ' centre in scaled units plus the offset.
        DrawScale = WindowW / MaxW
        OriginW = (0.5 * WindowW / DrawScale) + OffsetW
        OriginH = (0.5 * WindowH / DrawScale) + OffsetH

    End Sub

    Public Function GetGraphicsObject() As System.Drawing.Graphics

        Dim bm As Bitmap

        ' A new bitmap sized to the viewer replaces the picture box image on each draw.
        bm = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)

        Dim OldImage As Image = PictureBoxViewer.Image
        PictureBoxViewer.Image = bm
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Return Graphics.FromImage(bm)

    End Function

    Public Sub DrawViaPads()
        Dim i As Integer
        Dim X As Single
        Dim Y As Single
        Dim SB As SolidBrush

        ' Draw PATH
        Pn = New Pen(Color.Blue)
        Pn.Width = TraceW                                                          ' path 
        ' Traces are centred on OriginW; the pen width equals the trace width, so each line draws
        ' the whole trace.
        X = OriginW - (0.5 * ((Traces - 1) * (TraceW + SpaceW)))
        For i = 1 To Traces
            Gr.DrawLine(Pn, X, 0, X, WindowH / DrawScale)          ' small printing errors due to rounding of Drw.Scale
            X = X + TraceW + SpaceW
        Next

        ' Draw pad antipads
        SB = New SolidBrush(Color.DarkGray)
        ' draw left antipad
        X = OriginW - (0.5 * (AntiPadW + ViaGridW))  ' position at left antipad centre (OriginW)
        Y = OriginH - (AntiPadW / 2)
        ' Antipads are filled first, then pads, then holes, so each later fill covers the middle
        ' of the one before.
        Gr.FillEllipse(SB, X, Y, AntiPadW, AntiPadW)

        ' draw right antipad
        Gr.FillEllipse(SB, X + ViaGridW, Y, AntiPadW, AntiPadW)

        ' Draw Via pads
        SB.Dispose()
        SB = New SolidBrush(Color.Blue)
        ' draw left pad
        X = OriginW - (0.5 * (ViaPadW + ViaGridW))
        Y = OriginH - (ViaPadW / 2)
        Gr.FillEllipse(SB, X, Y, ViaPadW, ViaPadW)

        ' draw right pad
        Gr.FillEllipse(SB, X + ViaGridW, Y, ViaPadW, ViaPadW)

        ' draw via holes
        SB.Dispose()
        SB = New SolidBrush(Color.Black)
        X = OriginW - (0.5 * (HoleW + ViaGridW))
        Y = OriginH - (HoleW / 2)
        Gr.FillEllipse(SB, X, Y, HoleW, HoleW)
        Gr.FillEllipse(SB, X + ViaGridW, Y, HoleW, HoleW)
        SB.Dispose()

        If DrawBGA Then
            Pn.Dispose()
            Pn = New Pen(Color.LightGray)
            ' Pads are centred one pitch left of OriginW and half a pitch above and below OriginH.
            X = OriginW - (0.5 * BGAPadW) - BGAGridH
            Y = OriginH - (0.5 * (BGAGridH + BGAPadW))

            ' draw left 3 x 3 BGA array
            For i = 1 To 3
                Gr.DrawEllipse(Pn, X, Y, BGAPadW, BGAPadW)
                Gr.DrawEllipse(Pn, X, Y + BGAGridH, BGAPadW, BGAPadW)
                X = X + BGAGridH
            Next

            ' draw right 3 x 3 BGA array
            Y = Y + BGAGridH
            For i = 1 To 3
                Gr.DrawEllipse(Pn, X, Y, BGAPadW, BGAPadW)
                X = X + BGAGridH
            Next
        End If
        If Encroachment Then
            Pn.Dispose()
            Pn = New Pen(Color.White)           ' draw warning annulae
            Pn.Width = WarningW
            ' Warning circles are centred on the inner edge of each antipad, where it meets the
            ' trace channel.
            X = OriginW - (0.5 * ViaGridW) + (0.5 * AntiPadW) - (0.5 * WarningD)
            Y = OriginH - (0.5 * WarningD)
            Gr.DrawEllipse(Pn, X, Y, WarningD, WarningD)
            X = OriginW + (0.5 * ViaGridW) - (0.5 * AntiPadW) - (0.5 * WarningD)
            Gr.DrawEllipse(Pn, X, Y, WarningD, WarningD)
        End If
        Pn.Dispose()

    End Sub

End Class
