' Builds the text of a footprint decal for a small-outline gull-wing part and appends it to the
' shared txtDecal string. It reads the wizard's W_ dimensions and the pad, silkscreen and marker
' layout already held in DualCalc. It first counts every shape it is about to emit, because that
' count goes into the header. It then writes the paste, assembly, inspection dot, 3D, courtyard,
' silkscreen, pin-one marker, pad location and padstack sections in that order. The helper subs
' take their sizes through the shared DimensX and DimensY fields, so each pair is set just before
' its call.
Partial Module ModuleWizard
    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form

#Region "Public Variables, I like to keep these all together in one area to make them easy to find"
#End Region
#Region "The Small Outline Gull-Wings Shapes"
        Public Shared Sub SOWizard()
            On Error GoTo BuildError
            TotalPincount = W_PinsTotal
            ' Shapecount goes into the header before any shape is written, so every increment
            ' below must match one shape appended later; the branches here mirror the drawing
            ' branches further down.
            Shapecount = 6 'start at six
            If W_ThermalTab = True Then
                TotalPincount = TotalPincount + 1
                TotalPadstackCount = 2
                OversizeTab = False
                OversizeTabOffsetX = 0
                ' When X2 equals Y2 the tab is oversize only past 12.59; otherwise X2 past 12.59
                ' or Y2 past 25.39 is enough, and oversize adds two shapes.
                If W_X2 = W_Y2 Then ' assume that the thermal tab is square
                    If W_X2 > 12.59 Then OversizeTab = True
                Else
                    If W_X2 > 12.59 Or W_Y2 > 25.39 Then OversizeTab = True
                End If
                If OversizeTab Then Shapecount = Shapecount + 2
                ' Paste openings per axis: a side of 4 or less gives 1; a side of 5 gives
                ' Floor(4.5/2) = 2; a side of 9 gives Floor(8.5/2) = 4. A 5 by 9 tab therefore
                ' adds 2 * 4 = 8 paste shapes.
                If W_X2 <= 4 Then X2PasteCount = 1 Else X2PasteCount = CInt(Math.Floor((W_X2 - 0.5) / 2))
                If W_Y2 <= 4 Then Y2PasteCount = 1 Else Y2PasteCount = CInt(Math.Floor((W_Y2 - 0.5) / 2))
                PasteCount = X2PasteCount * Y2PasteCount
                Shapecount = Shapecount + PasteCount
            Else
                TotalPadstackCount = 1
            End If
            ' The two four-point polylines and the two two-point lines each add 2 shapes whatever
            ' DrawR1 is; a single line or the closed box adds 1. All of these count only when
            ' silkscreen is drawn.
            If DualCalc.DrawSilk = True Then
                If DualCalc.NumberOfSegments = 6 And DualCalc.DrawR1 = True Then
                    Shapecount = Shapecount + 2
                Else
                    If DualCalc.NumberOfSegments = 6 And DualCalc.DrawR1 = False Then
                        Shapecount = Shapecount + 2
                    Else
                        If DualCalc.NumberOfSegments = 2 And DualCalc.DrawR1 = True Then
                            Shapecount = Shapecount + 2
                        Else
                            If DualCalc.NumberOfSegments = 2 And DualCalc.DrawR1 = False Then
                                Shapecount = Shapecount + 2
                            Else
                                If DualCalc.NumberOfSegments = 1 Then
                                    Shapecount = Shapecount + 1
                                Else
                                    Shapecount = Shapecount + 1
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            'Now check to see if a silk screen marker is to be used
            If DualCalc.SSPolarity = "D" Then
                ' A dot is one circle, while tracing adds the four diagonal lines drawn by the
                ' loop near the end.
                Shapecount = Shapecount + 1
            Else
                If DualCalc.SSPolarity = "T" Then
                    Shapecount = Shapecount + 4
                End If
            End If
            'now see if an assembly line will be drawn
            If W_L <= 1.5 Then Shapecount = Shapecount + 6 Else Shapecount = Shapecount + 1
            'Now start to build the actual decal
            pinsA = CInt(W_PinsTotal / 2)
            ' Half the span of one pin row; for 16 pins at a pitch of 1.27, pinsA is 8 and rowx is
            ' 7 * 1.27 / 2 = 4.445. CInt rounds to even, so 7 pins give pinsA 4.
            rowx = ((pinsA - 1) * W_pitch) / 2
            ' txtDecal is appended to rather than reset, so the caller decides what precedes the
            ' header. The header carries the shape, pin and padstack counts computed above,
            ' followed by two REF-DES labels and one PART-TYPE label.
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount _
                    & " 0" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer _
                    & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW _
                    & " " & SilkscreenLayer & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 90 0 " & AssyTextH _
                    & " " & AssyTextW & " " & AssemblyLayer & " 17 42" & vbCrLf & "REF-DES" & vbCrLf
            'OK, ready to start drawing shapes, begin with the paste mask shapes
            If W_ThermalTab = True Then
                ' The paste grid starts at the top-left corner of a tab centred on the origin.
                ' TotalPincount already includes the tab, so AssociatePin equals W_PinsTotal.
                ShapePasteStartX = (-W_X2) / 2
                ShapePasteStartY = W_Y2 / 2
                DimensX = W_X2
                DimensY = W_Y2
                AssociatePin = TotalPincount - 1
                PasteShapes()
            End If
            'Now do the assembly outline for the part body
            DimensX = W_L
            DimensY = W_W
            SimpleAssembly() 'Call to draw the assembly decal
            ' Each line i runs from (-X, Y - w*i) to (-X + w*i, Y), with w as AsyLineWidth. For w
            ' = 0.1 this gives six nested diagonals cutting the corner, from 0.1 to 0.6 deep.
            ' These are the six shapes counted for short bodies.
            If W_L <= 1.5 Then 'if part body length is <= 1.5 then draw the six corner lines
                For i As Integer = 1 To 6
                    txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & _
                               Math.Round(-DimensX, 3) & " " & Math.Round(DimensY - (AsyLineWidth * i), 3) & vbCrLf _
                               & Math.Round(-DimensX + (AsyLineWidth * i), 3) & " " & Math.Round(DimensY, 3) & vbCrLf
                Next i
            Else
                'Do a special assembly marker for parts that have a body length > 1.5
                DimensY = Math.Round(DimensY - 1, 3) ' draw the circle inside the part inline with the pin
                ' Two points one unit apart on the x axis, starting 0.5 in from the left body
                ' edge, placed one unit below the top edge.
                txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & _
                           Math.Round(-DimensX + 0.5, 3) & " " & DimensY & vbCrLf & Math.Round(-DimensX + 1.5, 3) _
                           & " " & DimensY & vbCrLf
            End If
            'OK, decal for the part is drawn, now draw the dot used in post assy inspection
            DimensX = DualCalc.PostAssyDotLocation(0)
            DimensY = DualCalc.PostAssyDotLocation(1)
            InspectionDot() 'call the subroutine
            'Now build the simple 3D model for the part
            DimensX = W_L
            DimensY = W_W
            Simple3D()
            DimensX = W_V1
            DimensY = W_V2
            CourtYard() ' call the subroutine
            DimensY = Math.Round(W_R2, 3)
            ' R1 and R2 are the silkscreen extents that every silk branch below uses as its corner
            ' coordinates.
            DimensX = Math.Round(W_R1, 3)
            'Get started now creating the silkscreen shapes
            If DualCalc.DrawSilk = True Then
                If DualCalc.NumberOfSegments = 6 And DualCalc.DrawR1 = True Then
                    ' The top and bottom polylines stop at 0.4 beyond half the tab height, so the
                    ' vertical legs keep clear of the tab; a 3-high tab ends them at y = ±1.9.
                    txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                               DimensX & " " & Math.Round(W_Y2 / 2 + 0.4, 5) & vbCrLf & DimensX & " " & DimensY _
                               & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & _
                               Math.Round(W_Y2 / 2 + 0.4, 5) & vbCrLf & "OPEN 4 " & SilkLineWidth & " " & _
                               SilkscreenLayer & vbCrLf & DimensX & " " & -Math.Round(W_Y2 / 2 + 0.4, 5) & vbCrLf _
                               & DimensX & " " & -DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf & _
                               -DimensX & " " & -Math.Round(W_Y2 / 2 + 0.4, 5) & vbCrLf
                Else
                    If DualCalc.NumberOfSegments = 6 And DualCalc.DrawR1 = False Then
                        ' The same idea turned sideways: left and right brackets whose open ends
                        ' stop at 0.4 beyond half the tab width.
                        txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                                   Math.Round(W_X2 / 2 + 0.4, 5) & " " & DimensY & vbCrLf & DimensX & " " & DimensY _
                                   & vbCrLf & DimensX & " " & -DimensY & vbCrLf & Math.Round(W_X2 / 2 + 0.4, 5) _
                                   & " " & -DimensY & vbCrLf & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer _
                                   & vbCrLf & -Math.Round(W_X2 / 2 + 0.4, 5) & " " & DimensY & vbCrLf & -DimensX _
                                   & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf & _
                                   -Math.Round(W_X2 / 2 + 0.4, 5) & " " & -DimensY & vbCrLf
                    Else
                        If DualCalc.NumberOfSegments = 2 And DualCalc.DrawR1 = True Then
                            txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                                       -DimensX & " " & DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf & "OPEN 2 " _
                                       & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -DimensY & _
                                       vbCrLf & DimensX & " " & -DimensY & vbCrLf
                        Else
                            If DualCalc.NumberOfSegments = 2 And DualCalc.DrawR1 = False Then
                                ' The vertical lines sit halfway between the tab edge and C1 -
                                ' Y1/2. With C1 = 5, Y1 = 1 and X2 = 3, that value is 4.5, so x =
                                ' 1.5 + 0.5 * 3 = 3.
                                DimensX = W_C1 - (W_Y1 / 2)
                                DimensX = (W_X2 / 2) + (0.5 * (DimensX - (W_X2 / 2)))
                                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                                           -DimensX & " " & -DimensY & vbCrLf & -DimensX & " " & DimensY & vbCrLf _
                                           & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & DimensX & _
                                           " " & -DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf
                            Else
                                If DualCalc.NumberOfSegments = 1 Then
                                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                                               "0 " & -DimensY & vbCrLf & "0 " & DimensY & vbCrLf
                                Else
                                    ' Five points, with the first repeated, close the rectangle.
                                    txtDecal = txtDecal & "CLOSED 5 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                                               -DimensX & " " & -DimensY & vbCrLf & DimensX & " " & -DimensY & vbCrLf & _
                                               DimensX & " " & DimensY & vbCrLf & -DimensX & " " & DimensY & vbCrLf & _
                                               -DimensX & " " & -DimensY & vbCrLf
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            'OK, Now see if Silk Screen contains a silkscreen marker for pin ONE
            DimensY = Math.Round(W_R2, 3)
            DimensX = Math.Round(W_R1, 3)
            ' The dot is built from two points 0.6 apart, 0.7 and 1.3 in from the left silk edge
            ' and one unit below its top.
            If DualCalc.SSPolarity = "D" Then
                'Silk screen pin one polarity dot
                txtDecal = txtDecal & "CIRCLE 2 0.6 " & SilkscreenLayer & vbCrLf & Math.Round(-DimensX + 0.7, 5) & " " & _
                           (DimensY - 1) & vbCrLf & Math.Round(-DimensX + 1.3, 5) & " " & (DimensY - 1) & vbCrLf
            Else
                If DualCalc.SSPolarity = "T" Then
                    'Some companies traces the outline of the pad/pin 1 rather than using the indicator dot
                    'as the pin one indicator
                    For i As Integer = 1 To 4
                        ' The spacing uses AsyLineWidth while the stroke uses SilkLineWidth,
                        ' giving four nested corner diagonals on the silkscreen layer.
                        txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & Math.Round(-DimensX, 5) _
                                   & " " & Math.Round(DimensY - (AsyLineWidth * i), 5) & vbCrLf & Math.Round(-DimensX + (AsyLineWidth * i), 5) _
                                   & " " & Math.Round(DimensY, 5) & vbCrLf
                    Next i
                End If
            End If

            'OK, lets put down all the pads in the decal below
            For i As Integer = 1 To DualCalc.PadArray 'put down the pad locations first
                ' PadLocation holds x in row 0 and y in row 1, with columns starting at 1. Each
                ' location is written twice on its T line.
                DimensX = Math.Round(DualCalc.PadLocation(0, i), 3)
                DimensY = Math.Round(DualCalc.PadLocation(1, i), 3)
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
            Next i
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ' strPadLayer, strSMaskLayer and strPMaskLayer are read right after this call, so
            ' ConstructPad must run before the PAD block is written.
            ConstructPad()
            ' The 6 matches the six layer lines that follow: -2, -1, 0, solder mask, paste mask
            ' and assembly.
            txtDecal = txtDecal & "PAD 0 6 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer
            txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & _
                       PastemaskLayer & " " & strPMaskLayer & vbCrLf & AssemblyLayer & strPadLayer & vbCrLf
            If W_ThermalTab Then
                DimensX = W_X2
                DimensY = W_Y2
                ' The tab uses a rotated "RF" shape at the full X2 by Y2 size.
                PadRotation = 90
                strPadShape = "RF"
                ConstructTab()
                Dim tabPin As Integer = DualCalc.Pins + 1 ' the thermal tab is the pin after the last pin
                ' The tab padstack has only four layer lines and no paste mask line, because its
                ' paste is drawn as the separate shapes made by PasteShapes.
                txtDecal = txtDecal & "PAD " & tabPin & " 4 N 0"
                txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer
                txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf
            End If
            txtDecal = txtDecal & vbCrLf
            ' Numbers concatenated under a comma-decimal locale come out as "1,27"; swapping every
            ' comma in the whole accumulated text turns them into decimal points.
            txtDecal = Replace(txtDecal, ",", ".")
            FatalError = False
            ' This exit keeps a successful run from falling into the error handler, so FatalError
            ' is cleared only when every step succeeded.
            Exit Sub
BuildError:
            ' Any runtime error in the steps above jumps here, leaving txtDecal partly built and
            ' FatalError unchanged.
            BuildError()
        End Sub
#End Region
    End Class
End Module
