' Builds the ASCII decal text for a four-sided pad package from the wizard's W_ values and appends
' it to the shared txtDecal string. It first derives the shape and padstack counts for the header,
' then writes the text items. After that, the drawing helpers (PasteShapes, SimpleAssembly,
' InspectionDot, Simple3D, CourtYard, SimpleSilk, ConstructPad, ConstructTab) each read their size
' from the shared DimensX and DimensY, so those must be set before every call. Pad positions and
' rotations come from QuadCalc, which has to be filled before this runs. A runtime error goes to
' BuildError, and success clears FatalError.
Partial Module ModuleWizard
    Partial Public Class Wizard
        Inherits Form


        Public Shared Sub QFNWizard()
            'Create an ascii decal from the wizard values
            Dim a As Integer

            ' Any runtime error skips the rest of the routine, including the comma replacement and
            ' the reset of FatalError, and goes to BuildError.
            On Error GoTo ErrorLine
            pinsA = W_pinsA
            pinsB = W_pinsB
            TotalPincount = W_PinsTotal

            Shapecount = 12
            ' The header shape count must match the pieces appended below: eight segments become
            ' four OPEN silk corners, otherwise SimpleSilk adds one.
            If QuadCalc.NumberOfSegments = 8 Then Shapecount = Shapecount + 4 Else Shapecount = Shapecount + 1

            x = W_pinsA
            ' rowx is half the span of pin centres on a side, e.g. 10 pins at 0.5 pitch gives (9 ×
            ' 0.5) / 2 = 2.25; the silk corners start past this point.
            rowx = Math.Round(((x - 1) * W_pitch / 2), 5)
            y = W_pinsB
            rowy = Math.Round(((y - 1) * W_pitch / 2), 5)
            If W_ThermalTab = True Then
                'We have a thermal tab
                TotalPadstackCount = (pinsA * 2) + 1
                OversizeTab = False
                OversizeTabOffsetX = 0
                If W_X2 = W_Y2 Then
                    ' A square tab counts as oversize above 12.59; a rectangular one counts if X2
                    ' exceeds 12.59 or Y2 exceeds 25.39. Either case adds two shapes.
                    If W_X2 > 12.59 Then OversizeTab = True : Shapecount = Shapecount + 2
                Else
                    If (W_X2 > 12.59) Or (W_Y2 > 25.39) Then OversizeTab = True : Shapecount = Shapecount + 2
                End If

                '*******************************
                'create paste cuts
                'The maximum pad size for paste is 4 mils
                If W_X2 <= 4 Then X2PasteCount = 1 Else X2PasteCount = Math.Floor((W_X2 - 0.5) / 2)
                If W_Y2 <= 4 Then Y2PasteCount = 1 Else Y2PasteCount = Math.Floor((W_Y2 - 0.5) / 2)
                ' For example, W_X2 = 5 and W_Y2 = 4 give X2PasteCount = Floor(4.5 / 2) = 2 and
                ' Y2PasteCount = 1, so two paste shapes are counted.
                PasteCount = X2PasteCount * Y2PasteCount
                Shapecount = Shapecount + PasteCount
            Else
                'solid center/ no thermal tab
                TotalPadstackCount = pinsA * 2
            End If

            'Now, construct the decal 
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount + 1 & " 0" & vbCrLf & "0 0 0 0 " _
                & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer _
                & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf

            ' The header written just above declared TotalPadstackCount + 1 padstacks, which
            ' counts the default PAD 0 entry written later.
            txtDecal = txtDecal & "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer & " 17 42" & vbCrLf & "REF-DES" & vbCrLf
            '**************************************
            'Create the thermal tab
            If W_ThermalTab = True Then
                ' Paste cells are laid out from the tab's top-left corner, because the tab is
                ' centred on the origin.
                ShapePasteStartX = W_X2 / -2
                ShapePasteStartY = W_Y2 / 2
                DimensX = W_X2
                DimensY = W_Y2
                AssociatePin = TotalPincount - 1
                PasteShapes()
            End If


            ' Connect the 6 assembly drawing lines that form the "chamfer" on the left side of the part
            DimensX = W_L
            DimensY = W_W
            SimpleAssembly()
            ' Each line cuts across the top-left corner, one AsyLineWidth further in each time: a
            ' = 1 runs from (-L, W - w) to (-L + w, W).
            For a = 1 To 6
                txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf _
           & Math.Round(-DimensX, 5) & " " & Math.Round(DimensY - AsyLineWidth * a, 5) & vbCrLf _
           & Math.Round(-DimensX + AsyLineWidth * a, 5) & " " & Math.Round(DimensY, 5) & vbCrLf
            Next

            'Create the pin 1 indicator dot for the assembly drawing
            DimensX = QuadCalc.PostAssyDotLocation(0)
            DimensY = QuadCalc.PostAssyDotLocation(1)
            InspectionDot()


            '************************************************************************
            'Create the simple 3D step
            DimensX = W_L
            DimensY = W_W
            Simple3D()
            '************************************************************
            'Create the courtyard
            DimensX = W_V1
            DimensY = W_V2
            CourtYard()
            '***************************************************
            'Create the silkscreen lines
            DimensX = W_R1
            DimensY = W_R2
            If QuadCalc.NumberOfSegments = 8 Then
                HalfPadX = (W_X1 / 2)

                ' Each OPEN 3 is an L-shaped corner from (R1, rowy + X1/2 + 0.4) through (R1, R2)
                ' to (rowx + X1/2 + 0.4, R2), leaving a gap past the outer pads. Sign flips mirror
                ' it into the other quadrants.
                txtDecal = txtDecal & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                  & DimensX & " " & Math.Round((rowy + HalfPadX + 0.4), 5) & vbCrLf _
                  & DimensX & " " & DimensY & vbCrLf _
                  & Math.Round((rowx + HalfPadX + 0.4), 5) & " " & DimensY

                txtDecal = txtDecal & vbCrLf & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                  & -DimensX & " " & Math.Round((rowy + HalfPadX + 0.4), 5) & vbCrLf _
                  & -DimensX & " " & DimensY & vbCrLf _
                  & -Math.Round((rowx + HalfPadX + 0.4), 5) & " " & DimensY

                txtDecal = txtDecal & vbCrLf & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                  & DimensX & " " & -Math.Round((rowy + HalfPadX + 0.4), 5) & vbCrLf _
                  & DimensX & " " & -DimensY & vbCrLf _
                  & Math.Round((rowx + HalfPadX + 0.4), 5) & " " & -DimensY

                ' Only this last corner ends with vbCrLf; the earlier ones rely on the next string
                ' starting with one.
                txtDecal = txtDecal & vbCrLf & "OPEN 3 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf _
                  & -DimensX & " " & -Math.Round((rowy + HalfPadX + 0.4), 5) & vbCrLf _
                  & -DimensX & " " & -DimensY & vbCrLf _
                  & -Math.Round((rowx + HalfPadX + 0.4), 5) & " " & -DimensY & vbCrLf
            Else
                SimpleSilk()
            End If

            ' Writes one terminal line per pad location, with coordinates rounded to 3 decimals.
            For a = 1 To QuadCalc.PadArray Step 1
                DimensX = Math.Round(QuadCalc.PadLocation(0, a), 3)
                DimensY = Math.Round(QuadCalc.PadLocation(1, a), 3)

                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
            Next
            'Create the reference pad
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ConstructPad()
            ' PAD 0 is the default padstack, built at rotation 0; pins without their own entry use
            ' it.
            txtDecal = txtDecal & "PAD 0 5 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " _
                & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf

            PadRotation = 90
            ConstructPad()
            'Now, construct the rest of the pads
            For a = 1 To QuadCalc.PinsTotal Step 1
                ' Only pins whose QuadCalc rotation equals the current PadRotation (90) get an
                ' explicit padstack built with the rotated geometry.
                If QuadCalc.PadRotation(a) = PadRotation Then
                    txtDecal = txtDecal & "PAD " & a & " 5 N 0"
                    txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " _
                        & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf


                End If
            Next

            If W_ThermalTab = True Then
                DimensX = W_X2
                DimensY = W_Y2
                PadRotation = 90
                strPadShape = "RF"
                ConstructTab()

                ' The tab pad is numbered one past the last pin and has only four layer lines,
                ' with no paste-mask entry, because its paste comes from PasteShapes.
                a = QuadCalc.PinsTotal + 1
                txtDecal = txtDecal & "PAD " & (a) & " 4 N 0"
                txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " _
                    & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf

            End If
            txtDecal = txtDecal & vbCrLf

            ' Turns decimal commas from the number formatting into periods, and also any comma
            ' elsewhere in the text.
            txtDecal = Replace(txtDecal, ",", ".")


            ' Cleared only when the whole decal has been built without error.
            FatalError = False
            Exit Sub
ErrorLine:
            BuildError()
        End Sub


    End Class
End Module
