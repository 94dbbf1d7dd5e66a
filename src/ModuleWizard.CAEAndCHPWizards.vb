' Appends text descriptions of two footprint decals to the shared txtDecal string: a chip array
' with a chamfered body, and a two-terminal chip. Both subs read their sizes from shared W_
' fields. They hand geometry to helper routines through the shared DimensX and DimensY fields, so
' each helper call must come after the assignments it relies on. Sections are emitted in a fixed
' order: header and text labels, assembly, body or outline, courtyard, silkscreen, terminal
' positions, then the pad stack. On success FatalError is cleared; any runtime error goes to
' BuildError instead.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module ModuleWizard
    Partial Class Wizard
        Inherits System.Windows.Forms.Form


#Region "####################################################################Chip Array###############################"
        ''' <summary>
        ''' Builds the chip array decal: a body with the left corners cut on the assembly and
        ''' outline layers, a silkscreen frame broken where the pads are, and two identical pads at
        ''' minus and plus W_C1. Shapecount is set to a fixed 8 here instead of varying with the
        ''' geometry.
        ''' </summary>
        Public Shared Sub CAEWizard()

            On Error GoTo ErrorHandler

            Dim a As Double

            c = Math.Round(W_C1 * 2, 3)
            y = Math.Round(W_Y1, 3)

            Shapecount = 8

            ''''' Assembly and silk layer
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 2 1 0" & vbCrLf & _
                "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 42" & vbCrLf & _
                "REF-DES" & vbCrLf & _
                "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 43" & vbCrLf & _
                "PART-TYPE" & vbCrLf & _
                "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer & " 17 42" & vbCrLf & _
                "REF-DES" & vbCrLf

            ''''' Assembly layer

            DimensX = Math.Round(W_L, 3)
            DimensY = Math.Round(W_W, 3)

            ' The seven points close the polygon, since the last equals the first, and cut the two
            ' left corners from (-X, Y/2) to (-X/2, Y) and mirrored. This marks the pin 1 end; the
            ' outline layer below repeats the same shape.
            txtDecal = txtDecal & "CLOSED 7 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & _
                -DimensX & Space & (DimensY / 2) & vbCrLf & _
                -DimensX / 2 & Space & (DimensY) & vbCrLf & _
                DimensX & Space & (DimensY) & vbCrLf & _
                DimensX & Space & -(DimensY) & vbCrLf & _
                -DimensX / 2 & Space & -(DimensY) & vbCrLf & _
                -DimensX & Space & -(DimensY / 2) & vbCrLf & _
                -DimensX & Space & (DimensY / 2) & vbCrLf

            ' The dot sits 0.65 left of the silkscreen edge at -W_R1 and 0.55 above half the pad
            ' width. It is passed to InspectionDot through the shared fields.
            DimensX = -W_R1 - 0.65
            DimensY = W_X1 / 2 + 0.55
            InspectionDot()

            ''''' Outline layer
            DimensX = Math.Round(W_L, 3)
            DimensY = Math.Round(W_W, 3)

            txtDecal = txtDecal & "CLOSED 7 " & OutlineWidth & " " & OutlineLayer & vbCrLf & _
               -DimensX & Space & (DimensY / 2) & vbCrLf & _
               -DimensX / 2 & Space & (DimensY) & vbCrLf & _
               DimensX & Space & (DimensY) & vbCrLf & _
               DimensX & Space & -(DimensY) & vbCrLf & _
               -DimensX / 2 & Space & -(DimensY) & vbCrLf & _
               -DimensX & Space & -(DimensY / 2) & vbCrLf & _
               -DimensX & Space & (DimensY / 2) & vbCrLf

            ''''' Courtyard
            DimensX = W_V1
            DimensY = W_V2
            CourtYard()

            ''''' Silkscreen layer
            DimensX = Math.Round(W_R1, 3)
            DimensY = DimensX
            HalfPadX = Math.Round(W_X1 / 2, 3)

            ' a is the room left between the silk edge and the pad clearance, which is half the
            ' pad width plus 0.4. With R1 = 1.0 and X1 = 0.6, a = 1.0 - 0.7 = 0.3.
            a = DimensX - (HalfPadX + 0.4)

            ' When a exceeds half the frame, the whole left chamfer fits above the clearance. Each
            ' side is then a five-point line: down the left edge, along the chamfer, across, and
            ' down the right edge to the clearance height.
            If a > DimensX / 2 Then
                txtDecal = txtDecal & "OPEN 5 " & "0.2" & " " & SilkscreenLayer & vbCrLf & _
                    -DimensX & Space & Math.Round(0.4 + HalfPadX, 3) & vbCrLf & _
                    -DimensX & Space & (DimensY / 2) & vbCrLf & _
                    -DimensX + DimensY / 2 & Space & (DimensY) & vbCrLf & _
                    DimensX & Space & (DimensY) & vbCrLf & _
                    DimensX & Space & Math.Round(0.4 + HalfPadX, 3) & vbCrLf & _
                    "OPEN 5 " & "0.2" & " " & SilkscreenLayer & vbCrLf & _
                    -DimensX & Space & Math.Round(-0.4 - HalfPadX, 3) & vbCrLf & _
                    -DimensX & Space & -(DimensY / 2) & vbCrLf & _
                    -DimensX / 2 & Space & -(DimensY) & vbCrLf & _
                    DimensX & Space & -(DimensY) & vbCrLf & _
                    DimensX & Space & Math.Round(-0.4 - HalfPadX, 3) & vbCrLf
            Else
                ' Otherwise the left edge is dropped and the line starts on the chamfer diagonal
                ' itself. With the numbers above it starts at (-0.8, 0.7) and rises at 45 degrees
                ' to (-0.5, 1.0), keeping the silk 0.4 clear of the pad.
                txtDecal = txtDecal & "OPEN 4 " & "0.2" & " " & SilkscreenLayer & vbCrLf & _
                    -DimensX + DimensY / 2 - a & Space & Math.Round(0.4 + HalfPadX, 3) & vbCrLf & _
                    -DimensX + DimensY / 2 & Space & (DimensY) & vbCrLf & _
                    DimensX & Space & (DimensY) & vbCrLf & _
                    DimensX & Space & Math.Round(0.4 + HalfPadX, 3) & vbCrLf & _
                    "OPEN 4 " & "0.2" & " " & SilkscreenLayer & vbCrLf & _
                    -DimensX + DimensY / 2 - a & Space & -Math.Round(0.4 + HalfPadX, 3) & vbCrLf & _
                    -DimensX + DimensY / 2 & Space & -(DimensY) & vbCrLf & _
                    DimensX & Space & -(DimensY) & vbCrLf & _
                    DimensX & Space & Math.Round(-0.4 - HalfPadX, 3) & vbCrLf
            End If

            '''''pad 1 map
            DimensX = W_C1
            ' Each T line writes the same coordinate pair twice, one line per pad, at minus and
            ' plus W_C1 on the x axis.
            txtDecal = txtDecal & "T" & -DimensX & " 0 " & -DimensX & " 0" & vbCrLf & _
                "T" & DimensX & " 0 " & DimensX & " 0" & vbCrLf

            ' Pad size, rotation and shape go through shared fields before ConstructPad, and the
            ' strPadLayer and mask strings appended next come from that same shared state.
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            Call ConstructPad()
            txtDecal = txtDecal & "PAD 0 5 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer
            txtDecal = txtDecal & vbCrLf & "-1 0 R" & vbCrLf & _
                "0 0   R  " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & _
                PastemaskLayer & " " & strPMaskLayer & vbCrLf & vbCrLf

            ' Numbers joined with & use the current culture, so on systems with a comma decimal
            ' separator they come out as "0,5". This replace runs over all accumulated text and
            ' turns them back into periods.
            txtDecal = VB.Replace(txtDecal, ",", ".")


            ' FatalError is cleared only on this path; a runtime error anywhere above jumps past
            ' it to BuildError.
            FatalError = False
            Exit Sub
ErrorHandler:
            Call BuildError()
        End Sub
#End Region

        ''' <summary>
        ''' Builds the two-terminal chip decal. The gap between the pads decides how many silkscreen
        ''' lines are drawn, and W_HasPolarity adds hatch marks and an inspection dot at the pin 1
        ''' end.
        ''' </summary>
        Public Shared Sub CHPWizard()
            On Error GoTo ErrorHandler

            c = Math.Round(W_C1 * 2, 3)
            y = Math.Round(W_Y1, 3)

            ' c - y is the clear gap between the inner pad edges, since pads of length W_Y1 sit at
            ' plus and minus W_C1. For example, W_C1 = 0.75 and W_Y1 = 0.8 give 1.5 - 0.8 = 0.7,
            ' so the count is 6. The three bands match the silkscreen branches below: no line, two
            ' lines, or one centre line.
            If (c - y) < 0.6 Then
                Shapecount = 5
            ElseIf (c - y) > 0.8 Then
                Shapecount = 7
            Else
                Shapecount = 6

            End If
            ''''polarity
            If W_HasPolarity Then
                ' Polarity adds the six assembly hatch lines and the inspection dot. When G1min
                ' exceeds 1.4 it adds four silkscreen lines: one edge line and three hatches.
                ' These counts must change if those loops do.
                Shapecount = Shapecount + 7
                If ModuleTwoPinCalc.TwoPinCalc.G1min > 1.4 Then
                    Shapecount = Shapecount + 4
                End If

            End If

            Dim a As String

            If RotateText Then
                a = "90"
            Else
                a = "0"
            End If
            ' From Reference 3.2 up, the assembly reference text stays unrotated whatever
            ' RotateText says.
            If Reference >= 3.2 Then a = "0"

            ''''''''''''' Assembly and silk layer
            Dim i As Integer

            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 2 1 0" & vbCrLf & _
                    "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 42" & vbCrLf & _
                    "REF-DES" & vbCrLf & _
                    "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 43" & vbCrLf & _
                    "PART-TYPE" & vbCrLf & _
                    "0 0 " & a & " 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer & " 17 42" & vbCrLf & _
                    "REF-DES" & vbCrLf


            ''''''''''''''''''''''''''''''''''''''''''''''''' Assembly layer
            If Reference < 3.2 Then
                ' Below 3.2 the assembly body is the courtyard size less 0.1; from 3.2 up it uses
                ' the body dimensions W_L and W_W.
                DimensX = W_V1 - 0.1
                DimensY = W_V2 - 0.1
            Else
                DimensX = W_L
                DimensY = W_W
            End If
            SimpleAssembly()

            If W_HasPolarity = True Then
                Dim x2 As Double

                ' Six hatch lines step inward from -DimensX by AsyLineWidth each. With DimensX =
                ' 1.0 and a width of 0.1 they fall at -0.9 through -0.4, filling the pin 1 end.
                x2 = -DimensX
                For i = 1 To 6
                    x2 = Math.Round(x2 + AsyLineWidth, 3)
                    txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & Space & AssemblyLayer & vbCrLf & _
                        x2 & Space & (-DimensY) & vbCrLf & _
                        x2 & Space & (DimensY) & vbCrLf
                Next
                ''''''inspection dot
                DimensX = -W_C1 - W_Y1 / 2 - 0.5
                ' The dot sits on the x axis, 0.5 beyond the outer edge of the left pad.
                DimensY = 0
                InspectionDot()
            End If

            ''''''''''''''''''''''''''''''''' Assembly and Silkscreen decals
            DimensX = W_L
            DimensY = W_W
            Simple3D()

            ''''''''''''''''''''''''''''''''' Courtyard decal
            DimensX = W_V1
            DimensY = W_V2
            CourtYard()

            ''''''''''''''''''''''''''''''''' Silkscreen decal
            DimensX = Math.Round(W_R1, 3)
            DimensY = Math.Round(W_R2, 3)


            ' The empty first branch draws no body line for gaps under 0.6, matching a Shapecount
            ' of 5.
            If c - y < 0.6 Then
            ElseIf c - y > 0.8 Then
                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                    -DimensX & " " & -DimensY & vbCrLf & _
                    DimensX & " " & -DimensY & vbCrLf & _
                    "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                    -DimensX & " " & DimensY & vbCrLf & _
                    DimensX & " " & DimensY & vbCrLf
            Else
                ' Between 0.6 and 0.8 a single line on x = 0 sits in the gap between the pads,
                ' shortened by 0.1 at each end.
                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                    0 & " " & Math.Round(DimensY - 0.1, 3) & vbCrLf & _
                    0 & " " & Math.Round(-DimensY + 0.1, 3) & vbCrLf
            End If

            If W_HasPolarity And (ModuleTwoPinCalc.TwoPinCalc.G1min > 1.4) Then
                '''''polarity mark sllkscreen decals
                Dim x As Double
                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                    -DimensX & Space & (DimensY) & vbCrLf & _
                    -DimensX & Space & -(DimensY) & vbCrLf
                ' One line is drawn at the left silk edge, then three at 0.15 steps; with R1 = 1.0
                ' they fall at -0.85, -0.7 and -0.55.
                x = -DimensX
                For i = 1 To 3
                    x = Math.Round(x + 0.15, 3)
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                    x & Space & (-DimensY) & vbCrLf & _
                    x & Space & (DimensY) & vbCrLf
                Next
            End If

            ''''''''''''''''''''''''''''''' pad1 and pad 2 mapping
            DimensX = Math.Round(W_C1, 3)
            txtDecal = txtDecal & "T" & -DimensX & " 0 " & -DimensX & " 0" & vbCrLf & _
                "T" & DimensX & " 0 " & DimensX & " 0" & vbCrLf
            '''''''''''''''''''''''''''''''''' pad constructin

            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            Call ConstructPad()
            txtDecal = txtDecal & "PAD 0 5 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer

            txtDecal = txtDecal & vbCrLf & "-1 0   R  " & vbCrLf & _
                "0 0 R" & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & _
                PastemaskLayer & " " & strPMaskLayer & vbCrLf & vbCrLf

            ' As in CAEWizard, this converts culture-formatted decimal commas across the whole
            ' accumulated text.
            txtDecal = VB.Replace(txtDecal, ",", ".")


            FatalError = False
            Exit Sub
ErrorHandler:
            Call BuildError()
        End Sub


    End Class
End Module
