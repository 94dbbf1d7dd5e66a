' Builds the text of a footprint decal for SOT, SOT-223 and TO-style packages and appends it to
' txtDecal. Each routine adds its parts in a fixed order: a header with shape, pin and pad-stack
' counts, three text labels, then the assembly, outline, courtyard and silkscreen shapes, one
' terminal line per pad, and finally the pad-stack definitions. The routines take no arguments.
' They read W_ dimensions and the DualCalc or TOCalc results, and hand values to the shared
' drawing helpers through DimensX, DimensY and related fields set just before each call. The
' header's shape count is fixed before any shape is drawn, so it must stay in step with the shapes
' each branch actually emits. Each routine ends by turning commas into dots and clearing
' FatalError, or passes any runtime error to BuildError.
Partial Module ModuleWizard

    Partial Public Class Wizard
        Inherits Form

        ''' <summary>
        ''' Draws a SOT decal whose pins are split evenly into two rows and share a single pad
        ''' stack. The silkscreen shapes, and how many are counted, depend on DualCalc.DrawR1 and
        ''' DrawR2, which are tested in the same order here and at the silk step.
        ''' </summary>
        Public Shared Sub SOTWizard()

            ' Any runtime error from here on jumps to the BuildError label, skips the rest of the
            ' text and leaves FatalError as it was, because it is cleared only on the success
            ' path.
            On Error GoTo BuildError

            ' pinsA is the number of pins per row, and rowx is the offset from the centre to the
            ' outermost pin of a row. For example, 6 pins at pitch 0.95 give pinsA 3 and rowx
            ' (3-1)*0.95/2 = 0.95.
            pinsA = W_PinsTotal / 2
            rowx = ((pinsA - 1) * (W_pitch)) / 2
            y = W_PinsTotal
            TotalPincount = W_PinsTotal
            TotalPadstackCount = 1
            ' The base count is 12 shapes. Add one when silk is drawn through DrawR1 or DrawR2,
            ' and four more for the corner strokes drawn when DrawR1 holds and W_L exceeds 1.5.
            Shapecount = 12
            If DualCalc.DrawR1 Then
                Shapecount = Shapecount + 1
                If W_L > 1.5 Then Shapecount = Shapecount + 4
            Else
                If DualCalc.DrawR2 Then Shapecount = Shapecount + 1
            End If

            Dim i As Integer
            Dim txt(6), txt1(6), txt2(6) As String

            ' The header is the existing txtDecal, the decal name, then " M 0 0 0 3" followed by
            ' the shape, pin and stack counts. The literal 3 matches the three labels appended
            ' next: REF-DES and PART-TYPE on silk, and REF-DES on assembly. Each label's position
            ' and size line comes before the " 17 42" or " 17 43" field and name that finish it.
            txt2 = {txtDecal, AsciiDecalName, " M 0 0 0 " & "3" & " " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount}
            txt1 = {String.Concat(txt2), " 0" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer}
            txt = {String.Concat(txt1), " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer}
            txtDecal = String.Concat(txt)
            txt = {txtDecal, " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 90 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer}
            txtDecal = String.Concat(txt)
            txtDecal = String.Concat(txtDecal, " 17 42" & vbCrLf & "REF-DES" & vbCrLf)

            DimensY = W_W
            DimensX = W_L
            SimpleAssembly()

            ' Six diagonal strokes cross the body's top-left corner on the assembly layer, each
            ' from (-L, W - i*width) to (-L + i*width, W). With AsyLineWidth 0.1 they fill a
            ' triangle with legs of 0.6.
            For i = 1 To 6
                txt = {txtDecal, "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & Math.Round(-DimensX, 5) & " " & Math.Round(DimensY - AsyLineWidth * i, 5) & vbCrLf _
                       & Math.Round(-DimensX + AsyLineWidth * i, 5) & " " & Math.Round(DimensY, 5) & vbCrLf}
                txtDecal = String.Concat(txt)
            Next

            ' The inspection dot goes at DualCalc.PostAssyDotLocation, with x in element 0 and y
            ' in element 1.
            DimensX = DualCalc.PostAssyDotLocation(0)
            DimensY = DualCalc.PostAssyDotLocation(1)
            InspectionDot()

            DimensX = W_L
            DimensY = W_W
            Simple3D()


            DimensX = W_V1
            DimensY = W_V2
            CourtYard()

            ' Silk sizes are rounded to 3 places. This branch must make the same choices as the
            ' shape-count logic at the top.
            DimensY = Math.Round(W_R2, 3)
            DimensX = Math.Round(W_R1, 3)
            If DualCalc.DrawR1 Then
                SimpleSilk()
                If W_L > 1.5 Then
                    ' Four corner strokes on the silk layer, spaced by AsyLineWidth like the
                    ' assembly strokes but drawn at SilkLineWidth.
                    For i = 1 To 4
                        txt = {txtDecal, "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                                           & Math.Round(-DimensX, 5) & " " & Math.Round(DimensY - AsyLineWidth * i, 5) & vbCrLf _
                                           & Math.Round(-DimensX + AsyLineWidth * i, 5) & " " & Math.Round(DimensY, 5) & vbCrLf}
                        txtDecal = String.Concat(txt)
                    Next
                End If
            Else
                ' Without DrawR1, a single vertical silk line is drawn at x = 0 from -R2 to R2.
                If DualCalc.DrawR2 Then
                    txt = {txtDecal, "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                                       & "0 " & -DimensY & vbCrLf _
                                       & "0 " & DimensY & vbCrLf}
                    txtDecal = String.Concat(txt)
                End If
            End If

            ' Each pad gets one "T" line with its rounded coordinate pair written twice. The
            ' header announced TotalPincount terminals, so DualCalc.PadArray is expected to match
            ' it.
            For i = 1 To DualCalc.PadArray
                DimensX = Math.Round(DualCalc.PadLocation(0, i), 3)
                DimensY = Math.Round(DualCalc.PadLocation(1, i), 3)
                txt = {txtDecal, "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf}
                txtDecal = String.Concat(txt)
            Next

            ' Pad stack 0 uses W_X1 by W_Y1 with no rotation. The 6 in its PAD line matches the
            ' six layer lines that follow: -2, -1, 0, soldermask, pastemask and assembly.
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ConstructPad()
            txtDecal = String.Concat(txtDecal, "PAD 0 6 N 0")
            txtDecal = String.Concat(txtDecal, vbCrLf, "-2", strPadLayer)
            txt = {txtDecal, vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf, SoldermaskLayer & " " & strSMaskLayer & vbCrLf _
                   , PastemaskLayer & " " & strPMaskLayer & vbCrLf, AssemblyLayer & strPadLayer}
            txtDecal = String.Concat(txt)
            txtDecal = String.Concat(txtDecal, vbCrLf & vbCrLf)

            ' Numbers joined with & follow the current culture, so on systems that use a decimal
            ' comma this turns them into dots. It replaces every comma in txtDecal, including any
            ' earlier content and the decal name.
            txtDecal = Replace(txtDecal, ",", ".")

            FatalError = False
            Exit Sub

BuildError:
            BuildError()

        End Sub

        ''' <summary>
        ''' Draws a SOT-223 style decal: one row of pins plus a tab, with two pad stacks and a fixed
        ''' count of 13 shapes. pinsA leaves out the tab, so 4 pins at pitch 2.3 give pinsA 3 and
        ''' rowx 2.3.
        ''' </summary>
        Public Shared Sub SOT223Wizard()

            On Error GoTo BuildError

            pinsA = W_PinsTotal - 1
            rowx = ((pinsA - 1) * (W_pitch)) / 2
            y = W_PinsTotal
            TotalPincount = W_PinsTotal
            TotalPadstackCount = 2
            Shapecount = 13

            Dim i As Integer
            Dim txt(6), txt1(6), txt2(6) As String

            txt2 = {txtDecal, AsciiDecalName, " M 0 0 0 " & "3" & " " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount}
            txt1 = {String.Concat(txt2), " 0" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer}
            txt = {String.Concat(txt1), " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer}
            txtDecal = String.Concat(txt)
            txt = {txtDecal, " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 90 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer}
            txtDecal = String.Concat(txt)
            txtDecal = String.Concat(txtDecal, " 17 42" & vbCrLf & "REF-DES" & vbCrLf)

            DimensX = W_L
            DimensY = W_W
            SimpleAssembly()

            ' Same six corner strokes as in SOTWizard.
            For i = 1 To 6
                txt = {txtDecal, "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & Math.Round(-DimensX, 3) & " " & Math.Round(DimensY - AsyLineWidth * i, 3) & vbCrLf _
                       & Math.Round(-DimensX + AsyLineWidth * i, 5) & " " & Math.Round(DimensY, 3) & vbCrLf}
                txtDecal = String.Concat(txt)
            Next

            DimensX = DualCalc.PostAssyDotLocation(0)
            DimensY = DualCalc.PostAssyDotLocation(1)
            InspectionDot()

            DimensX = W_L
            DimensY = W_W
            Simple3D()

            DimensX = W_V1
            DimensY = W_V2
            CourtYard()

            ' Silk is always drawn here, which fits the fixed shape count.
            DimensX = W_R1
            DimensY = W_R2
            SimpleSilk()

            For i = 1 To DualCalc.PadArray
                DimensX = Math.Round(DualCalc.PadLocation(0, i), 3)
                DimensY = Math.Round(DualCalc.PadLocation(1, i), 3)
                txt = {txtDecal, "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf}
                txtDecal = String.Concat(txt)
            Next

            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ConstructPad()
            txtDecal = String.Concat(txtDecal, "PAD 0 6 N 0")
            txtDecal = String.Concat(txtDecal, vbCrLf, "-2", strPadLayer)
            ' This stack ends with a line break because a second stack follows it.
            txt = {txtDecal, vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf, SoldermaskLayer & " " & strSMaskLayer & vbCrLf _
                   , PastemaskLayer & " " & strPMaskLayer & vbCrLf, AssemblyLayer & strPadLayer & vbCrLf}
            txtDecal = String.Concat(txt)

            ' The tab stack is W_X2 wide with the pin height W_Y1. It is keyed to pin number
            ' DualCalc.PadArray, the last terminal written above.
            DimensX = W_X2
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ConstructPad()
            txtDecal = String.Concat(txtDecal, "PAD ", CStr(DualCalc.PadArray), " 6 N 0")
            txtDecal = String.Concat(txtDecal, vbCrLf, "-2", strPadLayer)
            txt = {txtDecal, vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf, SoldermaskLayer & " " & strSMaskLayer & vbCrLf _
                   , PastemaskLayer & " " & strPMaskLayer & vbCrLf, AssemblyLayer & strPadLayer}
            txtDecal = String.Concat(txt)
            txtDecal = String.Concat(txtDecal, vbCrLf & vbCrLf)

            txtDecal = Replace(txtDecal, ",", ".")


            FatalError = False
            Exit Sub

BuildError:
            BuildError()

        End Sub

        ''' <summary>
        ''' Draws a TO-style decal with a row of pins and a large tab. The tab's paste area is split
        ''' into a grid of separate paste shapes, so the shape count depends on the tab size and on
        ''' whether silk is drawn.
        ''' </summary>
        Public Shared Sub TOWizard()

            On Error GoTo BuildError

            Dim i As Integer
            Dim txt(6), txt1(6), txt2(6) As String


            pinsA = W_PinsTotal - 1
            TotalPincount = W_PinsTotal
            TotalPadstackCount = 2
            Shapecount = 6
            ' The tab counts as oversize when W_X2 exceeds 12.59, or, for a non-square tab, also
            ' when W_Y2 exceeds 25.39. An oversize tab adds two shapes.
            OversizeTab = False
            If W_X2 = W_Y2 Then
                If W_X2 > 12.59 Then OversizeTab = True
            Else
                If W_X2 > 12.59 Or W_Y2 > 25.39 Then OversizeTab = True
            End If
            If OversizeTab Then Shapecount = Shapecount + 2
            rowx = ((pinsA - 1) * (W_pitch)) / 2
            y = W_PinsTotal

            ' A tab side of up to 4 gets one paste opening. A longer side gets floor((side -
            ' 0.5)/2), since 1/2 is evaluated before the minus. For example, Y2 = 10.8 gives
            ' floor(5.15) = 5 columns and X2 = 6.5 gives 3 rows, so 15 paste shapes. Columns come
            ' from Y2 because the tab is drawn with Y2 along x.
            If W_Y2 <= 4 Then
                X2PasteCount = 1
            Else
                X2PasteCount = Math.Floor((W_Y2 - 1 / 2) / 2)
            End If
            If W_X2 <= 4 Then
                Y2PasteCount = 1
            Else
                Y2PasteCount = Math.Floor((W_X2 - 1 / 2) / 2)
            End If
            PasteCount = X2PasteCount * Y2PasteCount
            Shapecount = Shapecount + PasteCount
            If TOCalc.DrawSilk Then Shapecount = Shapecount + 1

            txt2 = {txtDecal, AsciiDecalName, " M 0 0 0 " & "3" & " " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount}
            txt1 = {String.Concat(txt2), " 0" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer}
            txt = {String.Concat(txt1), " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer}
            txtDecal = String.Concat(txt)
            txt = {txtDecal, " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 90 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer}
            txtDecal = String.Concat(txt)
            txtDecal = String.Concat(txtDecal, " 17 42" & vbCrLf & "REF-DES" & vbCrLf)

            ' The paste grid starts at the tab's left edge (the tab is centred at x = W_C2 and is
            ' W_Y2 wide) and at its top edge, half of W_X2 above the axis.
            ShapePasteStartX = W_C2 - (1 / 2 * W_Y2)
            ShapePasteStartY = 1 / 2 * W_X2

            ' PasteShapes receives the tab with its axes swapped, the centre offset W_C2, and
            ' AssociatePin set to TotalPincount - 1.
            DimensX = W_Y2
            DimensY = W_X2
            OversizeTabOffsetX = W_C2
            AssociatePin = TotalPincount - 1
            PasteShapes()

            ' The body rectangle runs in x from W_T3 back to W_T3 - 2*W_W and in y from -W_L to
            ' W_L. The fifth point repeats the first to close it. The same rectangle is repeated
            ' on OutlineLayer with a 0.001 line.
            DimensY = Math.Round(W_L, 3)
            DimensX = 2 * W_W
            txt = {txtDecal, "CLOSED 5 " & AsyLineWidth & " " & AssemblyLayer _
                   , " -1" & vbCrLf _
                   , W_T3 & " " & -DimensY & vbCrLf _
                   , Math.Round(W_T3 - DimensX, 3) & " " & -DimensY & vbCrLf _
                   , Math.Round(W_T3 - DimensX, 3) & " " & DimensY & vbCrLf _
                   , W_T3 & " " & DimensY & vbCrLf _
                   , W_T3 & " " & -DimensY & vbCrLf}
            txtDecal = String.Concat(txt)

            txt = {txtDecal, "CLOSED 5 0.001 " & OutlineLayer & vbCrLf _
                   , W_T3 & " " & -DimensY & vbCrLf _
                   , Math.Round(W_T3 - DimensX, 3) & " " & -DimensY & vbCrLf _
                   , Math.Round(W_T3 - DimensX, 3) & " " & DimensY & vbCrLf _
                   , W_T3 & " " & DimensY & vbCrLf _
                   , W_T3 & " " & -DimensY & vbCrLf}
            txtDecal = String.Concat(txt)

            DimensX = Math.Round(TOCalc.PadLocation(0, 1), 3)
            DimensY = Math.Round(TOCalc.PadLocation(1, 1), 3)
            ' Starting from the centre of pad 1, x moves to the pad's left edge (W_Y1 lies along
            ' x) and then 0.25 back inward. y moves 0.55 above the pad's top edge.
            DimensX = DimensX - W_Y1 / 2 + 1 / 4
            DimensY = DimensY + W_X1 / 2 + 0.55
            InspectionDot()

            ' The courtyard takes V2 along x and V1 along y, the reverse of the SOT routines.
            DimensX = Math.Round(W_V2, 3)
            DimensY = Math.Round(W_V1, 3)
            CourtYard()

            If TOCalc.DrawSilk Then
                DimensY = Math.Round(W_R1, 3)
                ' When TOCalc.G1min is below 1, one vertical line sits midway between the pins'
                ' pad edge and the tab's left edge. For example, W_C1 4, W_Y1 2, W_C2 2 and W_Y2 6
                ' give edges at -3 and -1, so the line is at x = -2.
                If TOCalc.G1min < 1 Then
                    HalfPadX = Math.Round(W_Y1 / 2, 3)
                    DimensX = -W_C1 + HalfPadX
                    HalfPadX = Math.Round(W_Y2 / 2, 3)
                    DimensX = Math.Round(DimensX + (1 / 2) * (W_C2 - HalfPadX - DimensX), 3)
                    txt = {txtDecal, "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                           , DimensX & " " & -DimensY & vbCrLf _
                           , DimensX & " " & DimensY & vbCrLf}
                    txtDecal = String.Concat(txt)
                Else
                    ' Otherwise an open bracket starts 0.4 right of the pins' pad edge and reaches
                    ' 2*W_R2 further right at y = ±W_R1.
                    HalfPadX = Math.Round(W_Y1 / 2, 3)
                    DimensX = Math.Round(-W_C1 + HalfPadX + 0.4, 3)
                    txt = {txtDecal, "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                           , Math.Round(DimensX + (2 * W_R2), 3) & " " & -DimensY & vbCrLf _
                           , DimensX & " " & -DimensY & vbCrLf _
                           , DimensX & " " & DimensY & vbCrLf _
                           , Math.Round(DimensX + (2 * W_R2), 3) & " " & DimensY & vbCrLf}
                    txtDecal = String.Concat(txt)
                End If
            End If

            ' Terminals come from TOCalc.PadLocation. The last one, number TOCalc.Pins, is the
            ' tab.
            For i = 1 To TOCalc.Pins
                DimensX = Math.Round(TOCalc.PadLocation(0, i), 3)
                DimensY = Math.Round(TOCalc.PadLocation(1, i), 3)
                txt = {txtDecal, "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf}
                txtDecal = String.Concat(txt)
            Next

            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ConstructPad()
            txtDecal = String.Concat(txtDecal, "PAD 0 6 N 0")
            txtDecal = String.Concat(txtDecal, vbCrLf, "-2", strPadLayer)
            txt = {txtDecal, vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf, SoldermaskLayer & " " & strSMaskLayer & vbCrLf _
                   , PastemaskLayer & " " & strPMaskLayer & vbCrLf, AssemblyLayer & strPadLayer & vbCrLf}
            txtDecal = String.Concat(txt)

            ' The tab stack uses shape RF through ConstructTab and lists five layers with no
            ' pastemask line, because its paste comes from the grid shapes.
            DimensX = W_X2
            DimensY = W_Y2
            PadRotation = 0
            strPadShape = "RF"
            ConstructTab()
            txtDecal = String.Concat(txtDecal, "PAD ", CStr(TOCalc.Pins), " 5 N 0")
            txtDecal = String.Concat(txtDecal, vbCrLf, "-2", strPadLayer)
            txt = {txtDecal, vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf, SoldermaskLayer & " " & strSMaskLayer & vbCrLf _
                   , AssemblyLayer & strPadLayer}
            txtDecal = String.Concat(txt)
            txtDecal = String.Concat(txtDecal, vbCrLf & vbCrLf)

            txtDecal = Replace(txtDecal, ",", ".")

            FatalError = False
            Exit Sub

BuildError:
            BuildError()

        End Sub

    End Class

End Module
