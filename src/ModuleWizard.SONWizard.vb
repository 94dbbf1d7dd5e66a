' Builds the text of an SON footprint decal by appending to the shared txtDecal string, using the
' W_ wizard values for its dimensions. SONWizard first totals the shapes, pins and padstacks,
' because those totals go into the header line written before any geometry. It then appends paste
' shapes, assembly outline and dot, inspection dot, 3D outline, courtyard, silkscreen and polarity
' marks, pin terminals and padstacks, in that order. Drawing helpers get their size through the
' shared DimensX and DimensY fields, so each call must be preceded by setting that pair.
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D.GraphicsPath
Imports System.Math
Imports System.Data.OleDb
Imports ELMEDEX.ModuleFileIO
Imports ELMEDEX.ModuleWizard
Imports ELMEDEX.ModuleMathFunctions
Imports ELMEDEX.ModulePadLayer
Imports ELMEDEX.ModuleDualCalc.DualCalc

Partial Module ModuleWizard
Partial Public Class Wizard
    Inherits System.Windows.Forms.Form
    Public Shared Sub SONWizard()
        ' Any runtime error that is not handled lower down jumps to PROC_ERR. FatalError then
        ' stays as it was, and txtDecal keeps whatever was appended before the failure.
        On Error GoTo PROC_ERR
        Dim k As Integer
        Dim Side As Double
        TotalPincount = W_PinsTotal
        ' The base of 12 is fixed. Each increment below matches an optional shape group that is
        ' appended later in this method, so changing a drawing branch means changing its count
        ' here as well.
        Shapecount = 12
        If W_ThermalTab = True Then
            TotalPincount = TotalPincount + 1
            ' This matches the two PAD blocks written at the end when a thermal tab exists;
            ' without a tab only one block is written.
            TotalPadstackCount = 2

            OversizeTab = False
            OversizeTabOffsetX = 0.0

            If W_X2 = W_Y2 Then 'If the Tab is a square Spiral, then use X2 or Y2 measurement for Tab size
                ' A square tab is tested on X2 alone. Either way, the only effect on OversizeTab
                ' in this method is two extra counted shapes.
                If W_X2 > 12.59 Then OversizeTab = True
            Else 'Check both X2 and Y2 measurement for Tab size and oversize
                If W_X2 > 12.59 Or W_Y2 > 25.39 Then OversizeTab = True 'Tab is greater than most standard JEDEC tabs -- OversizeTab applies only to Spiral Vias
            End If

            If OversizeTab = True Then Shapecount = Shapecount + 2 'Increase the Shape count for additional shape lines on a large oversize tab

            If W_X2 <= 4 Then
                X2PasteCount = 1
            Else
                ' Tabs wider than 4 get roughly one paste cell for every 2 units. For example,
                ' W_X2 = 6 gives Floor(5.5 / 2) = 2, and W_Y2 = 5 gives Floor(4.5 / 2) = 2, for a
                ' PasteCount of 4.
                X2PasteCount = Floor((W_X2 - 0.5) / 2)
            End If

            If W_Y2 <= 4 Then
                Y2PasteCount = 1
            Else
                Y2PasteCount = Floor((W_Y2 - 0.5) / 2)
            End If

            PasteCount = X2PasteCount * Y2PasteCount

            Shapecount = Shapecount + PasteCount 'Increase the shape count the number of additional Pads on the Thermal Tab Pin
        Else
            TotalPadstackCount = 1
        End If

        ' These counts mirror the silkscreen branches below: 8 segments draws four polylines, 6
        ' draws two, 4 draws four, 2 draws two, and 1 draws one. Any other value adds 1 for
        ' SimpleSilk.
        If DrawSilk = True Then
            If NumberOfSegments = 8 Then
                Shapecount = Shapecount + 4
            Else
                If NumberOfSegments = 6 And DrawR1 = True Then
                    Shapecount = Shapecount + 2
                Else
                    If NumberOfSegments = 6 And DrawR1 = False Then
                        Shapecount = Shapecount + 2
                    Else
                        If NumberOfSegments = 4 Then
                            Shapecount = Shapecount + 4
                        Else
                            If NumberOfSegments = 2 And DrawR1 = True Then
                                Shapecount = Shapecount + 2
                            Else
                                If NumberOfSegments = 2 And DrawR1 = False Then
                                    Shapecount = Shapecount + 2
                                Else
                                    If NumberOfSegments = 1 Then
                                        Shapecount = Shapecount + 1
                                    Else
                                        Shapecount = Shapecount + 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If SSPolarity = "T" Then
            ' This matches the four polarity strokes drawn when SSPolarity is "T".
            Shapecount = Shapecount + 4
        End If

        ' CInt rounds half to even, so an odd pin total may round up or down. With 8 pins Side is
        ' 4, and with a pitch of 0.65, rowy = 3 * 0.65 / 2 = 0.975, the centre of the outermost
        ' pad row.
        Side = CInt(W_PinsTotal / 2)
        rowx = (x - 1) * W_pitch / 2
        rowx = Round(rowx, 5)
        y = Side
        rowy = (y - 1) * W_pitch / 2
        rowy = Round(rowy, 5)
        ' The header embeds Shapecount, TotalPincount and TotalPadstackCount, so all three must be
        ' final by this point and must agree with what is appended afterwards.
        txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount & " 0" & vbNewLine & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 42" & vbNewLine & "REF-DES" & vbNewLine & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 43" & vbNewLine & "PART-TYPE" & vbNewLine & "0 0 90 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer & " 17 42" & vbNewLine & "REF-DES" & vbNewLine

        If W_ThermalTab Then 'Thermal Tab Pin
            ' The paste start point is the upper-left corner of the tab, (-X2/2, +Y2/2), and
            ' AssociatePin ties these shapes to the tab pin, which was added last to the pin
            ' total.
            ShapePasteStartX = -W_X2 / 2
            ShapePasteStartY = W_Y2 / 2
            DimensX = W_X2
            DimensY = W_Y2
            AssociatePin = TotalPincount - 1
            PasteShapes()
        End If

        DimensX = W_L
        DimensY = W_W
        SimpleAssembly()

        'Draw IPC Assembly dot
        For k = 1 To 6
            ' Each pass draws one diagonal stroke across the upper-left corner of the outline,
            ' stepping inward by one line width. With a width of 0.1, pass 1 runs from (-DimensX,
            ' DimensY-0.1) to (-DimensX+0.1, DimensY), and pass 6 reaches 0.6 along each edge.
            txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbNewLine & Round(-DimensX, 5) & " " & Round(DimensY - (AsyLineWidth * k), 5) & vbNewLine & Round(-DimensX + (AsyLineWidth * k), 5) & " " & Round(DimensY, 5) & vbNewLine
        Next

        DimensX = PostAssyDotLocation(0)
        DimensY = PostAssyDotLocation(1)
        InspectionDot()

        'X1 and Y1 are normal and are unchanged (refer to diagram)
        DimensX = W_L 'New L parameter
        DimensY = W_W 'New W parameter
        Simple3D()

        'Draw Courtyard outside of the Shape change Courtyard to rectangle
        DimensX = W_V1
        DimensY = W_V2
        CourtYard()

        'Silk screen drawing
        DimensX = W_R1
        DimensY = W_R2

        ' Silk lines stop 0.4 beyond the outer edge of the outermost pad (rowy + X1/2) or beyond
        ' the tab edge (X2/2). For example, rowy 0.975 with X1 = 0.3 ends the lines at 1.525.
        HalfPadX = W_X1 / 2

        If DrawSilk = True Then 'If the Skip Silk Box is unchecked then continue parsing Silk data
            If NumberOfSegments = 8 Then
                ' Each of these four three-point polylines forms a corner bracket. It runs from
                ' the pad clearance point out to the R1/R2 corner and then inward to the tab
                ' clearance.
                txtDecal = txtDecal & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & Round(rowy + HalfPadX + 0.4, 5) & vbNewLine & DimensX & " " & DimensY & vbNewLine & Round(W_X2 / 2 + 0.4, 5) & " " & DimensY
                txtDecal = txtDecal & vbNewLine & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & Round(rowy + HalfPadX + 0.4, 5) & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -Round(W_X2 / 2 + 0.4, 5) & " " & DimensY
                txtDecal = txtDecal & vbNewLine & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & -Round(rowy + HalfPadX + 0.4, 5) & vbNewLine & DimensX & " " & -DimensY & vbNewLine & Round(W_X2 / 2 + 0.4, 5) & " " & -DimensY
                txtDecal = txtDecal & vbNewLine & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & -Round(rowy + HalfPadX + 0.4, 5) & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & -Round(W_X2 / 2 + 0.4, 5) & " " & -DimensY & vbNewLine
            Else
                If NumberOfSegments = 6 And DrawR1 = True Then
                    ' The two polylines are mirrored top and bottom. Each spans the full width at
                    ' ±R2, and its legs drop to the pad clearance.
                    txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & Round(rowy + HalfPadX + 0.4, 5) & vbNewLine & DimensX & " " & DimensY & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -DimensX & " " & Round(rowy + HalfPadX + 0.4, 5)
                    txtDecal = txtDecal & vbNewLine & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & -Round(rowy + HalfPadX + 0.4, 5) & vbNewLine & DimensX & " " & -DimensY & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & -DimensX & " " & -Round(rowy + HalfPadX + 0.4, 5) & vbNewLine
                Else
                    If NumberOfSegments = 6 And DrawR1 = False Then
                        ' Left and right brackets run from the tab clearance out to ±R1 and span
                        ' the full ±R2 height.
                        txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & Round(W_X2 / 2 + 0.4, 5) & " " & DimensY & vbNewLine & DimensX & " " & DimensY & vbNewLine & DimensX & " " & -DimensY & vbNewLine & Round(W_X2 / 2 + 0.4, 5) & " " & -DimensY
                        txtDecal = txtDecal & vbNewLine & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -Round(W_X2 / 2 + 0.4, 5) & " " & DimensY & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & -Round(W_X2 / 2 + 0.4, 5) & " " & -DimensY & vbNewLine
                    Else
                        If NumberOfSegments = 4 Then
                            ' Four short horizontal lines at ±R2 run from ±R1 in to the tab
                            ' clearance, leaving the middle open.
                            txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -Round(W_X2 / 2 + 0.4, 5) & " " & DimensY
                            txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & -Round(W_X2 / 2 + 0.4, 5) & " " & -DimensY
                            txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & DimensY & vbNewLine & Round(W_X2 / 2 + 0.4, 5) & " " & DimensY
                            txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & -DimensY & vbNewLine & Round(W_X2 / 2 + 0.4, 5) & " " & -DimensY & vbNewLine
                        Else
                            If NumberOfSegments = 2 And DrawR1 = True Then
                                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & DimensY & vbNewLine & DimensX & " " & DimensY
                                txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & DimensX & " " & -DimensY & vbNewLine
                            Else
                                If NumberOfSegments = 2 And DrawR1 = False Then
                                    ' DimensX is placed halfway between the tab edge and the inner
                                    ' end of the pad (C1 - Y1/2). For example, C1 = 2.0, Y1 = 0.6
                                    ' and X2 = 1.6 give 1.7, then 0.8 + 0.5 * 0.9 = 1.25, so the
                                    ' vertical lines sit at ±1.25.
                                    DimensX = W_C1 - W_Y1 / 2
                                    DimensX = W_X2 / 2 + 0.5 * (DimensX - W_X2 / 2)
                                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & -DimensX & " " & DimensY
                                    txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & -DimensY & vbNewLine & DimensX & " " & DimensY & vbNewLine
                                Else
                                    If NumberOfSegments = 1 Then
                                        txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine
                                        ' One vertical line is drawn on the centre axis, spanning
                                        ' ±R2.
                                        txtDecal = txtDecal & "0 " & -DimensY & vbNewLine
                                        txtDecal = txtDecal & "0 " & DimensY & vbNewLine
                                    Else
                                        SimpleSilk()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' DimensX and DimensY are reset here because the two-segment branch may have overwritten
        ' DimensX. The polarity strokes need the R1/R2 corner.
        DimensY = Round(W_R2, 3)
        DimensX = Round(W_R1, 3)

        'Draw IPC Silkscreen Polarity dot
        If SSPolarity = "T" Then
            For k = 1 To 4
                ' This uses the same diagonal stepping as the assembly dot, but on the silkscreen
                ' layer with four passes.
                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & Round(-DimensX, 5) & " " & Round(DimensY - (AsyLineWidth * k), 5) & vbNewLine & Round(-DimensX + (AsyLineWidth * k), 5) & " " & Round(DimensY, 5) & vbNewLine
            Next
        End If

        'Draw Pads
        For k = 1 To PadArray
            DimensX = Round(PadLocation(0, k), 3)
            DimensY = Round(PadLocation(1, k), 3)
            ' Each pin terminal writes its rounded location twice. The positions come from
            ' PadLocation, columns 1 to PadArray.
            txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbNewLine
        Next k

        'Draw Standard Pad
        DimensX = W_X1
        DimensY = W_Y1
        PadRotation = 0
        strPadShape = W_strPadShape
        ConstructPad()
        ' The layer strings appended next are read right after ConstructPad, so this order must be
        ' kept.
        txtDecal = txtDecal & "PAD 0 5 N 0"

        txtDecal = txtDecal & vbNewLine & "-2" & strPadLayer
        txtDecal = txtDecal & vbNewLine & "-1 0 R " & vbNewLine & "0 0 R " & vbNewLine & SoldermaskLayer & " " & strSMaskLayer & vbNewLine & PastemaskLayer & " " & strPMaskLayer & vbNewLine

        If W_ThermalTab = True Then
            DimensX = W_X2
            DimensY = W_Y2
            PadRotation = 90
            strPadShape = "RF"
            ConstructTab()
            ' The tab padstack is numbered Pins + 1. Unlike the standard pad, it has no paste mask
            ' entry.
            k = Pins + 1
            txtDecal = txtDecal & "PAD " & k & " 4 N 0"
            txtDecal = txtDecal & vbNewLine & "-2" & strPadLayer
            txtDecal = txtDecal & vbNewLine & "-1 0 R " & vbNewLine & "0 0 R " & vbNewLine & SoldermaskLayer & " " & strSMaskLayer & vbNewLine
        End If

        txtDecal = txtDecal & vbNewLine

        ' Numbers are joined into the text by implicit string conversion, which can produce comma
        ' decimals in some cultures. Every comma in the whole decal, including any in the name,
        ' becomes a period.
        txtDecal = Replace(txtDecal, ",", ".")

        ' This is reached only when every step above finished without raising an error.
        FatalError = False
        Exit Sub

PROC_ERR:
        BuildError()
        Exit Sub
    End Sub

End Class
End Module
