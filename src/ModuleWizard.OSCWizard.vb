' Builds the text of an ASCII decal for an oscillator-style part by appending, in a fixed order, a
' header, text labels, an assembly outline, a polarity mark, silkscreen, pad positions and one
' padstack to txtDecal. The shared fields DimensX and DimensY carry coordinates, and they are
' reassigned before each helper call (InspectionDot, Simple3D, CourtYard, ConstructPad), so the
' order of those assignments matters. Any runtime error jumps to BuildError and leaves txtDecal
' partly built.
Option Strict Off
Option Explicit On
Partial Module ModuleWizard
    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form
        Public Shared Sub OSCWizard()
            On Error GoTo ErrorHandler
            ' ---------------------------- Constructing the ascii decal ---------------------------- 
            'default line shape count
            Dim i As Integer
            ' Shapecount must equal the number of drawn items written below. The base of 6 covers
            ' the items not counted separately here, and each branch adds exactly what its
            ' silkscreen block emits: type 0 is one closed line, types 1 to 3 are two lines, and
            ' type 4 is one line.
            TotalPincount = W_PinsTotal
            Shapecount = 6
            TotalPadstackCount = 1
            If OSCCalc.DrawR2 = True Then
                If OSCCalc.ShapeType = 0 Then
                    Shapecount = Shapecount + 1
                ElseIf OSCCalc.ShapeType = 1 Then
                    Shapecount = Shapecount + 2
                ElseIf OSCCalc.ShapeType = 2 Then
                    Shapecount = Shapecount + 2
                ElseIf OSCCalc.ShapeType = 3 Then
                    Shapecount = Shapecount + 2
                ElseIf OSCCalc.ShapeType = 4 Then
                    Shapecount = Shapecount + 1
                End If
            End If

            If OSCCalc.DrawR1 = True Then
                ' The R1 loop runs TotalPincount / 2 - 1 times and writes two lines each time. For
                ' example, 8 pins gives 3 passes and 6 lines, which equals TotalPincount - 2.
                Shapecount = Shapecount + (TotalPincount - 2)
            End If

            'Dottext shape size
            If (OSCCalc.PinLayoutType = "CV" Or OSCCalc.PinLayoutType = "2V") Then
                Shapecount = Shapecount + 6
            Else
                Shapecount = Shapecount + 1
            End If

            ' Text is appended to whatever txtDecal already holds, because it is not cleared here.
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount
            txtDecal = txtDecal & " 0" & vbNewLine & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 42" & vbNewLine & "REF-DES" & vbNewLine & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 43" & vbNewLine & "PART-TYPE" & vbNewLine & "0 0 90 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer & " 17 42" & vbNewLine & "REF-DES" & vbNewLine


            'Outline
            DimensY = Math.Round(W_W, 3)
            DimensX = Math.Round(W_L, 3)
            ' Five points, the last one repeating the first, trace the body rectangle from
            ' -W_L,-W_W to W_L,W_W.
            txtDecal = txtDecal & "CLOSED 5 " & AsyLineWidth & " " & AssemblyLayer & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & DimensX & " " & -DimensY & vbNewLine & DimensX & " " & DimensY
            txtDecal = txtDecal & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -DimensX & " " & -DimensY & vbNewLine

            ' Polarity marking
            If (OSCCalc.PinLayoutType = "CV" Or OSCCalc.PinLayoutType = "2V") Then
                For i = 1 To 6
                    ' Six diagonals cut the top-left corner, each one line width further in. For
                    ' example, with a width of 0.1 and i=3, the diagonal runs from (-X, Y-0.3) to
                    ' (-X+0.3, Y).
                    txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbNewLine & System.Math.Round(-DimensX, 5) & " " & System.Math.Round(DimensY - AsyLineWidth * i, 5) & vbNewLine & System.Math.Round(-DimensX + AsyLineWidth * i, 5) & " " & System.Math.Round(DimensY, 5) & vbNewLine
                Next
            Else
                ' The circle is given by two points 1 apart, which makes it centred at x = -X+1
                ' and one unit below the top edge.
                txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbNewLine & System.Math.Round(-DimensX + 0.5, 5) & " " & DimensY - 1 & vbNewLine & System.Math.Round(-DimensX + 1.5, 5) & " " & DimensY - 1 & vbNewLine
            End If
            DimensX = OSCCalc.PostAssyDotLocation(0)
            DimensY = OSCCalc.PostAssyDotLocation(1)
            InspectionDot()
            DimensX = W_L
            DimensY = W_W

            Simple3D()
            DimensX = W_V1
            DimensY = W_V2
            CourtYard()

            'Silkscreen
            DimensY = Math.Round(W_R2, 3)
            DimensX = Math.Round(W_R1, 3)
            If OSCCalc.DrawR2 = True Then
                If OSCCalc.ShapeType = 0 Then
                    txtDecal = txtDecal & "CLOSED 5 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & DimensX & " " & -DimensY & vbNewLine & DimensX & " " & DimensY
                    txtDecal = txtDecal & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -DimensX & " " & -DimensY & vbNewLine
                ElseIf OSCCalc.ShapeType = 1 Then
                    Dim dblDimen As Double
                    dblDimen = OSCCalc.PadLocation(1, 1)
                    ' The bracket ends 0.4 beyond the outer edge of pad 1. For example, a pad at y
                    ' 1.0 with X1 0.6 gives 1.0 + 0.3 + 0.4 = 1.7.
                    dblDimen = Math.Round(dblDimen + W_X1 / 2 + 0.4, 3)
                    txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & dblDimen & vbNewLine & _
                        DimensX & " " & DimensY & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -DimensX & " " & dblDimen
                    txtDecal = txtDecal & vbNewLine & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & -dblDimen & vbNewLine & _
                        DimensX & " " & -DimensY & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & -DimensX & " " & -dblDimen & vbNewLine

                ElseIf OSCCalc.ShapeType = 2 Then
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & DimensY & vbNewLine & DimensX & " " & DimensY
                    txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & DimensX & " " & -DimensY & vbNewLine
                ElseIf OSCCalc.ShapeType = 3 Then
                    ' The half-length keeps 0.4 clear at each end of G1min. For example, a G1min
                    ' of 2.0 gives a line from -0.6 to 0.6.
                    DimensX = Math.Round((OSCCalc.G1min - 0.8) / 2, 3)
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & DimensY & vbNewLine & DimensX & " " & DimensY
                    txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & -DimensY & vbNewLine & DimensX & " " & -DimensY & vbNewLine
                ElseIf OSCCalc.ShapeType = 4 Then
                    ' A single vertical line is drawn on the centre axis x = 0, spanning ±R2.
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & "0 " & -DimensY & vbNewLine & "0 " & DimensY & vbNewLine
                End If
            End If

            'Silkscreen R1
            Dim dblGap As Double
            If OSCCalc.DrawR1 = True Then
                DimensY = OSCCalc.PadLocation(1, 1)  'TOP PAD LOCAION
                ' The first segment starts 0.4 below the lower edge of pad 1.
                DimensY = Math.Round(DimensY - W_X1 / 2 - 0.4, 3)
                ' dblGap is the space between neighbouring pads less 0.4 at each side. For
                ' example, a pitch of 2.54 with X1 0.6 gives 1.14.
                dblGap = W_pitch - W_X1 - 0.8
                For i = 1 To TotalPincount / 2 - 1
                    DimensX = Math.Round(W_R1, 3)
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & -DimensX & " " & DimensY & vbNewLine & -DimensX & " " & System.Math.Round(DimensY - dblGap, 3)
                    txtDecal = txtDecal & vbNewLine & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine & DimensX & " " & DimensY & vbNewLine & DimensX & " " & System.Math.Round(DimensY - dblGap, 3) & vbNewLine
                    ' Each pass steps down by one pitch, so every segment pair lies between two
                    ' consecutive pads on both sides at ±R1.
                    DimensY = Math.Round(DimensY - W_pitch, 3)
                Next i
            End If

            'Pads positions
            For i = 1 To W_PinsTotal
                DimensX = Math.Round(OSCCalc.PadLocation(0, i), 3)
                DimensY = Math.Round(OSCCalc.PadLocation(1, i), 3)
                ' Every pin is written with the same coordinate pair twice.
                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbNewLine
            Next

            'Padstack section
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape
            ' ConstructPad runs after the pad size, rotation and shape are set, and before the
            ' layer strings below are appended.
            ConstructPad()
            txtDecal = txtDecal & "PAD 0 5 N 0"
            txtDecal = txtDecal & vbNewLine & "-2" & strPadLayer
            txtDecal = txtDecal & vbNewLine & "-1 0 R " & vbNewLine & "0 0 R " & vbNewLine & SoldermaskLayer & " " & strSMaskLayer & vbNewLine & PastemaskLayer & " " & strPMaskLayer & vbNewLine & vbNewLine
            ' Numbers are concatenated using the current culture, so on a system with a comma
            ' decimal separator this turns "0,5" into "0.5". The replacement affects the entire
            ' text, including names.
            txtDecal = Replace(txtDecal, ",", ".")
            ' FatalError is set to False only on this success path, and the error handler leaves
            ' it unchanged.
            FatalError = False
            Exit Sub

ErrorHandler:
            BuildError()
            Exit Sub
        End Sub
    End Class
End Module
