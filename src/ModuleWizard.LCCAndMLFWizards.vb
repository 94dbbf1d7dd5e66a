' Two shared routines append a footprint decal as text to the shared txtDecal string: one for a
' leadless chip carrier with pads on four sides, and one for a two-terminal MLF-style part. Each
' reads the W_ wizard fields and the QuadCalc or TwoPinCalc results. Before each call to
' InspectionDot, Simple3D, CourtYard or ConstructPad it sets the shared DimensX and DimensY, so
' those must be reassigned in that order. Each routine then writes terminal positions and padstack
' blocks, swaps commas for periods and clears FatalError; a runtime error jumps to BuildError
' instead.
Imports System.Math


Partial Module ModuleWizard

    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form


        Public Shared Sub LCCWizard()

            ' Any runtime error skips to the BuildError label, so FatalError is not cleared and
            ' txtDecal keeps whatever was already appended.
            On Error GoTo BuildError

            pinsA = W_pinsA
            pinsB = W_pinsB
            ' rowx is half the span from the first to the last pad centre on side A, for example 8
            ' pins at 1.27 pitch gives (7 * 1.27) / 2 = 4.445; the silk leg ends below are derived
            ' from it.
            rowx = Round(((W_pinsA - 1) * W_pitch) / 2, 5)
            rowy = Round(((W_pinsB - 1) * W_pitch) / 2, 5)

            TotalPincount = QuadCalc.PinsTotal
            ' The header writes this count plus one, to cover the default PAD 0 block defined
            ' after the terminals.
            TotalPadstackCount = QuadCalc.PinsA * 2

            Shapecount = 11

            Dim inc As Integer

            ' The header is followed by three labels: REF-DES and PART-TYPE on the silkscreen
            ' layer, then REF-DES again on the assembly layer.
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount + 1 & " 0" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer
            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf

            '############################# watch out asembly rectangle goes to textbasline, typically the 0 line
            '     Assembly rectangle
            DimensX = W_L
            DimensY = W_W
            ' The six points trace the body at plus and minus W_L and W_W, with the top-left
            ' corner cut by 1 unit as a pin 1 chamfer, for example L = 5 gives (-4, 5) then (-5,
            ' 4); the last point repeats the first.
            txtDecal = txtDecal & "CLOSED 6 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf
            txtDecal = txtDecal & (-DimensX) & " " & (-DimensY) & vbCrLf
            txtDecal = txtDecal & (DimensX) & " " & (-DimensY) & vbCrLf
            txtDecal = txtDecal & (DimensX) & " " & (DimensY) & vbCrLf
            txtDecal = txtDecal & (-Round(DimensX - 1, 5)) & " " & (DimensY) & vbCrLf
            txtDecal = txtDecal & (-DimensX) & " " & Round(DimensY - 1, 5) & vbCrLf
            txtDecal = txtDecal & (-DimensX) & " " & (-DimensY) & vbCrLf

            'create circle at pin 1
            txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf
            ' The circle is written as two points 1 apart on one Y value; for a top pin 1 it sits
            ' below the pad, between the two middle pads when side A has an even count, otherwise
            ' at X = 0.
            If QuadCalc.Pin1Location = "T" Then
                DimensX = -W_pitch / 2
                DimensY = Round((W_C2 - (W_Y2 / 2) - (W_Y2 - W_Y1) - 0.4), 3)

                If QuadCalc.SideAEven = True Then
                    DimensX = -W_pitch / 2
                    txtDecal = txtDecal & (Round(DimensX - 0.5, 3)) & " " & (DimensY) & vbCrLf
                    txtDecal = txtDecal & (Round(DimensX + 0.5, 3)) & " " & (DimensY) & vbCrLf
                Else
                    txtDecal = txtDecal & Round(-0.5, 1) & " " & (DimensY) & vbCrLf
                    txtDecal = txtDecal & Round(0.5, 1) & " " & (DimensY) & vbCrLf
                End If
            Else
                ' Other pin 1 locations put the circle inside the left side: X from -W_C1 + W_Y1 /
                ' 2 + 0.4 to that plus 1, at Y = W_R2 - W_Y1 - 0.3.
                DimensX = -W_C1 + W_Y1 / 2 + 0.4
                DimensY = Round((W_R2 - W_Y1 - 0.3), 3)
                txtDecal = txtDecal & Round(DimensX, 3) & " " & (DimensY) & vbCrLf
                txtDecal = txtDecal & Round(DimensX + 1, 3) & " " & (DimensY) & vbCrLf
            End If

            '############ silk screen in this panel  ###############

            DimensX = W_R1
            DimensY = W_R2
            ' Each silk leg stops 0.4 past the outer edge of the end pad, for example rowy 4.445
            ' and W_X1 0.6 give 4.445 + 0.3 + 0.4 = 5.145.
            HalfPadX = W_X1 / 2

            ' Four corner brackets at plus and minus W_R1 and W_R2; only the top-left one has a
            ' fourth point, which adds a 0.5 chamfer to match the assembly outline, so its count
            ' is OPEN 4.
            txtDecal = txtDecal & _
                        "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        DimensX & " " & Round(rowy + HalfPadX + 0.4, 5) & vbCrLf & _
                        DimensX & " " & DimensY & vbCrLf & _
                        Round(rowx + HalfPadX + 0.4, 5) & " " & DimensY & _
                        vbCrLf & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        -DimensX & " " & Round(rowy + HalfPadX + 0.4, 5) & vbCrLf & _
                        -DimensX & " " & Round(DimensY - 0.5, 5) & vbCrLf & _
                        -Round(DimensX - 0.5, 5) & " " & DimensY & vbCrLf & _
                        -Round(rowx + HalfPadX + 0.4, 5) & " " & DimensY


            txtDecal = txtDecal & vbCrLf & _
                        "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        DimensX & " " & -(Round(rowy + HalfPadX + 0.4, 5)) & vbCrLf & _
                        DimensX & " " & -(DimensY) & vbCrLf & _
                        Round(rowx + HalfPadX + 0.4, 5) & " " & -(DimensY)

            txtDecal = txtDecal & vbCrLf & _
            "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
            -DimensX & " " & -(Round(rowy + HalfPadX + 0.4, 5)) & vbCrLf & _
            -DimensX & " " & -(DimensY) & vbCrLf & _
            -Round(rowx + HalfPadX + 0.4, 5) & " " & -(DimensY) & vbCrLf

            ' Index 0 holds the X and index 1 the Y of the inspection dot.
            DimensX = QuadCalc.PostAssyDotLocation(0)
            DimensY = QuadCalc.PostAssyDotLocation(1)
            InspectionDot()

            DimensX = W_L
            DimensY = W_W
            Simple3D()

            DimensX = W_V1
            DimensY = W_V2
            CourtYard()

            Dim intX As Integer
            ' One T line per pad from the calculated location, with the same X and Y written
            ' twice.
            For intX = 1 To QuadCalc.PadArray
                DimensX = Round(QuadCalc.PadLocation(0, intX), 3)
                DimensY = Round(QuadCalc.PadLocation(1, intX), 3)
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
            Next intX

            DimensX = W_X1
            DimensY = W_Y1

            'Start of Padstack definitions
            PadRotation = 0
            strPadShape = W_strPadShape

            ' This rotation 0 call fills strPadLayer, strSMaskLayer and strPMaskLayer used by the
            ' default PAD 0 block below.
            Call ConstructPad()

            txtDecal = txtDecal & "PAD 0 6 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & AssemblyLayer & strPadLayer & vbCrLf

            ' The second ConstructPad call rebuilds the layer strings for rotation 90, and only
            ' pins whose calculated rotation equals 90 get their own block; all others fall back
            ' to PAD 0.
            PadRotation = 90

            Call ConstructPad()

            For inc = 1 To QuadCalc.PinsTotal

                If QuadCalc.PadRotation(inc) = PadRotation Then
                    ' Pin 1 is built inline from W_X1 and W_Y2, not the layer strings, so its
                    ' length can differ from the other pads; the mask sizes add the over/under
                    ' values, for example 0.6 + 0.1 = 0.7.
                    If inc = 1 Then

                        DimensX = Round(W_X1, 3)
                        DimensY = Round(W_Y2, 3)

                        Dim smaskx As Double = Round(DimensX + SMaskOverUnder, 3)
                        Dim smasky As Double = Round(DimensY + SMaskOverUnder, 3)
                        Dim pmaskx As Double = Round(DimensX + PMaskOverUnder, 3)
                        Dim pmasky As Double = Round(DimensY + PMaskOverUnder, 3)


                        txtDecal = txtDecal & "PAD " & inc & " 6 N 0"
                        txtDecal = txtDecal & vbCrLf & "-2 " & DimensX & " " & W_strPadShape & " 90 " & DimensY & " 0"
                        txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & smaskx & " " & W_strPadShape & " 90 " & smasky & " 0" & vbCrLf & PastemaskLayer & " " & pmaskx & " " & W_strPadShape & " 90 " & pmasky & " 0" & vbCrLf & AssemblyLayer & " " & DimensX & " " & W_strPadShape & " 90 " & DimensY & " 0" & vbCrLf
                    Else
                        txtDecal = txtDecal & "PAD " & inc & " 6 N 0"
                        txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer
                        txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & AssemblyLayer & strPadLayer & vbCrLf
                    End If
                End If
            Next inc


            'Padstack peredifinitions

            txtDecal = txtDecal & vbCrLf
            ' Turns locale commas into periods in every number; any comma in names or layer text
            ' is replaced too.
            txtDecal = Replace(txtDecal, ",", ".")

            FatalError = False
            Exit Sub

BuildError:
            Call BuildError()

        End Sub

        ''' <summary>
        ''' Builds a two-terminal decal with a single default padstack and an optional polarity
        ''' marking.
        ''' </summary>
        Public Shared Sub MLFWizard()

            On Error GoTo BuildError

            c = Round(W_C1 * 2, 3)
            y = Round(W_Y1, 3)
            ' The extra 4 shapes match the vertical silk line and three slashes written when G1min
            ' is above 1.4.
            Shapecount = 7
            If W_HasPolarity Then
                Shapecount += 9
                If TwoPinCalc.G1min > 1.4 Then
                    Shapecount += 4
                End If
            End If

            Dim inc As Integer

            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount
            ' The fixed 2 and 1 are the terminal and padstack counts written below.
            txtDecal = txtDecal & " 0 2 1 0" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer
            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf


            '           Assembly rectangle
            DimensX = W_L
            DimensY = W_W

            Call SimpleAssembly()

            ' creates polarity mark on the assy text
            If W_HasPolarity Then
                ' The dot is placed 0.5 outside the left pad, at -W_C1 - W_Y1 / 2 - 0.5.
                DimensX = -W_C1 - W_Y1 / 2 - 0.5
                DimensY = 0
                Call InspectionDot()

                ' Eight vertical strokes from -W_W to W_W step inward from -W_L by one
                ' AsyLineWidth each, for example width 0.1 and L = 1 give X values from -0.9 to
                ' -0.2, shading the polarity end.
                Dim StrokeX As Double = -W_L
                DimensY = Round(W_W, 3)
                For inc = 1 To 8
                    StrokeX = Round(StrokeX + AsyLineWidth, 3)

                    txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & Space & AssemblyLayer & vbCrLf
                    txtDecal = txtDecal & StrokeX & Space & -(DimensY) & vbCrLf
                    txtDecal = txtDecal & StrokeX & Space & DimensY & vbCrLf
                Next

            End If

            DimensX = W_L
            DimensY = W_W
            Call Simple3D()

            DimensX = W_V1
            DimensY = W_V2
            Call CourtYard()

            DimensX = Round(W_R1, 3)
            DimensY = Round(W_R2, 3)
            ' Two horizontal silk lines at plus and minus W_R2 span from -W_R1 to W_R1.
            txtDecal = txtDecal & _
                        "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        -DimensX & Space & DimensY & vbCrLf & _
                        DimensX & Space & DimensY & _
                        vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        -DimensX & Space & -DimensY & vbCrLf & _
                        DimensX & Space & -(DimensY) & vbCrLf

            'watch out for creating slash in polarised sides
            If W_HasPolarity And TwoPinCalc.G1min > 1.4 Then
                ' One vertical line at -W_R1, then three more at steps of 0.15 inward, for example
                ' -W_R1 + 0.15, + 0.3 and + 0.45.
                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                     -DimensX & Space & DimensY & vbCrLf & _
                     -DimensX & Space & -(DimensY) & vbCrLf
                Dim bp As Double = -DimensX
                For inc = 1 To 3
                    bp = Round(bp + 0.15, 3)
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         bp & Space & -(DimensY) & vbCrLf & _
                         bp & Space & DimensY & vbCrLf
                Next
            End If

            DimensX = Round(W_C1, 3)

            ' Terminals sit on the X axis at -W_C1 and W_C1.
            txtDecal = txtDecal & "T" & -(DimensX) & " 0 " & -(DimensX) & " 0" & vbCrLf & "T" & DimensX & " 0 " & DimensX & " 0" & vbCrLf

            DimensX = W_X1 'PadX
            DimensY = W_Y1 'PadY

            'Start of Padstack definitions
            PadRotation = 0
            strPadShape = W_strPadShape
            Call ConstructPad()

            ' Five layer lines follow here, with no assembly layer line, unlike the six in
            ' LCCWizard.
            txtDecal = txtDecal & "PAD 0 5 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R" & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & vbCrLf

            txtDecal = Replace(txtDecal, ",", ".")

            ' FatalError is cleared only when every step above ran without an error.
            FatalError = False
            Exit Sub

BuildError:
            Call BuildError()


        End Sub

    End Class

End Module
