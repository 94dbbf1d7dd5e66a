Imports System.Data.SqlTypeS
Imports Microsoft.Win32.Registry
Imports Microsoft.Win32
Imports System.Web.Mail
Imports Microsoft.Office.Interop

Partial Module ModuleWizard

    Partial Public Class Wizard
        Inherits System.Windows.Forms.Form

        Public Shared CYLineWidth As Double
        Public Shared AsyLineWidth As Double
        Public Shared OutlineWidth As Double    'Line width of generic body outline
        Public Shared SMaskOverUnder As Double
        Public Shared PMaskOverUnder As Double
        Public Shared CourtyardLayer As Integer
        Public Shared OutlineLayer As Integer
        Public Shared AssociatePin As Integer
        ''' <summary>
        ''' Each routine appends to this text, so call order is the order of the output.
        ''' </summary>
        Public Shared txtDecal As String
        ''' <summary>
        ''' Only 0 and 90 are handled.
        ''' </summary>
        Public Shared PadRotation As Integer
        Public Shared X2PasteCount As Integer
        Public Shared Y2PasteCount As Integer
        Public Shared PasteCount As Integer
        ''' <summary>
        ''' Top-left corner of the paste grid. X grows to the right and Y falls with each row.
        ''' </summary>
        Public Shared ShapePasteStartX As Double
        Public Shared ShapePasteStartY As Double
        Public Shared OversizeTab As Boolean
        Public Shared OversizeTabOffsetX As Double
        Public Shared FatalError As Boolean             'Flag that something went awry in the decal generation process
        ''' <summary>
        ''' Several routines round or overwrite these shared values, so set them again before each
        ''' routine that needs fresh ones.
        ''' </summary>
        Public Shared DimensX As Double                 'Maximum Pad Dimension - X Axis
        Public Shared DimensY As Double                 'Maximum Pad Dimension - Y Axis

        Public Shared strPadLayer As String             'String that holds the pad format for Target
        Public Shared strSMaskLayer As String           'String that holds the Soldermask format for Target
        Public Shared strPMaskLayer As String           'String that holds the Paste Mask format for Target
        Public Shared strPadShape As String             'String that holds the Pad shape for target (smd or square)

        'Object should only be called if there is some sort of failure in construction
        Public Shared Sub BuildError()
            ' Only sets FatalError and never clears it. Nothing here stops the build, so callers
            ' must check the flag.
            MsgBox("An error occurred in the creation of this decal." & vbCrLf & "Please help us resolve your problem...send the component data to:" _
                   & vbCrLf & "quality@decals.example", MsgBoxStyle.Critical)
            On Error Resume Next
            FatalError = True
        End Sub

        ''' <summary>
        ''' Rounds the shared DimensX/DimensY in place, so every routine called after this sees the
        ''' 2-place value.
        ''' </summary>
        Public Shared Sub SimpleSilk()
            'Purpose of this subroutine is to construct a simple silkscreen rectangle around the perimeter of the part 
            'The silkscreen rectangle will assume a line width as defined in the database (SilkLineWidth)
            'It will also sit on the layer as defined in the database SilkscreenLayer
            DimensX = Math.Round(DimensX, 2)
            DimensY = Math.Round(DimensY, 2)
            ' The rectangle runs from -DimensX to DimensX, so here DimensX and DimensY are half
            ' the width and height. The fifth point repeats the first to close the shape.
            txtDecal = txtDecal & "CLOSED 5 " & SilkLineWidth & " " & SilkscreenLayer & vbCrLf & -DimensX & " " & -DimensY _
                      & vbCrLf & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & DimensY _
                      & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
        End Sub

        Public Shared Sub SimpleAssembly()
            'Purpose of this subroutine is to construct a simple assembly rectangle around the perimeter of the part 
            'The assembly rectangle will assume a line width as defined in the database (AsyLineWidth)
            'It will also sit on the layer as defined in the database (AssemblyLayer)
            DimensX = Math.Round(DimensX, 3)
            DimensY = Math.Round(DimensY, 3)
            txtDecal = txtDecal & "CLOSED 5 " & AsyLineWidth & " " & AssemblyLayer & vbCrLf & -DimensX & " " & -DimensY _
                      & vbCrLf & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & DimensY _
                      & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
        End Sub

        Public Shared Sub Simple3D()
            'Purpose of this subroutine is to construct a simple outline rectangle around the perimeter of the part 
            'The outline rectangle will assume a line width as defined in the database (OutlineWidth)
            'It will also sit on the layer as defined in the database (OutlineLayer)
            DimensX = Math.Round(DimensX, 3)
            DimensY = Math.Round(DimensY, 3)
            txtDecal = txtDecal & "CLOSED 5 " & OutlineWidth & "  " & OutlineLayer & vbCrLf & -DimensX & " " & -DimensY _
                      & vbCrLf & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & DimensY _
                      & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
        End Sub

        Public Shared Sub CourtYard()
            'Purpose of this subroutine is to construct a courtyard rectangle around the perimeter of the part 
            'The courtyard rectangle will assume a line width as defined in the database (CYLineWidth)
            'It will also sit on the layer as defined in the database (CourtyardLayer)
            'A center identifier is added to the center of the CY
            DimensX = Math.Round(DimensX, 3)
            DimensY = Math.Round(DimensY, 3)
            txtDecal = txtDecal & "CLOSED 5 " & CYLineWidth & " " & CourtyardLayer & vbCrLf & -DimensX & " " & -DimensY _
                      & vbCrLf & DimensX & " " & -DimensY & vbCrLf & DimensX & " " & DimensY _
                      & vbCrLf & -DimensX & " " & DimensY & vbCrLf & -DimensX & " " & -DimensY & vbCrLf
            Dim Center(4) As String
            ' Cross arms are 0.5 long (1.0 across) only when the courtyard is more than 1.2 across
            ' both ways. Smaller parts get 0.25 arms.
            If DimensX > 0.6 And DimensY > 0.6 Then
                Center(0) = txtDecal & "OPEN 2 " & CYLineWidth & " " & CourtyardLayer
                Center(1) = vbCrLf & "0 0.5" & vbCrLf & "0 -0.5" & vbCrLf & "OPEN 2 "
                Center(2) = CYLineWidth
                Center(3) = " "
                Center(4) = CourtyardLayer
                txtDecal = Center(0) & Center(1) & Center(2) & Center(3) & Center(4) _
                         & vbCrLf & "0.5 0" & vbCrLf & "-0.5 0" & vbCrLf
            Else
                Center(0) = txtDecal & "OPEN 2 " & CYLineWidth & " " & CourtyardLayer
                Center(1) = vbCrLf & "0 0.25" & vbCrLf & "0 -0.25" & vbCrLf & "OPEN 2 "
                Center(2) = CYLineWidth
                Center(3) = " "
                Center(4) = CourtyardLayer
                txtDecal = Center(0) & Center(1) & Center(2) & Center(3) & Center(4) _
                         & vbCrLf & "0.25 0" & vbCrLf & "-0.25 0" & vbCrLf
            End If
        End Sub

        ''' <summary>
        ''' Snaps the centre to the nearest 0.05 in place, so 1.23 becomes 1.25 for this and later
        ''' routines. Math.Round rounds halves to even.
        ''' </summary>
        Public Shared Sub InspectionDot()
            'Purpose of this subroutine is to construct an inspection dot.  Inspection dots are generally small polarity indicators. 
            'The inspection dot circle is drawn with a width of 0.25
            'It will also sit on the silkscreen layer
            'Rounding in X/Y is necessary to maintain symmetry. Otherwise, the length and width of the circle will differ
            DimensX = Math.Round(DimensX * 20, 0) / 20
            DimensY = Math.Round(DimensY * 20, 0) / 20
            Dim Left, Right, strY As String
            ' The two points are the ends of a 0.25 diameter centred on (DimensX, DimensY). The
            ' "#.0##" format drops the leading zero, so 0.5 prints as ".5".
            Left = (Math.Round(DimensX - 0.125, 3)).ToString("#.0##")
            strY = (Math.Round(DimensY, 3)).ToString("#.0##")
            txtDecal = txtDecal & "CIRCLE 2 0.25 " & SilkscreenLayer & vbCrLf & Left & " " & strY & vbCrLf
            Right = (Math.Round(DimensX + 0.125, 3)).ToString("#.0##")
            txtDecal = txtDecal & Right & " " & strY & vbCrLf
        End Sub

        Public Shared Sub ConstructPad()
            'Purpose of this subroutine is to format the Pad, Soldermask, and Paste Mask Strings 
            Dim strPMaskX, strPMaskY, strMaskX, strMaskY, strPadx, strPady, strPadOrientation As String
            'If DimensX > the DimensY then the pad should be rotated
            If DimensX > DimensY Then
                ' The pad is written with its shorter side as X, and the orientation is turned by
                ' 90 to compensate. DimensX 2, DimensY 1 and PadRotation 0 give " 1 " shape " 90 "
                ' " 2 " "0".
                strPadx = " " & Math.Round(DimensY, 3) & " "
                strPady = " " & Math.Round(DimensX, 3) & " "
                strMaskX = " " & Math.Round(DimensY + SMaskOverUnder, 3) & " "
                strMaskY = " " & Math.Round(DimensX + SMaskOverUnder, 3) & " "
                strPMaskX = " " & Math.Round(DimensY + PMaskOverUnder, 3) & " "
                strPMaskY = " " & Math.Round(DimensX + PMaskOverUnder, 3) & " "
                ' Only 0 and 90 are recognised. Any other PadRotation leaves strPadOrientation
                ' Nothing, which joins as empty text.
                If PadRotation = 0 Then
                    strPadOrientation = " 90 "
                ElseIf PadRotation = 90 Then
                    strPadOrientation = " 0 "
                End If
            Else
                strPadx = " " & Math.Round(DimensX, 3) & " "
                strPady = " " & Math.Round(DimensY, 3) & " "
                strMaskX = " " & Math.Round(DimensX + SMaskOverUnder, 3) & " "
                strMaskY = " " & Math.Round(DimensY + SMaskOverUnder, 3) & " "
                strPMaskX = " " & Math.Round(DimensX + PMaskOverUnder, 3) & " "
                strPMaskY = " " & Math.Round(DimensY + PMaskOverUnder, 3) & " "
                If PadRotation = 0 Then
                    strPadOrientation = " 0 "
                ElseIf PadRotation = 90 Then
                    strPadOrientation = " 90 "
                End If
            End If
            ' Numbers become text with the current culture, so its decimal separator appears in
            ' the output.
            strPadLayer = strPadx & strPadShape & strPadOrientation & strPady & "0"
            strSMaskLayer = strMaskX & strPadShape & strPadOrientation & strMaskY & "0"
            strPMaskLayer = strPMaskX & strPadShape & strPadOrientation & strPMaskY & "0"
        End Sub

        Public Shared Sub ConstructTab()
            'Purpose of this subroutine is to format the Pad and Soldermask Strings for a Single Cell Ended Tab
            Dim strMaskX, strMaskY, strPadx, strPady, strPadOrientation As String
            'If DimensX > the DimensY then the pad should be rotated
            If DimensX > DimensY Then
                ' A tab whose short side exceeds 12.59 becomes a 12 x 12 square with PadRotation
                ' forced to 90, so orientation comes out " 0 ". Otherwise only the long side is
                ' capped at 25. Both change the shared fields that PasteShapes reads later.
                If DimensY > 12.59 Then
                    DimensX = 12
                    DimensY = 12
                    PadRotation = 90
                ElseIf DimensX > 25.39 Then
                    DimensX = 25
                End If
                If PadRotation = 0 Then
                    strPadOrientation = " 90 "
                ElseIf PadRotation = 90 Then
                    strPadOrientation = " 0 "
                End If
                strPadx = " " & Math.Round(DimensY, 3) & " "
                strPady = " " & Math.Round(DimensX, 3) & " "
                ' With an oversized tab the mask matches the pad, because PasteShapes draws its
                ' own enlarged soldermask shape.
                If OversizeTab = True Then
                    strMaskX = " " & Math.Round(DimensY, 3) & " "
                    strMaskY = " " & Math.Round(DimensX, 3) & " "
                Else
                    strMaskX = " " & Math.Round(DimensY + SMaskOverUnder, 3) & " "
                    strMaskY = " " & Math.Round(DimensX + SMaskOverUnder, 3) & " "
                End If
            Else
                ' Same clamp with the sides swapped. Here the forced 90 gives orientation " 90 ".
                If DimensX > 12.59 Then
                    DimensX = 12
                    DimensY = 12
                    PadRotation = 90
                ElseIf DimensY > 25.39 Then
                    DimensY = 25
                End If
                If PadRotation = 0 Then
                    strPadOrientation = " 0 "
                ElseIf PadRotation = 90 Then
                    strPadOrientation = " 90 "
                End If
                strPadx = " " & Math.Round(DimensX, 3) & " "
                strPady = " " & Math.Round(DimensY, 3) & " "
                If OversizeTab = True Then
                    strMaskX = " " & Math.Round(DimensX, 3) & " "
                    strMaskY = " " & Math.Round(DimensY, 3) & " "
                Else
                    strMaskX = " " & Math.Round(DimensX + SMaskOverUnder, 3) & " "
                    strMaskY = " " & Math.Round(DimensY + SMaskOverUnder, 3) & " "
                End If
            End If
            ' strPMaskLayer is not set here and keeps the value from the last ConstructPad.
            strPadLayer = strPadx & strPadShape & strPadOrientation & strPady & "0"
            strSMaskLayer = strMaskX & strPadShape & strPadOrientation & strMaskY & "0"
        End Sub

        Public Shared Sub PasteShapes()
            'Purpose of this subroutine is to draw the individual paste signatures
            'PasteStart is the starting X/Y Coord for the paste layout
            Dim XSpacingDenuded As Double
            Dim YSpacingDenuded As Double
            Dim X1, Y1 As Integer       'Set Paste Shape Counters
            ' Each cell is DimensX / X2PasteCount wide, 60% paste and 40% gap. With DimensX 5 and
            ' two columns, paste is 1.5, gap 1.0 and cell 2.5.
            Dim HvyExposedPaste As Double = 0.6 'Percentage Exposure Paste
            Dim XWidthOfPaste, YWidthOfPaste, DenudedLength As Double

            'Set length of the paste shape and spacing in a serial fashion
            XWidthOfPaste = Math.Round(HvyExposedPaste * DimensX / X2PasteCount, 2)
            ' Row height divides by Y2PasteCount, while the number of rows is PasteCount /
            ' X2PasteCount, so the grid only fills DimensY when the two agree.
            YWidthOfPaste = Math.Round(HvyExposedPaste * DimensY / Y2PasteCount, 2)
            DenudedLength = Math.Round((1 - HvyExposedPaste) * DimensX / X2PasteCount, 2)
            XSpacingDenuded = DenudedLength
            DenudedLength = Math.Round((1 - HvyExposedPaste) * DimensY / Y2PasteCount, 2)
            YSpacingDenuded = DenudedLength

            Dim PasteStartX, PasteStartY As Double
            ' Half a gap before the first shape centres each shape in its cell. Y is subtracted
            ' because rows are laid downward from the start point.
            PasteStartX = Math.Round(ShapePasteStartX + 0.5 * XSpacingDenuded, 3)
            PasteStartY = Math.Round(ShapePasteStartY - 0.5 * YSpacingDenuded, 3)
            X1 = 0
            Y1 = 0
            ' X1 counts every shape drawn, not rows. With 3 per row, 6 gives two full rows, and
            ' 5 gives a first row of three and a last row of two.
            While X1 < PasteCount
                While Y1 <> X2PasteCount AndAlso X1 < PasteCount
                    txtDecal = txtDecal & "COPCLS 5 0.01 23 " & AssociatePin & vbCrLf & PasteStartX & " " & PasteStartY _
                               & vbCrLf & Math.Round(PasteStartX + XWidthOfPaste, 3) & " " & PasteStartY _
                               & vbCrLf & Math.Round(PasteStartX + XWidthOfPaste, 3) & " " & Math.Round(PasteStartY - YWidthOfPaste, 3) _
                               & vbCrLf & PasteStartX & " " & Math.Round(PasteStartY - YWidthOfPaste, 3) _
                               & vbCrLf & PasteStartX & " " & PasteStartY & vbCrLf
                    PasteStartX = Math.Round(PasteStartX + XWidthOfPaste + XSpacingDenuded, 3)
                    Y1 = Y1 + 1
                    X1 = X1 + 1
                End While
                ' Back to the left edge of the grid, and down by one shape plus one gap for the
                ' next row.
                PasteStartX = Math.Round(ShapePasteStartX + 0.5 * XSpacingDenuded, 3)
                PasteStartY = Math.Round(PasteStartY - YWidthOfPaste - YSpacingDenuded, 3)
                Y1 = 0
            End While
            'OversizeTab separates two parts of a large pad like power stages.  The starting X/Y Coord for the oversized tab is offset from the starting paste shape
            If OversizeTab = True Then

                'Create Oversized Pad for single
                Dim NewDimensX As Double = DimensX / 2
                ' Here DimensX and DimensY are full sizes, halved to corner offsets around
                ' (OversizeTabOffsetX, 0). DimensX 4 with offset 3 spans X 1 to 5.
                Dim NewDimensY As Double = Math.Round(DimensY / 2, 3)
                txtDecal = txtDecal & "COPCLS 5 0.01 1 " & AssociatePin & vbCrLf & Math.Round(OversizeTabOffsetX - NewDimensX, 3) _
                           & " " & NewDimensY & vbCrLf & Math.Round(OversizeTabOffsetX + NewDimensX, 3) & " " & NewDimensY _
                           & vbCrLf & Math.Round(OversizeTabOffsetX + NewDimensX, 3) & " " & -NewDimensY _
                           & vbCrLf & Math.Round(OversizeTabOffsetX - NewDimensX, 3) & " " & -NewDimensY _
                           & vbCrLf & Math.Round(OversizeTabOffsetX - NewDimensX, 3) & " " & NewDimensY & vbCrLf

                'Create Oversize Soldermask
                NewDimensX = (DimensX + SMaskOverUnder) / 2
                ' The mask grows by SMaskOverUnder in total, half on each side, so 0.1 adds 0.05
                ' per edge.
                NewDimensY = Math.Round((DimensY + SMaskOverUnder) / 2, 3)
                txtDecal = txtDecal & "COPCLS 5 0.01 " & SoldermaskLayer & " " & AssociatePin & vbCrLf _
                           & Math.Round(OversizeTabOffsetX - NewDimensX, 3) & " " & NewDimensY & vbCrLf & Math.Round(OversizeTabOffsetX + NewDimensX, 3) _
                           & " " & NewDimensY & vbCrLf & Math.Round(OversizeTabOffsetX + NewDimensX, 3) & " " & -NewDimensY & vbCrLf _
                           & Math.Round(OversizeTabOffsetX - NewDimensX, 3) & " " & -NewDimensY & vbCrLf & Math.Round(OversizeTabOffsetX - NewDimensX, 3) _
                           & " " & NewDimensY & vbCrLf
            End If

        End Sub

    End Class

End Module
