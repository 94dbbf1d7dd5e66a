' Builds the text of a quad flat package decal in the shared txtDecal string from the wizard's W_
' inputs and from the pad positions, rotations and options held in QuadCalc. QFPWizard first
' counts shapes, terminals and padstacks for the header line. It then appends, in order, the paste
' shapes, fiducial keepouts, assembly, outline and silkscreen pieces, the inspection dot, the
' courtyard, one terminal per pad location and finally the padstack definitions. Geometry reaches
' the helper calls through shared fields such as DimensX, DimensY, PadRotation and strPadShape,
' which are loaded just before each call, so those assignments must stay ahead of the call they
' feed. The header counts are fixed before any shape is written, so any change to the shapes drawn
' needs a matching change in the counting block.
Partial Module ModuleWizard
    Partial Class Wizard
        Inherits Form

#Region " Wizard Calculations and Output "

        ''' <summary>
        ''' Whatever txtDecal already holds becomes the start of the header line. FatalError is
        ''' cleared only if the whole routine runs to the end without a runtime error.
        ''' </summary>
        Public Shared Sub QFPWizard()
            On Error GoTo Err_Handler

            Dim i As Integer
            pinsA = W_pinsA
            pinsB = W_pinsB

            x = W_pinsA
            ' Distance from the row centre to the outermost pin centre, rounded to 5 decimals; for
            ' example 10 pins at 0.5 pitch give (10 - 1) * 0.5 / 2 = 2.25.
            rowx = System.Math.Round(((x - 1) * W_pitch) / 2, 5)
            y = W_pinsB
            rowy = System.Math.Round(((y - 1) * W_pitch) / 2, 5)

            ' These three totals go into the header line; each later branch that adds pins,
            ' padstacks or drawn pieces has to raise them here first.
            TotalPadstackCount = pinsA * 2
            TotalPincount = W_PinsTotal

            Shapecount = 7

            ' Each of the two fiducials adds one pin, one padstack and one keepout line, which is
            ' drawn further down.
            If W_HasFiducials Then
                TotalPincount = TotalPincount + 2
                TotalPadstackCount = TotalPadstackCount + 2
                Shapecount = Shapecount + 2
            End If

            OversizeTab = False
            OversizeTabOffsetX = 0

            If W_ThermalTab Then
                TotalPadstackCount = TotalPadstackCount + 1
                OversizeTab = False
                OversizeTabOffsetX = 0
                ' A square tab counts as oversize once its side exceeds 12.59; a non-square tab
                ' counts as oversize when X2 exceeds 12.59 or Y2 exceeds 25.39.
                If W_X2 = W_Y2 Then
                    If W_X2 > 12.59 Then
                        OversizeTab = True
                    End If
                Else
                    If W_X2 > 12.59 Or W_Y2 > 25.39 Then
                        OversizeTab = True
                    End If
                End If
                If OversizeTab Then
                    Shapecount = Shapecount + 2
                End If
                ' Paste pieces per axis: 1 up to a size of 4, otherwise Floor((size - 0.5) / 2).
                ' For example X2 = 5 gives 2 and Y2 = 6 gives 2, so PasteCount is 4.
                If W_X2 <= 4 Then
                    X2PasteCount = 1
                Else
                    X2PasteCount = Math.Floor((W_X2 - 0.5) / 2)
                End If
                If W_Y2 <= 4 Then
                    Y2PasteCount = 1
                Else
                    Y2PasteCount = Math.Floor((W_Y2 - 0.5) / 2)
                End If
                PasteCount = X2PasteCount * Y2PasteCount
                Shapecount = Shapecount + PasteCount
            End If

            ' These increments follow the silkscreen branches drawn later: two open pieces, one
            ' closed box, and then 1 circle, 1 dot or 4 diagonal lines for pin 1.
            If QuadCalc.DrawSilk Then
                If W_ThermalTab = True Then
                    If QuadCalc.DrawR1 = False Then
                        If QuadCalc.NumberOfSegments = 2 Then
                            Shapecount = Shapecount + 2
                        Else
                            'open 4
                            Shapecount = Shapecount + 2
                        End If
                    Else
                        If QuadCalc.NumberOfSegments = 2 Then
                            Shapecount = Shapecount + 2
                        Else
                            If QuadCalc.NumberOfSegments = 6 Then
                                Shapecount = Shapecount + 2
                            Else
                                Shapecount = Shapecount + 1
                            End If
                        End If
                    End If

                Else

                    Shapecount = Shapecount + 1

                End If

                If QuadCalc.Pin1Location = "T" Then
                    Shapecount += 1
                Else
                    If QuadCalc.SSPolarity = "D" Then Shapecount += 1
                    If QuadCalc.SSPolarity = "T" Then Shapecount += 4
                End If
            End If

            Dim txtRefDes(6) As String
            ' In VB, + binds tighter than &, so the last field is the number TotalPadstackCount +
            ' 1 rather than the text "1" appended after the count.
            txtRefDes(0) = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount + 1
            txtRefDes(1) = " 0" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtRefDes(2) = " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtRefDes(3) = " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & AssemblyLayer
            ' The header, the text-size lines and the REF-DES and PART-TYPE labels replace
            ' txtDecal before any shape text is added.
            txtDecal = txtRefDes(0) & txtRefDes(1) & txtRefDes(2) & txtRefDes(3) & " 17 42" & vbCrLf & "REF-DES" & vbCrLf

            If W_ThermalTab Then
                ' The paste layout starts at the tab corner with negative X and positive Y, and
                ' the tab size is passed through DimensX and DimensY.
                ShapePasteStartX = -W_X2 / 2
                ShapePasteStartY = W_Y2 / 2
                DimensX = W_X2
                DimensY = W_Y2

                ' Both branches give W_PinsTotal - 1, because the fiducial case subtracts the two
                ' fiducial pins it added earlier; for example, 49 pins give 48 either way.
                If W_HasFiducials Then
                    AssociatePin = TotalPincount - 3
                Else
                    AssociatePin = TotalPincount - 1
                End If
                PasteShapes()
            End If

            'build fiducials
            If W_HasFiducials Then
                ' The last index in QuadCalc.PadLocation and the one before it hold the two
                ' fiducial positions, and the fiducial pads at the end use the same two indices.
                i = QuadCalc.PadArray
                DimensX = QuadCalc.PadLocation(0, i)
                DimensY = QuadCalc.PadLocation(1, i)
                DimensY = Math.Round(DimensY, 3)
                txtDecal = txtDecal & txtKeepout & "30" & vbCrLf & Math.Round(DimensX - 1, 3) & " " & DimensY & vbCrLf & Math.Round(DimensX + 1, 3) & " " & DimensY & vbCrLf
                i = i - 1
                DimensX = QuadCalc.PadLocation(0, i)
                DimensY = QuadCalc.PadLocation(1, i)
                DimensY = Math.Round(DimensY, 3)
                txtDecal = txtDecal & txtKeepout & "30" & vbCrLf & Math.Round(DimensX - 1, 3) & " " & DimensY & vbCrLf & Math.Round(DimensX + 1, 3) & " " & DimensY & vbCrLf
            End If

            ' W_L and W_W are used as half-extents, so the body spans -W_L..W_L by -W_W..W_W.
            If W_Type = "CQFP" Then
                DimensX = W_L
                DimensY = W_W
                ' The nine points trace the outline with each corner cut by 1 and repeat the first
                ' point to close it; for W_L = W_W = 5 they run (-5,-4), (-4,-5), (4,-5), (5,-4),
                ' (5,4), (4,5), (-4,5), (-5,4), (-5,-4).
                txtDecal = txtDecal & "CLOSED 9 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & -DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(-DimensX, 5) + 1 & " " & -DimensY & vbCrLf & Math.Round(DimensX - 1, 5) & " " & -DimensY & vbCrLf
                txtDecal = txtDecal & DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf & DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(DimensX - 1, 5) & " " & DimensY & vbCrLf & Math.Round(-DimensX + 1, 5) & " " & DimensY & vbCrLf
                txtDecal = txtDecal & -DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf & -DimensX & " " & Math.Round(-DimensY + 1, 5)

                ' A four-point open line marks the pin 1 corner: for W_L = W_W = 5 it runs (-5,4),
                ' (-3.5,4), (-3.5,3.5), (-5,3.5).
                txtDecal = txtDecal & vbCrLf & "OPEN 4 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & -DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(-DimensX + 1.5, 5) & " " & Math.Round(DimensY - 1, 5) & vbCrLf & Math.Round(-DimensX + 1.5, 5) & " " & Math.Round(DimensY - 1.5, 5) & vbCrLf
                txtDecal = txtDecal & -DimensX & " " & Math.Round(DimensY - 1.5, 5) & vbCrLf

                '8 corner chamfer
                txtDecal = txtDecal & "CLOSED 9 0.001 " & OutlineLayer & vbCrLf & -DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(-DimensX, 5) + 1 & " " & -DimensY & vbCrLf & Math.Round(DimensX - 1, 5) & " " & -DimensY & vbCrLf
                txtDecal = txtDecal & DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf & DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(DimensX - 1, 5) & " " & DimensY & vbCrLf & Math.Round(-DimensX + 1, 5) & " " & DimensY & vbCrLf
                txtDecal = txtDecal & -DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf & -DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf

                ' The silkscreen repeats the same chamfered outline and corner mark using the silk
                ' half-extents W_R1 and W_R2.
                DimensX = W_R1
                DimensY = W_R2

                txtDecal = txtDecal & "CLOSED 9 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(-DimensX, 5) + 1 & " " & -DimensY & vbCrLf & Math.Round(DimensX - 1, 5) & " " & -DimensY & vbCrLf
                txtDecal = txtDecal & DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf & DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(DimensX - 1, 5) & " " & DimensY & vbCrLf & Math.Round(-DimensX + 1, 5) & " " & DimensY & vbCrLf
                txtDecal = txtDecal & -DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf & -DimensX & " " & Math.Round(-DimensY + 1, 5) & vbCrLf

                txtDecal = txtDecal & "Open 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf
                txtDecal = txtDecal & Math.Round(-DimensX + 1.5, 5) & " " & Math.Round(DimensY - 1, 5) & vbCrLf & Math.Round(-DimensX + 1.5, 5) & " " & Math.Round(DimensY - 1.5, 5) & vbCrLf
                txtDecal = txtDecal & -DimensX & " " & Math.Round(DimensY - 1.5, 5) & vbCrLf

            Else
                'build assembly rectangle
                DimensX = W_L
                DimensY = W_W
                ' DimensX and DimensY are loaded again after Simple3D, so the rectangle below uses
                ' W_L and W_W even if that call changes these shared fields.
                Simple3D()
                DimensX = W_L
                DimensY = W_W

                ' Five points: the four corners, then the first corner again to close the
                ' rectangle.
                txtDecal = txtDecal & "CLOSED 5 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & -DimensX & " " & -DimensY & vbCrLf & DimensX & " " & -DimensY & vbCrLf
                txtDecal = txtDecal & DimensX & " " & DimensY & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
                'build assembly arc
                DimensY = Math.Round(W_W - 1, 3)
                ' The two arc points lie 1 apart on the line one unit inside the top edge.
                If QuadCalc.Pin1Location = "T" Then
                    'Then print arc at half pitch location
                    If QuadCalc.SideAEven Then
                        ' When side A has an even count, the two points straddle x = -pitch/2,
                        ' between the two middle pins; with a 0.5 pitch they are -0.75 and 0.25.
                        txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & Math.Round(-W_pitch / 2 - 0.5, 3) & " " & DimensY & vbCrLf
                        txtDecal = txtDecal & Math.Round(-W_pitch / 2 + 0.5, 3) & " " & DimensY & vbCrLf
                    Else
                        txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & Math.Round(-0.5, 1) & " " & DimensY & vbCrLf
                        txtDecal = txtDecal & Math.Round(0.5, 1) & " " & DimensY & vbCrLf
                    End If
                Else
                    'Then print arc at top left corner
                    DimensX = W_L
                    ' In this case the points straddle x = -W_L + 1, near the left end of the top
                    ' edge.
                    txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & Math.Round(-DimensX + 0.5, 5) & " " & DimensY & vbCrLf
                    txtDecal = txtDecal & Math.Round(-DimensX + 1.5, 5) & " " & DimensY & vbCrLf
                End If

                If QuadCalc.DrawSilk Then
                    DimensX = W_R1   'Silk side half-L
                    DimensY = W_R2   'Silk side half-W

                    ' With a thermal tab, the silkscreen is split so that it stops short of the
                    ' tab; without one, it is a closed box.
                    If W_ThermalTab = True Then
                        If QuadCalc.DrawR1 = False Then
                            If QuadCalc.NumberOfSegments = 2 Then
                                ' Two segments with DrawR1 off means only a top line and a bottom
                                ' line across the full silk width.
                                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
                                txtDecal = txtDecal & DimensX & " " & -DimensY
                                txtDecal = txtDecal & vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & DimensY & vbCrLf
                                txtDecal = txtDecal & DimensX & " " & DimensY & vbCrLf
                            Else
                                'open 4
                                txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -Math.Round((W_Y2 / 2) + 0.4, 3) & vbCrLf
                                ' Each bracket leaves the side line at 0.4 beyond the tab's
                                ' half-height; for example, Y2 = 4 ends the vertical legs at y =
                                ' ±2.4.
                                txtDecal = txtDecal & -DimensX & " " & -DimensY & vbCrLf & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & -Math.Round((W_Y2 / 2) + 0.4, 3)
                                txtDecal = txtDecal & vbCrLf & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & Math.Round((W_Y2 / 2) + 0.4, 3) & vbCrLf
                                txtDecal = txtDecal & -DimensX & " " & DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf & DimensX & " " & Math.Round((W_Y2 / 2) + 0.4, 3) & vbCrLf
                            End If
                        Else
                            ' With DrawR1 on, two segments become vertical left and right lines.
                            If QuadCalc.NumberOfSegments = 2 Then
                                'open 2 left
                                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
                                txtDecal = txtDecal & -DimensX & " " & DimensY
                                txtDecal = txtDecal & vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & DimensX & " " & -DimensY & vbCrLf
                                txtDecal = txtDecal & DimensX & " " & DimensY & vbCrLf
                            Else
                                ' Six segments give left and right brackets whose horizontal legs
                                ' end 0.4 beyond the tab's half-width.
                                If QuadCalc.NumberOfSegments = 6 Then
                                    'open 4
                                    txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -Math.Round((W_X2 / 2) + 0.4, 3) & " " & -DimensY & vbCrLf
                                    txtDecal = txtDecal & -DimensX & " " & -DimensY & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -Math.Round((W_X2 / 2) + 0.4, 3) & " " & DimensY
                                    txtDecal = txtDecal & vbCrLf & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & Math.Round((W_X2 / 2) + 0.4, 3) & " " & -DimensY & vbCrLf
                                    txtDecal = txtDecal & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf & Math.Round((W_X2 / 2) + 0.4, 3) & " " & DimensY & vbCrLf
                                Else
                                    'box case
                                    txtDecal = txtDecal & "CLOSED 5 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
                                    txtDecal = txtDecal & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf
                                    txtDecal = txtDecal & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
                                End If
                            End If
                        End If

                    Else
                        txtDecal = txtDecal & "CLOSED 5 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
                        txtDecal = txtDecal & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf
                        txtDecal = txtDecal & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
                    End If

                    'pin1 indicator
                    If QuadCalc.Pin1Location = "T" Then
                        ' The pin 1 dot uses the same x rule as the assembly arc, with points ±0.3
                        ' apart, placed one unit below the silk top edge W_R2.
                        If QuadCalc.SideAEven Then
                            'Then dot pin1 indicator at half pitch location
                            txtDecal = txtDecal & "CIRCLE 2 0.6 " & SilkscreenLayer & vbCrLf & Math.Round(-W_pitch / 2 - 0.3, 3) & " " & Math.Round(W_R2 - 1, 3) & vbCrLf
                            txtDecal = txtDecal & Math.Round(-W_pitch / 2 + 0.3, 3) & " " & Math.Round(W_R2 - 1, 3) & vbCrLf
                        Else
                            'Then dot pin1 indicator at center
                            txtDecal = txtDecal & "CIRCLE 2 0.6 " & SilkscreenLayer & vbCrLf & Math.Round(-0.3, 5) & " " & Math.Round(W_R2 - 1, 5) & vbCrLf
                            txtDecal = txtDecal & Math.Round(0.3, 5) & " " & Math.Round(W_R2 - 1, 5) & vbCrLf
                        End If
                    Else
                        ' Shapecount is raised again here, after the header that used it has
                        ' already been written.
                        If QuadCalc.SSPolarity = "D" Then
                            Shapecount = Shapecount + 1
                            'print round dot
                            txtDecal = txtDecal & "CIRCLE 2 0.6 " & SilkscreenLayer & vbCrLf
                            ' The dot sits 1 inside the silk top edge, with points 0.7 and 1.3 in
                            ' from the left edge.
                            txtDecal = txtDecal & Math.Round(-DimensX + 0.7, 5) & " " & DimensY - 1 & vbCrLf
                            txtDecal = txtDecal & Math.Round(-DimensX + 1.3, 5) & " " & DimensY - 1 & vbCrLf
                        ElseIf QuadCalc.SSPolarity = "T" Then
                            'print T shape at pin 1 location upper left corner
                            For i = 1 To 4
                                ' Line i joins (-R1, R2 - w*i) to (-R1 + w*i, R2), where w is
                                ' SilkLineWidth, giving four nested diagonals across the top-left
                                ' corner; with w = 0.2 the fourth runs from 0.8 below the corner
                                ' to 0.8 right of it.
                                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf
                                txtDecal = txtDecal & Math.Round(-DimensX, 5) & " " & Math.Round(DimensY - SilkLineWidth * i, 5) & vbCrLf
                                txtDecal = txtDecal & Math.Round(-DimensX + SilkLineWidth * i, 5) & " " & Math.Round(DimensY, 5) & vbCrLf
                            Next
                        End If
                    End If
                End If
            End If

            ' DimensX and DimensY carry the positions for InspectionDot and then for CourtYard;
            ' the courtyard half-extents come from W_V1 and W_V2.
            DimensX = QuadCalc.PostAssyDotLocation(0)
            DimensY = QuadCalc.PostAssyDotLocation(1)
            Call InspectionDot()

            DimensX = W_V1   'CourtYard half-L
            DimensY = W_V2   'CourtYard half-W
            Call CourtYard()

            'build signal pins
            For i = 1 To QuadCalc.PadArray
                ' One terminal per pad location, in index order and rounded to 3 decimals; when
                ' fiducials exist, the loop also covers their two positions.
                DimensX = Math.Round(QuadCalc.PadLocation(0, i), 3)
                DimensY = Math.Round(QuadCalc.PadLocation(1, i), 3)
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf

            Next i

            ' PAD 0 is built from the pin size W_X1 by W_Y1 at rotation 0, using the layer strings
            ' as they stand after ConstructPad.
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape

            Call ConstructPad()
            ' The 6 matches the six layer lines that follow: -2, -1, 0, soldermask, pastemask and
            ' assembly.
            txtDecal = txtDecal & "PAD 0 6 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer
            txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & AssemblyLayer & strPadLayer & vbCrLf

            'build signal pin pads
            PadRotation = 90
            ' The pad is built again at rotation 90, and a PAD i override is written only for pins
            ' whose QuadCalc rotation equals 90; the other pins keep PAD 0.
            Call ConstructPad()
            For i = 1 To QuadCalc.PinsTotal
                If QuadCalc.PadRotation(i) = PadRotation Then
                    txtDecal = txtDecal & "PAD " & i & " 6 N 0"
                    txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer
                    txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & AssemblyLayer & strPadLayer & vbCrLf
                End If
            Next i

            'build e-pad
            If W_ThermalTab Then
                ' The thermal tab is numbered one past the last signal pin and uses the "RF" shape
                ' with size W_X2 by W_Y2.
                DimensX = W_X2
                DimensY = W_Y2
                PadRotation = 90
                strPadShape = "RF"
                Call ConstructTab()
                i = QuadCalc.PinsTotal + 1
                ' The 4 matches the four layer lines written for the tab; it has no pastemask
                ' line.
                txtDecal = txtDecal & "PAD " & i & " 4 N 0"
                txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf
            End If

            'build fiducial pads
            If W_HasFiducials Then
                ' Fiducial pads use fixed layer text instead of ConstructPad, and their count of 5
                ' matches the five lines written for each.
                i = QuadCalc.PadArray
                txtDecal = txtDecal & "PAD " & i & " 5 N 0"
                txtDecal = txtDecal & vbCrLf & "-2 1 R 0 N"
                txtDecal = txtDecal & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R" & vbCrLf & SoldermaskLayer & " 2 R" & vbCrLf & AssemblyLayer & " 1 R" & vbCrLf
                i = i - 1
                txtDecal = txtDecal & "PAD " & i & " 5 N 0"
                txtDecal = txtDecal & vbCrLf & "-2 1 R 0 N"
                txtDecal = txtDecal & vbCrLf & "-1 0 R" & vbCrLf & "0 0 R" & vbCrLf & SoldermaskLayer & " 2 R" & vbCrLf & AssemblyLayer & " 1 R" & vbCrLf
            End If

            txtDecal = txtDecal & vbCrLf
            ' VB's & formats numbers with the current culture, so this turns comma decimal
            ' separators into points; it also changes any comma that comes from names in the text.
            txtDecal = Replace(txtDecal, ",", ".")
            FatalError = False
            Exit Sub
' On Error GoTo sends any runtime error here, where BuildError is called; FatalError is not
' cleared on this path.
Err_Handler:
            Call BuildError()
            Exit Sub
        End Sub

#End Region

    End Class

End Module
