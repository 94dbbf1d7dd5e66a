' Draws a land-pattern view made of an outline, a courtyard rectangle, numbered pads, an optional
' central tab, labelled dimension callouts and a dot grid, and lets the user zoom and pan it with
' the mouse and keyboard. The drawing routines pass values to each other through class-level
' fields rather than arguments. A caller sets StartW, StartH, EndWFit, EndWExtend or EndHExtend,
' EndHFit, AlignTo, TextStr and, for vertical callouts, Offset. It then calls DrawDimensH or
' DrawDimensV, which draws its extension lines first and then the text. Mouse down, move and up
' form one rubber-band zoom sequence through Zooming, MouseMoved, StartZoomX/Y and SizeX/Y. The
' sequence ends by changing OffsetW, OffsetH and DrawScale, then calling ResetOrigin and
' DrawObject.
Partial Public Class SON
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the outline in the form picked by DualCalc.NumberOfSegments and DrawR1, then a filled
    ''' corner triangle, then the R1/R2 callouts. A dot is drawn last whether or not DrawSilk is
    ''' set.
    ''' </summary>
    Public Sub DrawSilkStd()

        Pn = New Pen(grSilk)
        Pn.Width = 20
        Dim Br As New SolidBrush(grSilk)
        Dim TriPoints() As Point

        If DrawSilk Then

            ' Eight segments give four L-shaped corner marks. Each vertical leg starts 20 beyond
            ' the outer pad row, and each horizontal leg stops 20 short of the tab's half-width,
            ' so the centre stays open.
            If DualCalc.NumberOfSegments = 8 Then
                ReDim TriPoints(2)

                'Top Right Side
                TriPoints(0) = New Point(OriginW - HalfSilkW, OriginPad1H - 20)
                TriPoints(1) = New Point(OriginW - HalfSilkW, OriginH - HalfSilkH)
                TriPoints(2) = New Point(OriginW - HalfTabPadW - 20, OriginH - HalfSilkH)

                Gr.DrawLines(Pn, TriPoints)

                'Top Left Side
                TriPoints(0) = New Point(OriginW + HalfSilkW, OriginPad1H - 20)
                TriPoints(1) = New Point(OriginW + HalfSilkW, OriginH - HalfSilkH)
                TriPoints(2) = New Point(OriginW + HalfTabPadW + 20, OriginH - HalfSilkH)

                Gr.DrawLines(Pn, TriPoints)

                'Bottom Right Side
                TriPoints(0) = New Point(OriginW - HalfSilkW, OriginPadnH + PadX + 20)
                TriPoints(1) = New Point(OriginW - HalfSilkW, OriginH + HalfSilkH)
                TriPoints(2) = New Point(OriginW - HalfTabPadW - 20, OriginH + HalfSilkH)

                Gr.DrawLines(Pn, TriPoints)

                'Bottom Left Side
                TriPoints(0) = New Point(OriginW + HalfSilkW, OriginPadnH + PadX + 20)
                TriPoints(1) = New Point(OriginW + HalfSilkW, OriginH + HalfSilkH)
                TriPoints(2) = New Point(OriginW + HalfTabPadW + 20, OriginH + HalfSilkH)

                Gr.DrawLines(Pn, TriPoints)
            ElseIf DualCalc.NumberOfSegments = 6 And DualCalc.DrawR1 = True Then
                ReDim TriPoints(3)

                'Left
                TriPoints(0) = New Point(OriginW - HalfSilkW, OriginPad1H - 20)
                TriPoints(1) = New Point(OriginW - HalfSilkW, OriginH - HalfSilkH)
                TriPoints(2) = New Point(OriginW + HalfSilkW, OriginH - HalfSilkH)
                TriPoints(3) = New Point(OriginW + HalfSilkW, OriginPad1H - 20)

                Gr.DrawLines(Pn, TriPoints)

                'Right
                TriPoints(0) = New Point(OriginW - HalfSilkW, OriginPadnH + PadX + 20)
                TriPoints(1) = New Point(OriginW - HalfSilkW, OriginH + HalfSilkH)
                TriPoints(2) = New Point(OriginW + HalfSilkW, OriginH + HalfSilkH)
                TriPoints(3) = New Point(OriginW + HalfSilkW, OriginPadnH + PadX + 20)

                Gr.DrawLines(Pn, TriPoints)
            ElseIf DualCalc.NumberOfSegments = 6 And DualCalc.DrawR1 = False Then
                ' StartW is the half-gap left open at the centre of the top and bottom edges. For
                ' example, an R1Gap of 2 gives 100, so each bracket's horizontal legs run from 100
                ' out to the outline edge.
                StartW = CInt(50 * (DualCalc.R1Gap))
                ReDim TriPoints(3)

                'Left
                TriPoints(0) = New Point(OriginW - StartW, OriginH - HalfSilkH)
                TriPoints(1) = New Point(OriginW - HalfSilkW, OriginH - HalfSilkH)
                TriPoints(2) = New Point(OriginW - HalfSilkW, OriginH + HalfSilkH)
                TriPoints(3) = New Point(OriginW - StartW, OriginH + HalfSilkH)

                Gr.DrawLines(Pn, TriPoints)

                'Right
                TriPoints(0) = New Point(OriginW + StartW, OriginH - HalfSilkH)
                TriPoints(1) = New Point(OriginW + HalfSilkW, OriginH - HalfSilkH)
                TriPoints(2) = New Point(OriginW + HalfSilkW, OriginH + HalfSilkH)
                TriPoints(3) = New Point(OriginW + StartW, OriginH + HalfSilkH)

                Gr.DrawLines(Pn, TriPoints)

            ElseIf DualCalc.NumberOfSegments = 4 Then
                'Left
                StartW = OriginW - HalfTabPadW - 30
                StartH = OriginPadnH + PadX + 30

                Gr.DrawLine(Pn, StartW, OriginPad1H - 30, OriginW - HalfSilkW, OriginPad1H - 30)
                Gr.DrawLine(Pn, StartW, StartH, OriginW - HalfSilkW, StartH)

                'Right
                StartW = OriginW + HalfTabPadW + 30

                Gr.DrawLine(Pn, StartW, OriginPad1H - 30, OriginW + HalfSilkW, OriginPad1H - 30)
                Gr.DrawLine(Pn, StartW, StartH, OriginW + HalfSilkW, StartH)

            ElseIf DualCalc.NumberOfSegments = 2 And DualCalc.DrawR1 = True Then
                'Rectangle
                Gr.DrawLine(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, OriginW + HalfSilkW, OriginH - HalfSilkH)
                Gr.DrawLine(Pn, OriginW - HalfSilkW, OriginH + HalfSilkH, OriginW + HalfSilkW, OriginH + HalfSilkH)
            ElseIf DualCalc.NumberOfSegments = 2 And DualCalc.DrawR1 = False Then
                StartW = HalfTabPadW + CInt(0.5 * (HalfCW - HalfPadY - HalfTabPadW))

                'Rectangle
                Gr.DrawLine(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, OriginW - HalfSilkW, OriginH + HalfSilkH)
                Gr.DrawLine(Pn, OriginW + HalfSilkW, OriginH - HalfSilkH, OriginW + HalfSilkW, OriginH + HalfSilkH)

            ElseIf DualCalc.NumberOfSegments = 1 Then
                ' One segment gives a single vertical line through the origin, as tall as the
                ' outline.
                Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkH, OriginW, OriginH + HalfSilkH)
            Else
                ' Any other segment count draws the full closed rectangle.
                Gr.DrawRectangle(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, SilkW, SilkH)
            End If

            ' When SSPolarity is "T", a filled right triangle with 60-unit legs is drawn in the
            ' corner at (OriginW - HalfSilkW, OriginH - HalfSilkH).
            If DualCalc.SSPolarity = "T" Then
                StartW = OriginW - HalfSilkW
                StartH = OriginH - HalfSilkH
                ReDim TriPoints(2)

                TriPoints(0) = New Point(StartW, StartH)
                TriPoints(1) = New Point(StartW + 60, StartH)
                TriPoints(2) = New Point(StartW, StartH + 60)
                Gr.FillPolygon(Br, TriPoints)
            End If

            ' R1 is measured from right to left, so DrawDimensH takes its swapped branch. Offset =
            ' 1 puts R2's fallback text on the right, and it stays 1 for later DrawDimensV calls
            ' until a caller changes it.
            If DrawDimens = True And SilkIsTop = True Then
                'Silk Height
                StartW = OriginW + HalfSilkW
                StartH = OriginH + HalfSilkH + 20
                EndWFit = OriginW - HalfSilkW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "R1"
                DrawDimensH()

                'Silk Width
                StartW = OriginW + HalfSilkW + 20
                StartH = OriginH - HalfSilkH
                EndWFit = StartW
                EndHFit = OriginH + HalfSilkH
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "R2"
                DrawDimensV()
            End If
        End If
        Br = New SolidBrush(grDot)
        ' The 50-unit dot spans from 80 to 30 units left of the outline's left edge, and from 70
        ' to 20 units above the first pad row.
        Gr.FillEllipse(Br, OriginW - HalfSilkW - 80, OriginPad1H - 70, 50, 50)
    End Sub

    ''' <summary>
    ''' Draws a 50-unit cross at the origin and the courtyard rectangle. When the courtyard is the
    ''' top layer, it also adds the V1 callout 60 above the rectangle and the V2 callout 60 to its
    ''' right.
    ''' </summary>
    Public Sub DrawCYStd()

        Pn = New Pen(grCourtyard)
        Pn.Width = 5

        'Draw centrelines
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)

        'Draw Rectangle
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYVW, CYVH)

        'Draw Edge to Courtyard Dimensions
        If DrawDimens = True And CourtyardIsTop = True Then

            StartW = OriginCYVW + CYVW
            StartH = OriginCYVH - 20
            EndWFit = OriginCYVW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "V1"
            DrawDimensH()

            StartW = OriginCYVW + CYVW + 20
            StartH = OriginCYVH
            EndWFit = StartW
            EndHFit = OriginCYVH + CYVH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            ' Offset is shared state, so it is set here again. Otherwise DrawDimensV would place
            ' its fallback text on whatever side the previous caller chose.
            Offset = 1
            TextStr = "V2"
            DrawDimensV()
        End If
    End Sub

    ''' <summary>
    ''' Draws every pad from DualCalc.PadLocation, then the optional central tab, each with its
    ''' centred number. When the land is the top layer, it also draws the C, X1, Y1, E and, if
    ''' enabled, the Y2/X2 callouts.
    ''' </summary>
    Public Sub DrawCalculatedLand()

        Br = New SolidBrush(grLand)
        Pn = New Pen(grLand)

        Dim i As Integer, TextHeight As Integer, TextWidth As Integer
        Dim sizef As SizeF
        Dim TextLen As Integer

        'Set Min Pin0ut Font Size
        TextLen = PadX
        ' The font size follows the pad width PadX but is kept at 5 or more, so narrow pads still
        ' get readable numbers.
        If TextLen < 5 Then TextLen = 5
        TextFont = New System.Drawing.Font("System", TextLen, FontStyle.Regular)

        'Draw Pads and Pin Numbers
        For i = 1 To DualCalc.Pins

            'Draw Pad
            StartW = OriginW + (100 * DualCalc.PadLocation(0, i))
            ' Locations are scaled by 100 and the Y value is subtracted, so a positive DualCalc Y
            ' places the pad above the origin on screen.
            StartH = OriginH - (100 * DualCalc.PadLocation(1, i))
            ' The pen width equals PadX, so a line drawn along the pad's length becomes the pad
            ' body, PadX thick.
            Pn.Width = PadX
            TextStr = i.ToString("0")
            sizef = Gr.MeasureString(TextStr, TextFont)
            TextWidth = sizef.Width / 2
            TextHeight = sizef.Height / 2
            ' "R" pads are one thick line, a plain PadY by PadX bar. Other pads add round ends.
            ' With PadY = 160 and PadX = 60, the circles are centred at ±50 and the line joins
            ' those centres, so the pad still spans -80 to +80.
            If DualCalc.txtPadShape = "R" Then
                Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
            Else
                Gr.FillEllipse(Br, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
                Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
                Gr.FillEllipse(Br, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
            End If
            'Draw Pin Number
            If DrawPinNumbers = True And DualCalc.DrawPinNumber(i) Then
                ' Half the measured width and height are subtracted so the number is centred on
                ' the pad.
                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - TextWidth, StartH - TextHeight)
            End If
        Next

        'Draw Thermal Tab and Pin Numbers
        If DualCalc.ThermalTab = True Then

            'Draw Thermal Tab
            Br = New SolidBrush(grLand)
            Gr.FillRectangle(Br, OriginW - HalfTabPadW, OriginH - HalfTabPadH, TabPadW, TabPadH)

            'Draw Pin Number
            If DrawPinNumbers = True Then
                Br = New SolidBrush(grText)
                ' The tab is numbered one past the last pad, so with 8 pins it shows 9.
                TextStr = (DualCalc.Pins + 1).ToString("0")
                sizef = Gr.MeasureString(TextStr, TextFont)
                TextWidth = sizef.Width / 2
                TextHeight = sizef.Height / 2
                Gr.DrawString(TextStr, TextFont, Br, OriginW - TextWidth, OriginH - TextHeight)
            End If
        End If

        'Draw Dimensions
        If DrawDimens = True And LandIsTop = True Then

            'Land Span (AD)
            StartW = OriginPad1W + HalfPadY
            ' Both ends are shifted by HalfPadY, so callout C measures the distance OriginPadnW -
            ' OriginPad1W between the first and last pad.
            StartH = OriginPad1H - 20
            EndWFit = OriginPadnW + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "C"
            DrawDimensH()

            'Left Pad1 Width (X1)
            StartW = OriginPad1W - 20
            ' X1 runs upward from the pad's lower edge to OriginPad1H, so it spans PadX. Its text
            ' goes to the left (Offset = 0).
            StartH = OriginPad1H + PadX
            EndWFit = StartW
            EndHFit = OriginPad1H
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "X1"
            DrawDimensV()

            'Left Right Height (Y1)
            StartW = OriginPadnW
            ' Y1 spans the last pad's length PadY, just below the courtyard.
            StartH = OriginPadnH + PadX
            EndWFit = OriginPadnW + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "Y1"
            DrawDimensH()

            'Land Right Span Height (E)
            StartW = OriginPad1W - 20
            ' E spans exactly one drawPitch, ending at the centre line of the last pad.
            StartH = OriginPadnH + HalfPadX - drawPitch
            EndWFit = StartW
            EndHFit = OriginPadnH + HalfPadX
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "E"
            DrawDimensV()

            If CheckBoxTab.Checked Then

                ' The tab callouts are drawn only when the tab checkbox is ticked and both tab
                ' halves are positive.
                If HalfTabPadW > 0 And HalfTabPadH > 0 Then

                    'Right Tab Height (Y2)
                    StartW = OriginW + HalfTabPadW + 20
                    StartH = OriginH + HalfTabPadH
                    EndWFit = StartW
                    EndHFit = OriginH - HalfTabPadH
                    EndHExtend = EndHFit - 40
                    AlignTo = OriginCYVW + CYVW + 60
                    Offset = 1
                    TextStr = "Y2"
                    DrawDimensV()

                    'Bottom Tab Width (X2)
                    StartW = OriginW + HalfTabPadW
                    StartH = OriginH + HalfTabPadH + 20
                    EndWFit = OriginW - HalfTabPadW
                    EndWExtend = EndWFit - 40
                    EndHFit = StartH
                    AlignTo = OriginCYVH + CYVH + 60
                    TextStr = "X2"
                    DrawDimensH()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws one-pixel dots for the grid under an extra 1/DrawScale scaling, so spacing is reckoned
    ''' in screen units. The chosen pitch is written to txtGrid, and the scaling is undone on every
    ''' exit path.
    ''' </summary>
    Public Sub DrawGrid()
        'Draws the grid dots

        'Variable set
        Dim br As SolidBrush
        Dim W, H, Spacing, GridW, GridH, GridX, i, j As Integer
        W = PictureBoxViewer.Width      'Set Max width of the Screen
        H = PictureBoxViewer.Height     'set Max hight of the Screen

        'Set Up Transform
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        'Center of the Screen
        GridW = OriginW * DrawScale
        ' Coordinates here are divided by DrawScale relative to the entry transform, so the origin
        ' is multiplied by DrawScale to land on the same spot.
        GridH = OriginH * DrawScale

        'Sets Color
        br = New SolidBrush(grGrid)

        'Gets the Correct Detail of grid
        Spacing = 50 / DrawScale

        ' Spacing picks the grid pitch. For example, a DrawScale of 0.1 gives 500, which falls in
        ' the "> 200" band, so the pitch is 200 and txtGrid shows 2.00. The dots are then 200 *
        ' 0.1 = 20 apart.
        If Spacing > 2000 Then
            ' The scaling is undone before leaving, because past this spacing no grid is drawn at
            ' all.
            Gr.ScaleTransform(DrawScale, DrawScale)
            Exit Sub
        ElseIf Spacing > 1000 Then
            i = 1000
        ElseIf Spacing > 500 Then
            i = 500
        ElseIf Spacing > 200 Then
            i = 200
        ElseIf Spacing > 100 Then
            i = 100
        Else
            i = 50
        End If

        'Write the GRid to Screen
        txtGrid.Text = (i / 100).ToString("#.00")

        'Draw + part of Grid
        i = i * DrawScale
        ' The first pass walks rows from the origin row upward. Each row is filled leftward from
        ' the origin column, then rightward from one step past it, so the origin dot is drawn only
        ' once.
        j = GridH
        Do While j > 0                              'Y Positive
            GridX = GridW
            Do While GridX > 0                      'X Negative
                Gr.FillRectangle(br, GridX, j, 1, 1)
                GridX = GridX - i
            Loop
            GridX = GridW + i
            Do While GridX < W                      'X Positive
                Gr.FillRectangle(br, GridX, j, 1, 1)
                GridX = GridX + i
            Loop
            j = j - i
        Loop

        'Draw - part of Grid
        j = GridH + i
        ' The second pass starts one step below the origin row, so that row is not drawn twice.
        Do While j < H                              'Y Negative
            GridX = GridW
            Do While GridX > 0                      'X Negative
                Gr.FillRectangle(br, GridX, j, 1, 1)
                GridX = GridX - i
            Loop
            GridX = GridW + i
            Do While GridX < W                      'X Positive
                Gr.FillRectangle(br, GridX, j, 1, 1)
                GridX = GridX + i
            Loop
            j = j + i
        Loop

        'Reset to Screen DrawScale
        Gr.ScaleTransform(DrawScale, DrawScale)

    End Sub

    ''' <summary>
    ''' Draws a horizontal callout at height AlignTo between StartW and EndWFit. If the span is wide
    ''' enough, the text sits centred in a gap in the line. Otherwise the line runs on to EndWExtend
    ''' and the text goes just past that point.
    ''' </summary>
    Public Sub DrawDimensH()
        'Draws Horizontal Dimensions required
        If DrawDimens = False Then Exit Sub
        'Refresh Graphics Pen

        Pn = New Pen(grText)
        Pn.Width = 5

        TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
        Dim StartWH, EndWH As Integer
        StartWH = StartW
        EndWH = EndWFit
        Dim TextWidth, TextHeight, TextLeft, TextRight, ExtraLine, Gap As Integer

        'Set Offsets
        Dim sizef As SizeF = Gr.MeasureString(TextStr, TextFont)

        'Actual Text Settings
        TextWidth = sizef.Width
        ' TextRight is the half-gap cut into the line for the text: half the text width plus 20.
        ' TextLeft shifts the text so it sits roughly centred.
        TextLeft = (0.5 * TextWidth) - 5
        TextRight = (0.5 * TextWidth) + 20
        ' TextHeight is the top Y of the text, chosen so the text is vertically centred on the
        ' dimension line.
        TextHeight = AlignTo - CInt(sizef.Height / 2)

        'Draw Extended Lines
        DrawExtensionH()

        'Adjust Text if beyond end line
        ExtraLine = EndWExtend + 10

        'Adjust for left > right   'Added to co-ordinates
        If StartW > EndWFit Then
            ' When StartW is right of EndWFit, the ends are swapped so the gap test works. For
            ' example, StartW = 1000 and EndWFit = 400 give a span of 600. With text 60 wide, Gap
            ' = 600 - 160 = 440, the centre is at 700, and the line breaks from 650 to 750.
            StartWH = EndWFit
            EndWH = StartW
            ExtraLine = EndWExtend - TextWidth - 10
        End If

        'First Check that the distance between start and end is enough for dimension
        Gap = EndWH - StartWH - (TextWidth + 100)

        'Draws in the Dimensions
        If Gap > 0 Then
            Dim TextStart As Integer
            TextStart = StartW + CInt(0.5 * (EndWFit - StartW))
            Gr.DrawLine(Pn, StartWH, AlignTo, TextStart - TextRight, AlignTo)
            Gr.DrawLine(Pn, EndWH, AlignTo, TextStart + TextRight, AlignTo)
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), TextStart - TextLeft, TextHeight)
        Else
            ' In the fallback branch the text goes 10 past EndWExtend. When the ends were swapped,
            ' it goes on the left of EndWExtend instead, offset by its own width.
            Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), ExtraLine, TextHeight)
        End If
    End Sub

    ''' <summary>
    ''' Draws the two extension lines from the measured points to the dimension line, 20 past it on
    ''' the far side. The 20 is negated when the line lies above StartH. It also draws a 45-degree
    ''' tick at each end in place of arrowheads.
    ''' </summary>
    Public Sub DrawExtensionH()
        'Draws Horizontal Extension Lines and Axis markers

        'Set if Offset necessary
        Dim Offset As Integer
        Offset = 20
        If AlignTo < StartH Then Offset = -20

        'Draws Lines
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + Offset)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + Offset)

        'Draws Measure Line Points (DIY Arrows)
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)

    End Sub

    ''' <summary>
    ''' Vertical form of DrawDimensH. It uses StartH, EndHFit and EndHExtend, and reads the shared
    ''' Offset only in its fallback branch, to put the text left (0) or right (any other value) of
    ''' the line.
    ''' </summary>
    Public Sub DrawDimensV()
        'Draws Dimensions required
        If DrawDimens = False Then Exit Sub

        'Refresh Graphics Pen
        Pn = New Pen(grText)
        Pn.Width = 5

        TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
        Dim StartHv, EndHv, TextWidth, TextHeight, TextHalfH, TextLeft, TextRight, ExtraLine As Integer

        StartHv = StartH
        EndHv = EndHFit

        Dim sizef As SizeF = Gr.MeasureString(TextStr, TextFont)
        TextWidth = sizef.Width
        TextLeft = (0.5 * TextWidth) - 5
        TextHeight = sizef.Height
        TextHalfH = 0.5 * TextHeight
        ' For a vertical line, the gap is sized from the text height, not its width.
        TextRight = (0.5 * TextHeight) + 20
        'Set Offsets
        DrawExtensionV()

        'Adjust for left > right   'Added to co-ordinates
        If StartH > EndHFit Then
            ' The ends are swapped so StartHv is always the upper end. For example, StartH = 500
            ' and EndHFit = 440 become 440 and 500.
            StartHv = EndHFit
            EndHv = StartH
        End If

        'First Check that the distance between start and end is enough for dimension
        ExtraLine = EndHv - StartHv - (TextHeight + 100)

        ' The text is centred only if the span exceeds the text height plus 100. A 60-unit pad
        ' with 50-unit text gives 60 - 150 < 0, so the fallback branch is used.
        If ExtraLine > 0 Then
            'Sets Text in the Center
            Dim TextStart As Integer
            TextStart = StartH + CInt(0.5 * (EndHFit - StartH))
            Gr.DrawLine(Pn, AlignTo, StartHv, AlignTo, TextStart - TextRight)
            Gr.DrawLine(Pn, AlignTo, EndHv, AlignTo, TextStart + TextRight)
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), (AlignTo) - TextLeft, TextStart - TextHalfH)
        Else
            ' The fallback line runs to EndHExtend and ends in a 40-unit leg. The label goes 60
            ' beyond AlignTo on the side chosen by Offset.
            Dim TriPoints(2) As Point

            'Sets Text as offset
            If Offset = 0 Then

                'Left Vertical
                TriPoints(0) = New Point(AlignTo, StartH)
                TriPoints(1) = New Point(AlignTo, EndHExtend)
                TriPoints(2) = New Point(AlignTo - 40, EndHExtend)
                Gr.DrawLines(Pn, TriPoints)

                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), (AlignTo - 60 - TextWidth), EndHExtend - TextHalfH)
            Else
                'Right Vertical
                TriPoints(0) = New Point(AlignTo, StartH)
                TriPoints(1) = New Point(AlignTo, EndHExtend)
                TriPoints(2) = New Point(AlignTo + 40, EndHExtend)
                Gr.DrawLines(Pn, TriPoints)

                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), (AlignTo + 60), EndHExtend - TextHalfH)

            End If
        End If
    End Sub

    ''' <summary>
    ''' The local Offset here hides the class-level Offset, so this helper never changes the value
    ''' DrawDimensV reads afterwards.
    ''' </summary>
    Public Sub DrawExtensionV()
        'Draws Vertical Extension Lines and Axis markers

        'Set if Extention Offset necessary
        Dim Offset As Integer = 20
        If AlignTo < StartW Then Offset = -20

        'Draws Lines
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + Offset, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + Offset, EndHFit)

        'Draws Measure Line Points (DIY Arrows)
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)

    End Sub

    ''' <summary>
    ''' Resizing calls Home only when the viewer is over 200 pixels in both directions and
    ''' EnableResize is set.
    ''' </summary>
    Private Sub ReSizeWindow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Resets the window size
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 Then
            If EnableResize Then Home()
        End If
    End Sub 'Reset Window Size

    ''' <summary>
    ''' A left press starts a rubber band, unless one is already running, and records its start
    ''' point. Any other button cancels zooming.
    ''' </summary>
    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
        'Zoom setup

        'Start Position of the Mouse
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If Zooming = True Then Exit Sub
            Zooming = True
            MouseMoved = False
            StartZoomX = e.X
            StartZoomY = e.Y
        Else
            Zooming = False
        End If
    End Sub

    ''' <summary>
    ''' Always records the pointer position for ZoomIn. While zooming, it redraws the view and draws
    ''' the band over it in screen pixels.
    ''' </summary>
    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        'Creates the rubber band selection box

        'Update MouseX and MouseY
        MouseX = e.X
        MouseY = e.Y

        'Create Rubber Band Zoom Window
        If Zooming = True Then
            'Cancel Zooming if Mouse Up without moving
            If System.Windows.Forms.Control.MouseButtons <> System.Windows.Forms.MouseButtons.Left Then
                ' If the left button is no longer held, the band is cancelled, but this pass still
                ' draws it once.
                Zooming = False
                MouseMoved = False
            End If
            'Refresh Zoom Rectangle
            DrawObject()
            'Resets if Zooming Down and Up
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
            ' With the 1/DrawScale scaling in place, the band is drawn in raw mouse pixels.
            Pn = New Pen(Color.White)
            Pn.Width = 1
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY
            'Draw Rectangle
            If SizeX < 0 And SizeY < 0 Then
                ' Each branch moves the corner so the width and height passed in are never
                ' negative, whichever way the mouse was dragged.
                Gr.DrawRectangle(Pn, e.X, e.Y, 0 - SizeX, 0 - SizeY)
            ElseIf SizeX < 0 Then
                Gr.DrawRectangle(Pn, e.X, StartZoomY, 0 - SizeX, SizeY)
            ElseIf SizeY < 0 Then
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, 0 - SizeY)
            Else
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If
            ' A drag must exceed 10 pixels in both directions before FinishZoom will treat it as a
            ' zoom.
            If Math.Abs(SizeX) > 10 And Math.Abs(SizeY) > 10 Then MouseMoved = True
            Gr.ScaleTransform(DrawScale, DrawScale)
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' On release after a real drag, it moves the offset so the centre of the band becomes the
    ''' window centre. It then scales up so the whole band fits the window and redraws.
    ''' </summary>
    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        'Recalc Zoom DrawScale
        If SizeX <> 0 And SizeY <> 0 And MouseMoved = True Then
            'Sets Zoom Values and Fits Values to Screen
            Dim WidthDraw, HeightDraw As Single
            Dim OffsetW, OffsetH, SelectW, SelectH As Integer
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            ' These locals hide the fields of the same name. The field values are reached through
            ' Me.
            OffsetW = WindowW / 2
            OffsetH = WindowH / 2
            SelectW = StartZoomX + CInt(SizeX / 2)
            SelectH = StartZoomY + CInt(SizeY / 2)
            ' The pixel distance is divided by the old DrawScale to turn it into an offset change.
            ' This must happen before DrawScale is updated below.
            Me.OffsetW = Me.OffsetW + CInt((OffsetW - SelectW) / DrawScale)
            Me.OffsetH = Me.OffsetH + CInt((OffsetH - SelectH) / DrawScale)
            WidthDraw = Math.Abs(WindowW / SizeX)
            HeightDraw = Math.Abs(WindowH / SizeY)
            ' The smaller ratio is used so both band dimensions fit. For example, an 800x600
            ' window and a 200x100 band give ratios 4 and 6, so DrawScale is multiplied by 4.
            If WidthDraw < HeightDraw Then
                DrawScale = DrawScale * WidthDraw
            Else
                DrawScale = DrawScale * HeightDraw
            End If
            'Redraw Screen
            ResetOrigin()
        End If
        ' Zooming and MouseMoved are cleared on every release, and DrawObject removes any band
        ' left on screen.
        Zooming = False
        MouseMoved = False
        'Will delete zoom box if there is one
        DrawObject()
    End Sub

    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
        'Mouse off screen reset Mouse position
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub

    ''' <summary>
    ''' Maps PageUp/NumPad9 to zoom in and PageDown/NumPad3 to zoom out. NumPad4/6/8/2 pan,
    ''' Home/NumPad7 go home, Insert/NumPad0 centre, and Escape redraws to clear a band. Every key
    ''' press ends any rubber band.
    ''' </summary>
    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        'Use Key Board Instructions

        'Zoom and view directives
        If e.KeyCode = Keys.PageUp Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.NumPad9 Then 'Zoom In Mouse Co-ord
            ZoomIn()
        ElseIf e.KeyCode = Keys.PageDown Then   'Zoom Out Mouse Co-ord
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad3 Then   'Zoom Out Mouse Co-ord
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad4 Then   'Pan Left
            PanLeft()
        ElseIf e.KeyCode = Keys.NumPad6 Then   'Pan Right
            PanRight()
        ElseIf e.KeyCode = Keys.NumPad8 Then   'Pan UP
            PanUp()
        ElseIf e.KeyCode = Keys.NumPad2 Then   'Pan Down
            PanDown()
        ElseIf e.KeyCode = Keys.Home Then   'View default zoom and offset
            Home()
        ElseIf e.KeyCode = Keys.NumPad7 Then   'Home
            Home()
        ElseIf e.KeyCode = Keys.Insert Then   'Centre Drawing to Screen
            Center()
        ElseIf e.KeyCode = Keys.NumPad0 Then   'Centre Drawing to Screen
            Center()

            'Cancel button
        ElseIf e.KeyCode = Keys.Escape Then
            DrawObject()
            Refresh()
        End If

        'Disable Zoom or rubberband
        Zooming = False
    End Sub

    ''' <summary>
    ''' Restores the home offsets, re-initialises the view, recomputes the origin and redraws, in
    ''' that order. It then gives the viewer focus.
    ''' </summary>
    Public Sub Home()
        'Resets view to home position
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()   'Ensures keyboard events get trapped
    End Sub

    Public Sub ZoomIn()
        ' The offset moves by the mouse's distance from the window centre, divided by the scale
        ' before the step, so the view shifts toward the mouse point.
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        ' For example, WindowW = 800, MouseX = 600 and DrawScale = 0.5 give (400 - 600) / 0.5 =
        ' -400 added to OffsetW. The scale then steps to 0.625.
        DrawScale = DrawScale * 1.25
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()   'Ensures keyboard events get trapped
    End Sub

End Class
