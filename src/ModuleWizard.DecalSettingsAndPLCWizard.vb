' Builds the text of a quad-package footprint decal by appending to the shared txtDecal string in
' a fixed order: a header with shape, pin and padstack counts, label entries, the assembly outline
' with pin-1 marks, an inspection dot, a 3D body, the courtyard, a silkscreen outline, terminal
' coordinates, then pad stacks. Geometry comes from the W_ wizard values and the QuadCalc pad
' tables. Coordinates pass to helper routines through the shared DimensX/DimensY fields, which are
' reassigned before each call. Any runtime error goes to BuildError.
Partial Module ModuleWizard

    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form

        ' Part Library Wizard
        Public Shared SilkLineWidth, SilkTextW, SilkTextH, AssyTextW, AssyTextH As Double, _
        SilkscreenLayer, AssemblyLayer, SoldermaskLayer, PastemaskLayer As Integer, _
        Shapecount As Double, TotalPincount, TotalPadstackCount As Integer

        Public Shared Sub PLCWizard()
            On Error GoTo errHandler

            ' Half the span between the first and last pin centres on a side, rounded to 5 places;
            ' for example, 10 pins at 0.5 pitch gives (9 * 0.5) / 2 = 2.25.
            rowx = Math.Round((W_pinsA - 1) * W_pitch / 2, 5)
            rowy = Math.Round((W_pinsB - 1) * W_pitch / 2, 5)

            TotalPincount = W_PinsTotal
            TotalPadstackCount = W_pinsA * 2 + 1 ' 48 * 2 + 1 = 97

            Shapecount = 11

            ' The header is written before any geometry, so its counts are fixed values here
            ' rather than totals counted from what follows.
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount
            txtDecal = txtDecal & " 0" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer
            ' shape 17, ref des
            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf

            DimensX = W_L
            DimensY = W_W
            ' The closed six-point polygon at ±W_L, ±W_W cuts 1 unit off the top-left corner; with
            ' W_L = W_W = 5 it runs through (-4, 5) and (-5, 4) before closing at (-5, -5).
            txtDecal = txtDecal & "CLOSED 6 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & -DimensX & " " & -DimensY _
            & vbCrLf & DimensX & " " & -DimensY _
            & vbCrLf & DimensX & " " & DimensY _
            & vbCrLf & -Math.Round(DimensX - 1, 5) & " " & DimensY _
            & vbCrLf & -DimensX & " " & Math.Round(DimensY - 1, 5) _
            & vbCrLf & -DimensX & " " & -DimensY
            txtDecal = txtDecal & vbCrLf & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & -DimensX & " " & Math.Round(DimensY - 1, 5) _
            & vbCrLf & DimensX & " " & Math.Round(DimensY - 1, 5)
            txtDecal = txtDecal & vbCrLf & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf

            ' The pin-1 circle is given by two points 1 unit apart on a row 0.5 below W_R2; with
            ' an even pin count on side A the points shift left by half a pitch, so pitch 0.5 puts
            ' them at -0.75 and 0.25.
            If QuadCalc.SideAEven = True Then
                txtDecal = txtDecal & (Math.Round(-(W_pitch / 2) - 0.5, 5)) & " " & (Math.Round(W_R2 - 0.5, 5)) & vbCrLf & _
                (Math.Round(-(W_pitch / 2) + 0.5, 5)) & " " & (Math.Round(W_R2 - 0.5, 5)) & vbCrLf
            Else
                txtDecal = txtDecal & (Math.Round(-0.5, 5)) & " " & (Math.Round(W_R2 - 0.5, 5)) & vbCrLf & _
                (Math.Round(0.5, 5)) & " " & (Math.Round(W_R2 - 0.5, 5)) & vbCrLf
            End If

            'Post Assembly Dot
            DimensX = QuadCalc.PostAssyDotLocation(0)
            DimensY = QuadCalc.PostAssyDotLocation(1)
            ' InspectionDot, Simple3D and CourtYard are each preceded by fresh DimensX/DimensY
            ' values, so this order of assignments and calls must be kept.
            Call InspectionDot() ' inspection dot

            DimensX = W_L
            DimensY = W_W
            Call Simple3D()

            DimensX = W_V1
            DimensY = W_V2
            Call CourtYard() 'courtyard

            DimensX = W_R1
            DimensY = W_R2
            HalfPadX = W_X1 / 2

            ' The silkscreen outline repeats the assembly shape at ±W_R1, ±W_R2, using the
            ' silkscreen width and layer.
            txtDecal = txtDecal & "CLOSED 6 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -DimensY _
            & vbCrLf & DimensX & " " & -DimensY _
            & vbCrLf & DimensX & " " & DimensY _
            & vbCrLf & -Math.Round(DimensX - 1, 5) & " " & DimensY _
            & vbCrLf & -DimensX & " " & Math.Round(DimensY - 1, 5) _
            & vbCrLf & -DimensX & " " & -DimensY
            txtDecal = txtDecal & vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & _
            -DimensX & " " & Math.Round(DimensY - 1, 5) & vbCrLf & DimensX & " " & Math.Round(DimensY - 1, 5) & _
             vbCrLf & "CIRCLE 2 0.6 " & SilkscreenLayer & vbCrLf

            ' The silkscreen pin-1 circle uses points 0.6 apart at W_R2 - 2, which is 1.5 below
            ' the assembly mark.
            If QuadCalc.SideAEven = True Then
                txtDecal = txtDecal & (Math.Round(-(W_pitch / 2) - 0.3, 5)) & " " & (Math.Round(W_R2 - 2, 5)) & vbCrLf & _
                (Math.Round(-(W_pitch / 2) + 0.3, 5)) & " " & (Math.Round(W_R2 - 2, 5)) & vbCrLf
            Else
                txtDecal = txtDecal & (Math.Round(-0.3, 5)) & " " & (Math.Round(W_R2 - 2, 5)) & vbCrLf & _
                (Math.Round(0.3, 5)) & " " & (Math.Round(W_R2 - 2, 5)) & vbCrLf
            End If

            ' Pins
            Dim iPin As Integer

            ' Each pad gets one terminal line, with its rounded X (row 0) and Y (row 1) written
            ' twice.
            For iPin = 1 To QuadCalc.PadArray
                DimensX = Math.Round(QuadCalc.PadLocation(0, iPin), 3)
                DimensY = Math.Round(QuadCalc.PadLocation(1, iPin), 3)
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbCrLf
            Next
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ConstructPad()
            ' PAD 0 is the default stack, built with rotation 0.
            txtDecal = txtDecal & "PAD 0 6 N 0"
            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & AssemblyLayer & strPadLayer & vbCrLf
            PadRotation = 90

            ' Construct pad stack and apply pad rotation
            ConstructPad()
            ' Only pins whose QuadCalc rotation equals 90 get their own entry; every other pin
            ' falls back to PAD 0.
            For iPin = 1 To QuadCalc.PinsTotal
                If QuadCalc.PadRotation(iPin) = PadRotation Then
                    txtDecal = txtDecal & "PAD " & iPin & " 6 N 0"
                    txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0 R " & vbCrLf & "0 0 R " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & AssemblyLayer & strPadLayer & vbCrLf
                End If
            Next iPin
            txtDecal = txtDecal & vbCrLf


            ' This removes the commas, which impedes Print Center
            txtDecal = Replace(txtDecal, ",", ".")
            ' This line is reached only if nothing above raised an error.
            FatalError = False
            Exit Sub
errHandler:
            BuildError()

        End Sub

    End Class

End Module
