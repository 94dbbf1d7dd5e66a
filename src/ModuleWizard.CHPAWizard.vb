' Builds the text of one footprint (decal) for a CHPA plastic shape by appending to the shared
' txtDecal string. It writes, in order, a header with shape and padstack counts, the reference and
' part-type labels, the assembly outline with corner marks, the 3-D and courtyard outlines, an
' optional silkscreen outline picked by segment count, an inspection dot, one coordinate line per
' pad, and the padstack definitions. Sizes come from shared W_ values and CHPACalc fields.
' DimensX, DimensY, PadRotation and strPadShape are set right before each helper call that follows
' them. Commas are turned into points at the end, and FatalError is cleared only on success.
Partial Module ModuleWizard
    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form
#Region "CHPA Shape"

        Public Shared Sub CHPAWizard()
            ' Any runtime error jumps to ErrorHandler, which skips the decimal-separator
            ' replacement and the FatalError = False line, so FatalError keeps whatever value it
            ' had before.
            On Error GoTo ErrorHandler
            'Description      : Create decal for a CHPA plastic shape.
            Dim Dimen_X9, Dimen_Y9, PostX, PostY As Double
            Dim i As Integer

            Dimen_X9 = W_X1 / 2
            Dimen_Y9 = W_Y1 / 2
            ' One padstack, the default PAD 0 stack, always exists. 2X headers with more than two
            ' B pins add four stacks, for pins 1, PinsB, PinsB+1 and PadArray. For example,
            ' PadArray 10 and PinsB 5 give pins 1, 5, 6 and 10. Other layouts add one stack for
            ' each pad rotated 90, which matches the per-pin PAD entries written later.
            TotalPadstackCount = 1

            If CHPACalc.PinLayoutType = "2X" Then
                If CHPACalc.PinsB > 2 Then
                    'Header with pins inside needs extra padstacks
                    TotalPadstackCount = TotalPadstackCount + 4
                End If
            Else
                For i = 1 To CHPACalc.PadArray
                    If CHPACalc.PadRotation(i) = 90 Then
                        TotalPadstackCount = TotalPadstackCount + 1
                    End If
                Next
            End If

            ' The additions match the silkscreen branches below. Eight segments or four segments
            ' add four open pieces. Six or two segments with R1 add two. One segment adds one
            ' line. Every other case adds one closed rectangle, including six or two segments
            ' without R1.
            Shapecount = 12 'pad text +outline +line tickmark
            If CHPACalc.DrawSilk Then
                If CHPACalc.NumberOfSegments = 8 Then
                    Shapecount = Shapecount + 4
                ElseIf CHPACalc.NumberOfSegments = 6 And CHPACalc.DrawR1 Then
                    Shapecount = Shapecount + 2
                ElseIf CHPACalc.NumberOfSegments = 4 Then
                    Shapecount = Shapecount + 4
                ElseIf CHPACalc.NumberOfSegments = 2 And CHPACalc.DrawR1 Then
                    Shapecount = Shapecount + 2
                ElseIf CHPACalc.NumberOfSegments = 1 Then
                    Shapecount = Shapecount + 1
                Else : Shapecount = Shapecount + 1
                End If
            End If
            '
            'PAD TEXT (reference designator)
            'SilkScreen (part type)
            txtDecal = txtDecal & AsciiDecalName _
                & " M 0 0 0 3 " & Shapecount & " 0 " & CHPACalc.PadArray & " " & TotalPadstackCount _
                & " 0" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer _
                & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer _
                & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 90 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer _
                & " 17 42" & vbCrLf & "REF-DES" & vbCrLf

            'CHPA Assembly Drawing
            DimensX = W_L
            ' The assembly outline and its corner marks use the body length and width, W_L and
            ' W_W, as half-extents.
            DimensY = W_W
            SimpleAssembly()
            'Diagonal marks in the upper left corner of the assembly outline.
            For i = 1 To 6
                ' Each pass draws a short stroke from the left edge at height DimensY - k·width to
                ' the top edge at x = -DimensX + k·width, which gives parallel 45° hatching. For
                ' example, with a line width of 0.1, pass 2 runs from (-DimensX, DimensY-0.2) to
                ' (-DimensX+0.2, DimensY). The stroke uses DimensX and DimensY as they stand after
                ' SimpleAssembly returns.
                txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & Math.Round(-DimensX, 3) & " " & Math.Round(DimensY - (AsyLineWidth * i), 3) & vbCrLf & Math.Round(-DimensX + (AsyLineWidth * i), 3) & " " & Math.Round(DimensY, 3) & vbCrLf
            Next

            'CHPA 3-D
            DimensX = W_L
            DimensY = W_W
            ' The 3-D outline uses the same body size, reset here in case SimpleAssembly changed
            ' DimensX or DimensY.
            Simple3D()

            'CourtYard Layer
            DimensX = W_V1
            DimensY = W_V2
            ' The courtyard takes its own extents, W_V1 and W_V2, not the body size.
            CourtYard()


            'Silkscreen (shape)
            DimensX = System.Math.Round(W_R1, 2)
            ' The silkscreen half-extents are rounded to two decimals so the coordinates written
            ' below stay short.
            DimensY = System.Math.Round(W_R2, 2)

            ' PostX and PostY mark where the silk lines stop so they keep clear of the pads: half
            ' of the pin span plus one pad width plus 0.6. For example, 4 pins at pitch 2.54 with
            ' W_X1 = 1.5 give (3·2.54+1.5+0.6)/2 = 4.86. Both values use W_X1 as the pad width.
            PostX = ((W_pinsA - 1) * W_pitch + W_X1 + 0.6) / 2
            PostX = System.Math.Round(PostX, 2)
            PostY = ((W_pinsB - 1) * W_pitch + W_X1 + 0.6) / 2
            PostY = System.Math.Round(PostY, 2)

            If CHPACalc.DrawSilk Then
                '       |_______|
                '       |\           centerline+5mm      /|
                '       |  \________________________   |
                '       |  /                         \  |
                ' AP=2   |W2|    W1    |W4|            |   m
                '       |  \                         /  |
                '       |___\_______________________/    |
                '        \                             /
                '         \                           /
                '          -----------------------------
                '

                If CHPACalc.NumberOfSegments = 8 Then
                    ' This draws four L-shaped three-point polylines, one per corner. Each runs
                    ' from (±DimensX, ±PostY) to the corner and on to (±PostX, ±DimensY), leaving
                    ' the middle of every side open.
                    txtDecal = txtDecal & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         -DimensX & " " & PostY & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -PostX & " " & DimensY & _
                         vbCrLf & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         -DimensX & " " & -PostY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf & -PostX & " " & -DimensY & _
                         vbCrLf & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         DimensX & " " & PostY & vbCrLf & DimensX & " " & DimensY & vbCrLf & PostX & " " & DimensY & _
                         vbCrLf & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         DimensX & " " & -PostY & vbCrLf & DimensX & " " & -DimensY & vbCrLf & PostX & " " & -DimensY & vbCrLf

                    '       |_______  _______ ________|
                    '       |\           centerline+5mm        \   |
                    '       |  \___________________________    \  |
                    '       |  /                          R1   /  |
                    ' AP=2   |W2|    W1    |W4|            |     /   |
                    '       |  \                          R2   \  | _1
                    '       |___\________________________    /__| _2 Rect
                    '        \                              /
                    '         \                            /
                    '          ------------------------------
                    '
                ElseIf CHPACalc.NumberOfSegments = 6 And CHPACalc.DrawR1 Then
                    ' This draws two U-shaped four-point polylines, one along the top and one
                    ' along the bottom. Each comes down both sides only as far as ±PostY, so the
                    ' left and right sides stay open near the centre.
                    txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        -DimensX & " " & PostY & vbCrLf & -DimensX & " " & DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf & _
                        DimensX & " " & PostY & _
                        vbCrLf & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        -DimensX & " " & -PostY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf & DimensX & " " & -DimensY & vbCrLf & _
                        DimensX & " " & -PostY & vbCrLf
                ElseIf CHPACalc.NumberOfSegments = 4 Then
                    Shapecount = Shapecount + 4
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         -DimensX & " " & DimensY & vbCrLf & -PostX & " " & DimensY & _
                         vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         -DimensX & " " & -DimensY & vbCrLf & -PostX & " " & -DimensY & _
                         vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         DimensX & " " & DimensY & vbCrLf & PostX & " " & DimensY & _
                         vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         DimensX & " " & -DimensY & vbCrLf & PostX & " " & -DimensY & vbCrLf
                ElseIf CHPACalc.NumberOfSegments = 2 And CHPACalc.DrawR1 Then
                    ' This draws two full-width horizontal lines along the top and bottom edges
                    ' and no sides.
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         -DimensX & " " & DimensY & vbCrLf & DimensX & " " & DimensY & _
                         vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         -DimensX & " " & -DimensY & vbCrLf & DimensX & " " & -DimensY & vbCrLf
                ElseIf CHPACalc.NumberOfSegments = 1 Then
                    ' This draws a single vertical line through x = 0 from the top edge to the
                    ' bottom edge.
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                         "0 " & DimensY & vbCrLf & "0 " & -DimensY & vbCrLf
                Else
                    ' The closed rectangle lists five points, with the first corner repeated to
                    ' close it. It is the fallback for any segment count not matched above.
                    txtDecal = txtDecal & "Closed 5 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
                        -DimensX & " " & DimensY & vbCrLf & DimensX & " " & DimensY & vbCrLf & DimensX & " " & -DimensY & vbCrLf & _
                        -DimensX & " " & -DimensY & vbCrLf & -DimensX & " " & DimensY & vbCrLf
                End If
            End If

            'Dot reference above pad 1 for assembly purposes
            DimensX = CHPACalc.PostAssyDotLocation(0)
            ' The dot position comes ready-made from CHPACalc.PostAssyDotLocation: index 0 is x
            ' and index 1 is y.
            DimensY = CHPACalc.PostAssyDotLocation(1)
            InspectionDot()

            'Pads Coordinates
            For i = 1 To CHPACalc.PadArray
                DimensX = (Math.Round(CHPACalc.PadLocation(0, i), 3))
                DimensY = (Math.Round(CHPACalc.PadLocation(1, i), 3))
                ' Each pad writes one T line with its x and y rounded to three decimals and then
                ' repeated. The loop writes PadArray lines, matching the pad count in the header.
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
            Next i

            'Pads
            If CHPACalc.PinLayoutType = "2X" And CHPACalc.PinsB = 2 Then
                ' The default stack takes width W_X2 only for 2X headers with exactly two B pins.
                ' Every other layout uses W_X1.
                DimensX = W_X2
            Else : DimensX = W_X1
            End If
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            Call ConstructPad()
            ' PAD 0 defines the stack for all pins not overridden below. Its layer count is 6 when
            ' W_L > 1, because the extra assembly-layer line at 175 is then written, and 5
            ' otherwise.
            If W_L > 1 Then txtDecal = txtDecal & "PAD 0 6" Else txtDecal = txtDecal & "PAD 0 5"
            txtDecal = txtDecal & " N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf
            If W_L > 1 Then
                txtDecal = txtDecal & AssemblyLayer & strPadLayer & vbCrLf
            End If
            ' For 2X headers with more than two B pins, an unrotated W_X2 by W_Y1 stack is written
            ' only for the four end pins of the two rows, so pads that do not exist get no stack.
            ' If any of those indices coincide, the same pin is written once.
            If CHPACalc.PinLayoutType = "2X" And CHPACalc.PinsB > 2 Then
                DimensX = W_X2
                DimensY = W_Y1
                PadRotation = 0
                Call ConstructPad()
                'if it's a bent pin header then don't add random pads that don't exist
                For i = 1 To CHPACalc.PadArray
                    If i = 1 Or i = CHPACalc.PadArray Or i = CHPACalc.PinsB Or i = CHPACalc.PinsB + 1 Then
                        txtDecal = txtDecal & "PAD " & CStr(i)
                        If W_L > 1 Then txtDecal = txtDecal & " 6" Else txtDecal = txtDecal & " 5"
                        txtDecal = txtDecal & " N 0" & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf
                        If W_L > 1 Then
                            txtDecal = txtDecal & AssemblyLayer & strPadLayer & vbCrLf
                        End If
                    End If
                Next
            Else
                ' For all other layouts, a W_X2 by W_Y2 stack rotated 90 is assigned to every pad
                ' whose CHPACalc.PadRotation equals 90.
                DimensX = W_X2
                DimensY = W_Y2
                PadRotation = 90
                Call ConstructPad()
                For i = 1 To CHPACalc.PadArray
                    If CHPACalc.PadRotation(i) = PadRotation Then
                        txtDecal = txtDecal & "PAD " & CStr(i)
                        If W_L > 1 Then txtDecal = txtDecal & " 6" Else txtDecal = txtDecal & " 5"
                        txtDecal = txtDecal & " N 0" & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf
                        If W_L > 1 Then
                            txtDecal = txtDecal & AssemblyLayer & strPadLayer & vbCrLf
                        End If
                    End If
                Next i
            End If

            txtDecal = txtDecal & vbCrLf & ""
            'Decimal separators depend on the user's regional settings; the decal always uses points.
            txtDecal = Replace(txtDecal, ",", ".")
            FatalError = False
            Exit Sub
ErrorHandler:
            ' On failure, BuildError is called and the partly built txtDecal is left as it stands.
            Call BuildError()
        End Sub
#End Region

    End Class
End Module
