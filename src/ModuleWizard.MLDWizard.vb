' Builds the text of a two-pad decal and appends it to txtDecal: a header carrying the shape
' count, two REF-DES labels and a PART-TYPE label, then the assembly outline, optional polarity
' bars and inspection dot or a circle, 3D and courtyard shapes, silkscreen lines, two terminals
' and one pad stack. The helper routines are called only after DimensX and DimensY are set for
' them, so each call depends on the assignments just before it. On any runtime error the remaining
' output is skipped and BuildError runs; FatalError is cleared only on success.
Option Strict Off
Option Explicit On
Partial Module ModuleWizard
	
	Partial Public Class Wizard
		Inherits System.Windows.Forms.Form

        Public Shared Sub MLDWizard()

            On Error GoTo ErrorHandler

            c = System.Math.Round(W_C1 * 2, 3)
            y = System.Math.Round(W_Y1, 3)

            Dim makeone As Integer
            ' The shape count in the header must match the pieces written below. Polarity adds 9,
            ' of which the loop writes eight bars. The inductor family adds 1 for the circle when it has no polarity.
            Shapecount = 7
            If (ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.IndPFamily) AndAlso Not W_HasPolarity Then
                Shapecount = Shapecount + 1
            End If

            If W_HasPolarity Then
                Shapecount = Shapecount + 9
            End If

            Dim pin As Double

            ' Shapecount is written into this header line, so every adjustment to it must happen
            ' above.
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 2 1 0" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer

            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer

            txtDecal = txtDecal & " 17 43" & vbCrLf & "PART-TYPE" & vbCrLf & "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer

            'Assemblyrefdes
            txtDecal = txtDecal & " 17 42" & vbCrLf & "REF-DES" & vbCrLf

            DimensX = W_L
            DimensY = W_W

            SimpleAssembly()
            If W_HasPolarity Then
                ' The bars start one step in from -W_L and advance by AsyLineWidth, e.g. W_L = 1
                ' and AsyLineWidth = 0.1 give x = -0.9, -0.8 … -0.2, each spanning -W_W to W_W.
                pin = -System.Math.Round(W_L, 3)

                For makeone = 1 To 8
                    pin = System.Math.Round(pin + AsyLineWidth, 3)
                    txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & pin & Space & -DimensY & vbCrLf & pin & Space & DimensY & vbCrLf
                Next makeone

                ' The dot sits 0.65 outside -W_R1 and 0.55 beyond half the pad size W_X1.
                DimensX = -W_R1 - 0.65
                DimensY = W_X1 / 2 + 0.55
                InspectionDot()

            ElseIf ModuleTwoPinCalc.TwoPinCalc.LandPrefix = ModuleTwoPinCalc.TwoPinCalc.IndPFamily Then
                DimensY = System.Math.Round(W_W, 3)

                ' The circle is given by two points on the x axis at ±W_W.
                txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & -DimensY & " 0" & vbCrLf & DimensY & " 0" & vbCrLf

            End If

            ' Reset to the body size, because the polarity branch overwrote DimensX and DimensY.
            DimensX = W_L
            DimensY = W_W

            Simple3D()

            DimensX = W_V1
            DimensY = W_V2
            CourtYard()

            DimensX = System.Math.Round(W_R1, 3)
            DimensY = System.Math.Round(W_R2, 3)
            HalfPadX = System.Math.Round(W_X1 / 2, 3)

            ' The silkscreen clears the pads by 0.4. For example, W_X1 = 1.2 gives a threshold of
            ' 1.0, so W_R2 = 1.5 draws brackets from y = 1.0 to 1.5, while W_R2 = 0.8 draws only
            ' straight lines at y = ±1.0.
            If DimensY > System.Math.Round(0.4 + HalfPadX, 3) Then

                txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & Space & System.Math.Round(0.4 + HalfPadX, 3) & vbCrLf & -DimensX & Space & DimensY & vbCrLf & DimensX & Space & DimensY & vbCrLf & DimensX & Space & System.Math.Round(0.4 + HalfPadX, 3)

                txtDecal = txtDecal & vbCrLf & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & Space & System.Math.Round(-0.4 - HalfPadX, 3) & vbCrLf & -DimensX & Space & -DimensY & vbCrLf & DimensX & Space & -DimensY & vbCrLf & DimensX & Space & System.Math.Round(-0.4 - HalfPadX, 3) & vbCrLf

            Else

                txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & Space & System.Math.Round(0.4 + HalfPadX, 3) & vbCrLf & DimensX & Space & System.Math.Round(0.4 + HalfPadX, 3) & vbCrLf & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & Space & System.Math.Round(-0.4 - HalfPadX, 3) & vbCrLf & DimensX & Space & System.Math.Round(-0.4 - HalfPadX, 3) & vbCrLf

            End If

            DimensX = System.Math.Round(W_C1, 3)

            ' The two terminals sit at ±W_C1 on the x axis.
            txtDecal = txtDecal & "T" & -DimensX & " 0 " & -DimensX & " 0" & vbCrLf & "T" & DimensX & " 0 " & DimensX & " 0" & vbCrLf

            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ConstructPad()

            txtDecal = txtDecal & "PAD 0 5 N 0"

            txtDecal = txtDecal & vbCrLf & "-2" & strPadLayer & vbCrLf & "-1 0   R  " & vbCrLf & "0 0   R  " & vbCrLf & SoldermaskLayer & " " & strSMaskLayer & vbCrLf & PastemaskLayer & " " & strPMaskLayer & vbCrLf & vbCrLf

            ' This replacement runs on the whole accumulated txtDecal, so numbers formatted with a
            ' comma decimal separator come out with dots.
            txtDecal = Replace(txtDecal, ",", ".")
            FatalError = False
            Exit Sub
ErrorHandler:
            BuildError()
        End Sub
    End Class
End Module
