' Two shared wizard routines build PADS-style ASCII decal text: one for a two-terminal SOD part
' and one for an SOJ part, both from the shared "W_" dimension fields and DualCalc results. Each
' routine first writes a decal header and three text labels into txtDecal. It then sets
' DimensX/DimensY before each shared drawing helper (assembly body, 3D, inspection dots,
' courtyard, silk), because those helpers read the two fields as their input. Terminal "T" lines,
' the pad stack from ConstructPad and a PAD layer block follow. Finally commas become dots,
' FatalError is cleared, and any runtime error is passed to BuildError.
Option Explicit On
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Partial Module ModuleWizard
    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form

        'Takes stored "W_" values to create SOD decal artwork and inspection data
        Public Shared Sub SODWizard()

            ' Any runtime error jumps to err_SODWizard, so FatalError is only cleared when every
            ' step below finishes.
            On Error GoTo err_SODWizard

            ' For a two-pin part pinsA is 1, so rowx is (1-1)*pitch/2 = 0 and both terminals sit
            ' on the X axis.
            pinsA = W_PinsTotal / 2   'find number of pins per side.
            rowx = (pinsA - 1) * W_pitch / 2     'first pad offset - for single row pads           
            y = W_PinsTotal                       'pin count for solder pads

            ' The SOD decal always declares two pins and one pad stack, whatever W_PinsTotal
            ' holds; y is reused later for the terminal X offset.
            TotalPincount = 2
            TotalPadstackCount = 1  'number of different pad shapes used in this pcb.
            Shapecount = 14  'Used to calc number of DC shapes


            ' The header shape count must match the silk pieces written below: segment counts 0
            ' and 1 each draw one piece (+1), while 2 or more draw two pieces (+2).
            If DualCalc.DrawSilk = True Then
                If DualCalc.NumberOfSegments < 2 Then
                    Shapecount = Shapecount + 1
                Else : Shapecount = Shapecount + 2
                End If
            End If


            'General Assembly Decal 
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount
            ' Each text line gives offset, rotation, height, width and layer; the two REF-DES
            ' entries put the designator on both the silkscreen and the assembly layer.
            txtDecal = txtDecal & " 0" & vbNewLine & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 42" & vbNewLine & "REF-DES" & vbNewLine & "0 0 0 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 43" & vbNewLine & "PART-TYPE" & vbNewLine & "0 0 0 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer
            txtDecal = txtDecal & " 17 42" & vbNewLine & "REF-DES" & vbNewLine

            DimensX = W_L
            DimensY = W_W
            Call SimpleAssembly()

            Dim i As Integer
            'Group Lines for Resizing & Moving
            Dim GroupYstart As Double
            ' GroupYstart takes the negated DimensX left after SimpleAssembly, before DimensX is
            ' reassigned on the next line.
            GroupYstart = -DimensX
            DimensX = -Math.Round(W_L, 3)
            DimensY = Math.Round(W_W, 3)
            ' Writes eight vertical assembly lines spanning -W_W to +W_W, each one AsyLineWidth
            ' further right; with a start of -1 and width 0.1 their X values are -0.9, -0.8 …
            ' -0.2.
            For i = 1 To 8 Step 1
                GroupYstart = Math.Round(GroupYstart + AsyLineWidth, 3)
                txtDecal = txtDecal & "OPEN 2 " & AsyLineWidth & " " & AssemblyLayer & vbNewLine
                txtDecal = txtDecal & GroupYstart & Space & -DimensY & vbNewLine
                txtDecal = txtDecal & GroupYstart & Space & DimensY & vbNewLine
            Next


            'Plus 3D
            DimensX = W_L
            ' Simple3D reads the body length and width again because the loop above left DimensX
            ' negated.
            DimensY = W_W
            Call Simple3D()


            'Inspection Dots
            DimensX = DualCalc.PostAssyDotLocation(0)
            ' The inspection dot position comes from DualCalc, not from the "W_" fields.
            DimensY = DualCalc.PostAssyDotLocation(1)
            Call InspectionDot()                                          '<========== Inspection Dots  

            'Courtyard
            DimensX = W_V1
            ' W_V1 and W_V2 are handed to CourtYard through DimensX and DimensY.
            DimensY = W_V2
            Call CourtYard()
            '---------------------------------------------------------------------------------------------------------------
            'SilkScreen Pocket Shape variations
            DimensY = Math.Round(W_R2, 3)
            DimensX = Math.Round(W_R1, 3)
            ' HalfPadX is half the pad X size and sets where the silk brackets stop near the pads.
            HalfPadX = W_X1 / 2

            If DualCalc.DrawSilk = True Then
                ' Zero segments gives a closed rectangle of half-sizes R1 by R2, with the first
                ' corner repeated to close it.
                If DualCalc.NumberOfSegments = 0 Then
                    txtDecal = txtDecal & "CLOSED 5 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine
                    txtDecal = txtDecal & -DimensX & " " & -DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & -DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & DimensY & vbNewLine
                    txtDecal = txtDecal & -DimensX & " " & DimensY & vbNewLine
                    txtDecal = txtDecal & -DimensX & " " & -DimensY & vbNewLine
                ElseIf DualCalc.NumberOfSegments = 1 Then
                    ' A single segment is one vertical line through the origin, between the two
                    ' pads.
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine
                    txtDecal = txtDecal & "0 " & -DimensY & vbNewLine
                    txtDecal = txtDecal & "0 " & DimensY & vbNewLine
                ElseIf DualCalc.NumberOfSegments = 2 Then 'Cut off the bottom 
                    ' Two segments draw only the top and bottom horizontal edges, leaving the pad
                    ' sides open.
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine
                    txtDecal = txtDecal & -DimensX & " " & -DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & -DimensY & vbNewLine
                    txtDecal = txtDecal & "OPEN 2 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine
                    txtDecal = txtDecal & -DimensX & " " & DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & DimensY & vbNewLine

                Else
                    ' Any other count draws two U-shaped brackets whose arms end 0.3 past the pad
                    ' half-width; with W_X1 = 1 the arms stop at ±0.8.
                    txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine
                    txtDecal = txtDecal & -DimensX & " " & Math.Round(-HalfPadX - 0.3, 3) & vbNewLine  '0.3 extends it past modificationsilk
                    txtDecal = txtDecal & -DimensX & " " & -DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & -DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & Math.Round(-HalfPadX - 0.3, 3) & vbNewLine


                    txtDecal = txtDecal & "OPEN 4 " & SilkLineWidth & " " & SilkscreenLayer & vbNewLine
                    txtDecal = txtDecal & -DimensX & " " & Math.Round(HalfPadX + 0.3, 3) & vbNewLine  '0.3 extends it past modificationsilk
                    txtDecal = txtDecal & -DimensX & " " & DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & DimensY & vbNewLine
                    txtDecal = txtDecal & DimensX & " " & Math.Round(HalfPadX + 0.3, 3) & vbNewLine
                End If
            End If
            '-------------------------------------------------------------------
            y = Math.Round(W_C1, 3)
            ' Pin 1 terminal at (-C1, rowx) and pin 2 at (C1, -rowx); each T line repeats the same
            ' coordinates twice.
            txtDecal = txtDecal & "T" & -y & " " & rowx & " " & -y & " " & rowx & vbNewLine
            y = Math.Round(W_C1, 3)
            txtDecal = txtDecal & "T" & y & " " & -rowx & " " & y & " " & -rowx & vbNewLine
            'PAD SHAPES
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape

            ' ConstructPad takes its size, rotation and shape from the four fields set just above.
            Call ConstructPad()

            'TERMINAL 
            'side1
            txtDecal = txtDecal & "PAD 0 5 N 0"
            ' The pad stack lists five layer entries after the header, matching the count 5 in the
            ' PAD line above.
            txtDecal = txtDecal & vbNewLine & "-2" & strPadLayer
            txtDecal = txtDecal & vbNewLine & "-1 0 R" & vbNewLine
            txtDecal = txtDecal & "0 0   R  " & vbNewLine
            ' The mask layer numbers and their layer strings are paired so the pad appears on the
            ' solder mask and the paste mask.
            txtDecal = txtDecal & SoldermaskLayer & " " & strSMaskLayer & vbNewLine & PastemaskLayer & " " & strPMaskLayer
            txtDecal = txtDecal & vbNewLine & vbNewLine

            'Convert all commas to decimals
            txtDecal = Replace(txtDecal, ",", ".")

            ' Reached only when no error occurred, so callers can check FatalError to see whether
            ' the decal built.
            FatalError = False
            Exit Sub

' Any failure in the steps above lands here, and BuildError takes over the error handling.
err_SODWizard:
            BuildError()
        End Sub


        'Takes stored "W_" values to create SOJ decal artwork and inspection data
        Public Shared Sub SOJWizard()
            ' Errors jump to err_SOJWizard, so FatalError is left as it was if any step fails.
            On Error GoTo err_SOJWizard
            Dim PadArray As Integer

            ' Unlike the SOD wizard, the pin count here is the real W_PinsTotal, and the terminal
            ' positions come from DualCalc.PadLocation.
            TotalPincount = W_PinsTotal
            Shapecount = 9  'Used to calc number of DC shapes
            TotalPadstackCount = 1  'number of different pad shapes used in this pcb.
            pinsA = TotalPincount / 2   'find number of pins per side.
            rowx = (pinsA - 1) * W_pitch / 2     'first pad offset - for single row pads           
            y = TotalPincount                       'pin count for solder pads

            'General Assembly Decal 
            txtDecal = txtDecal & AsciiDecalName & " M 0 0 0 3 " & Shapecount & " 0 " & TotalPincount & " " & TotalPadstackCount
            ' The 90 in each label line rotates the text, unlike the unrotated SOD labels.
            txtDecal = txtDecal & " 0" & vbNewLine & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 42" & vbNewLine & "REF-DES" & vbNewLine & "0 0 90 0 " & SilkTextH & " " & SilkTextW & " " & SilkscreenLayer
            txtDecal = txtDecal & " 17 43" & vbNewLine & "PART-TYPE" & vbNewLine & "0 0 90 0 " & AssyTextH & " " & AssyTextW & " " & AssemblyLayer
            txtDecal = txtDecal & " 17 42" & vbNewLine & "REF-DES" & vbNewLine
            'Body
            DimensX = W_L
            DimensY = W_W
            Call SimpleAssembly()
            ' Specializes: DIN Chamfer Circle
            DimensX = DualCalc.PadLocation(0, 1) + W_Y1 / 2 + 0.5
            DimensY = W_W
            txtDecal = txtDecal & "CIRCLE 2 " & AsyLineWidth & " " & AssemblyLayer & vbNewLine
            ' The two points are 1 apart in X at W_W - 1, so the marker sits 1 inside the body's
            ' top edge.
            txtDecal = txtDecal & Math.Round(DimensX, 3) & " " & DimensY - 1 & vbNewLine
            txtDecal = txtDecal & Math.Round(DimensX + 1, 3) & " " & DimensY - 1 & vbNewLine

            'Inspection Dots
            DimensX = DualCalc.PostAssyDotLocation(0)
            ' Here the inspection dots come before the 3D outline; both read DimensX/DimensY
            ' fresh, so the order does not change their input.
            DimensY = DualCalc.PostAssyDotLocation(1)
            Call InspectionDot()                                          '<========== Inspection Dots  
            'Plus 3D
            DimensX = W_L
            DimensY = W_W
            Call Simple3D()
            'Courtyard
            DimensX = W_V1
            DimensY = W_V2
            Call CourtYard()

            'simple Silk
            DimensX = W_R1
            ' The silk outline uses half-sizes R1 and R2, and the circle below reuses whatever
            ' DimensX/DimensY hold after SimpleSilk.
            DimensY = W_R2
            Call SimpleSilk()

            'placing circles over pin one in silkscreen 
            txtDecal = txtDecal & "CIRCLE 2 0.6 " & SilkscreenLayer & vbNewLine
            ' With DimensX = 3 the circle runs from X -2.3 to -1.7 at Y R2-1, marking pin 1 near
            ' the left silk edge.
            txtDecal = txtDecal & Math.Round((-DimensX) + 0.7, 5) & " " & DimensY - 1 & vbNewLine   'Silkscreen
            txtDecal = txtDecal & Math.Round((-DimensX) + 1.3, 5) & " " & DimensY - 1 & vbNewLine 'Silkscreen

            ' Writes one T line for each pad that DualCalc computed, indexed from 1, rounded to
            ' three decimals.
            For PadArray = 1 To DualCalc.PadArray
                DimensX = Math.Round(DualCalc.PadLocation(0, PadArray), 3)
                DimensY = Math.Round(DualCalc.PadLocation(1, PadArray), 3)

                txtDecal = txtDecal & "T" & DimensX & " " & DimensY & " " & DimensX & " " & DimensY & vbNewLine
            Next PadArray
            'PAD SHAPES
            DimensX = W_X1
            DimensY = W_Y1
            PadRotation = 0
            strPadShape = W_strPadShape

            ' Every SOJ pin shares this single pad stack, consistent with TotalPadstackCount = 1.
            Call ConstructPad()

            'TERMINAL 
            txtDecal = txtDecal & "PAD 0 6 N 0"
            ' This PAD block declares six layer entries because an assembly-layer entry is added
            ' after the mask layers.
            txtDecal = txtDecal & vbNewLine & "-2" & strPadLayer
            txtDecal = txtDecal & vbNewLine & "-1 0 R " & vbNewLine & "0 0 R " & vbNewLine
            ' The assembly layer reuses strPadLayer so the pad outline also appears in assembly
            ' artwork.
            txtDecal = txtDecal & SoldermaskLayer & " " & strSMaskLayer & vbNewLine & PastemaskLayer & " " & strPMaskLayer & vbNewLine & AssemblyLayer & strPadLayer
            txtDecal = txtDecal & vbNewLine & vbNewLine

            'Convert all commas to decimals
            txtDecal = Replace(txtDecal, ",", ".")
            ' Reached only after every step succeeds; a failure skips this and goes to BuildError.
            FatalError = False
            Exit Sub
' Any runtime error raised in the SOJ steps above is routed here and handed to BuildError.
err_SOJWizard:
            BuildError()
        End Sub

    End Class
End Module
