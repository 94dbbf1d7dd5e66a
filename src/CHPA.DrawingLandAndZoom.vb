Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

    'CHPA specific variables

    'draw object variables

    'zoom into drawing variables

    Sub DrawLandFandV()
        'Draws Land of Foot in Source file using FandV PackageType format
        'Land is completely defined by StartW,StartH,PadX,PadY calculated in ReadPackageData
        Dim GrBrush As New SolidBrush(grLand)

        'calculate font size
        Dim FontSize As Int32
        ' The font size follows the pad width, with a floor of 5.
        FontSize = PadX
        If FontSize < 5 Then FontSize = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", FontSize)

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grLand)
        Dim TextBrush As New SolidBrush(grText)
        Dim PinNbr, TextHt, TextWdth As Int32
        Dim TextSize As SizeF
        For PinNbr = 1 To CHPACalc.PinsTotal
            ' Pad locations are multiplied by 100 to get drawing units. H is negated because
            ' screen H grows downward.
            StartW = OriginW + 100 * CHPACalc.PadLocation(0, PinNbr)
            StartH = OriginH + 100 * -CHPACalc.PadLocation(1, PinNbr)

            'Draw Specific Pad
            If CHPACalc.PinLayoutType = "2X" And (PinNbr = 1 Or PinNbr = CHPACalc.PinsTotal Or PinNbr = CHPACalc.PinsB Or PinNbr = CHPACalc.PinsB + 1) Then
                ' In the "2X" layout the four end pins (1, PinsB, PinsB+1 and the last) are drawn
                ' with width PadX2 instead of PadX.
                Pn.Width = PadX2
                Gr.DrawLine(Pn, CType(StartW - HalfPadY, Int32), CType(StartH, Int32), CType(StartW + HalfPadY, Int32), CType(StartH, Int32))
            Else
                'Draw an orthogonal lead
                If CHPACalc.PadRotation(PinNbr) = 0 Then
                    Pn.Width = PadX
                    Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
                Else
                    Pn.Width = PadX2
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY2, StartW, StartH + HalfPadY2)
                End If
            End If
            'Draw the Pin number
            If DrawPinNumbers And CHPACalc.DrawPinNumber(PinNbr) Then
                TextStr = PinNbr.ToString("0")
                TextSize = Gr.MeasureString(TextStr, TextFont)
                ' Half the measured size is subtracted so the number is centred on the pad.
                TextWdth = CInt(TextSize.Width / 2)
                TextHt = CInt(TextSize.Height / 2)
                Gr.DrawString(TextStr, TextFont, TextBrush, StartW - TextWdth, StartH - TextHt)
            End If
        Next PinNbr
        TextBrush.Dispose()
        GrBrush.Dispose()

        ' Dimensions are drawn only when the land is on top. Every DrawDimensH and DrawDimensV
        ' call reads the shared fields set just before it, so each block must set every field that
        ' call uses. A field left unset keeps the previous dimension's value.
        If DrawDimens = True And LandIsTop = True Then

            'if dimens are on and PadHE displayed - draw dimenson and extension lines X1,X2
            StartW = OriginPad1AW - 20
            StartH = OriginPadnAH
            EndWFit = StartW
            EndHFit = StartH + PadX
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "X1"
            DrawDimensV()

            ' Pitch E is shown only with more than one row. With exactly two rows its dimension
            ' line sits 80 units further out than X1's.
            If PinCountH > 1 Then 'Draw Pad spacer - Dim E

                StartW = OriginPad1AW - 20
                StartH = OriginPad1AH + HalfPadX + drawPitch
                EndWFit = StartW
                EndHFit = OriginPad1AH + HalfPadX
                EndHExtend = EndHFit - 40
                If PinCountH > 2 Then
                    AlignTo = OriginCYVW - 60
                Else
                    AlignTo = OriginCYVW - 140
                End If
                Offset = 0
                TextStr = "E"
                DrawDimensV()
            End If

            EndHExtend = EndHFit - 40
            ' When columns are present, the five dimensions C1, C2, X2, Y1 and Y2 are drawn;
            ' otherwise only C1 and Y1.
            If PinCountW > 0 Then

                'if dimens are on and PadHE displayed - draw dimenson and extension lines
                'VerticalLine - Left Side: C1
                StartW = OriginPad1AW + HalfPadY
                StartH = OriginPad1AH - 20
                EndWFit = OriginPadnAW + HalfPadY
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 140
                TextStr = "C1"
                DrawDimensH()

                'Vertical - Top:  C2
                StartW = OriginPadnBW + PadX2 + 20
                StartH = OriginPad1BH + HalfPadY2
                EndWFit = StartW
                EndHFit = OriginPadnBH + HalfPadY2
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYVW + CYVW + 140
                Offset = 1
                TextStr = "C2"
                DrawDimensV()

                'Horizontal - Right: X2
                StartW = OriginPadnBW + PadX2
                StartH = OriginPad1BH + PadY2 + 20
                EndWFit = OriginPadnBW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "X2"
                DrawDimensH()

                'Horizontal - Top:  Y1
                StartW = OriginPad1AW + PadY
                StartH = OriginPad1AH - 20
                EndWFit = OriginPad1AW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 60
                TextStr = "Y1"
                DrawDimensH()

                'Vertical -Right: Y2
                StartW = OriginPad1BW + PadX2 + 20
                StartH = OriginPad1BH
                EndWFit = StartW
                EndHFit = OriginPad1BH + PadY2
                EndHExtend = OriginCYVH + CYVH + 60
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "Y2"
                DrawDimensV()
            Else 'If DrawDimens And ZeroPinHD

                'if dimens are on and PadHE displayed - draw dimenson and extension lines 
                'VerticalLine: HD1
                StartW = OriginPad1AW + HalfPadY
                StartH = OriginPad1AH - 20
                EndWFit = OriginPadnAW + HalfPadY
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 60
                TextStr = "C1"
                DrawDimensH()

                'HorizontalLine: HE1
                StartW = OriginPad1AW
                StartH = OriginPadnAH + PadX + 20
                EndWFit = OriginPad1AW + PadY
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "Y1"
                DrawDimensH()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Pads are drawn as in DrawLandFandV but with a fixed 48-point font. Dimensions here are drawn
    ''' whenever DrawDimens is set, regardless of LandIsTop.
    ''' </summary>
    Sub DrawLandX()
        'Draws Land of Foot in Source file using simple "X1" PackageType format
        'Land is completely defined PadX,PadY calculated in ReadPackageData
        'Calculate Pad Locations on page
        Dim GrBrush As New SolidBrush(grLand)
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 48, FontStyle.Regular)
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grLand)
        Dim TextBrush As New SolidBrush(grText)

        'draw pads
        Dim PinNbr, TextHt, TextWdth As Int32
        Dim TextSize As SizeF
        For PinNbr = 1 To CHPACalc.PinsTotal
            StartW = OriginW + 100 * CHPACalc.PadLocation(0, PinNbr)
            StartH = OriginH + 100 * -CHPACalc.PadLocation(1, PinNbr)
            TextStr = PinNbr.ToString("0")
            TextSize = Gr.MeasureString(TextStr, TextFont)
            TextWdth = CInt(TextSize.Width / 2)
            TextHt = CInt(TextSize.Height / 2)

            'Draw Specific Pad
            If CHPACalc.PinLayoutType = "2X" And (PinNbr = 1 Or PinNbr = CHPACalc.PinsTotal Or PinNbr = CHPACalc.PinsB Or PinNbr = CHPACalc.PinsB + 1) Then
                Pn.Width = PadX2
                Gr.DrawLine(Pn, CType(StartW - HalfPadY, Int32), CType(StartH, Int32), CType(StartW + HalfPadY, Int32), CType(StartH, Int32))
            Else
                'Draw an orthogonal lead
                If CHPACalc.PadRotation(PinNbr) = 0 Then
                    Pn.Width = PadX
                    Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
                Else
                    Pn.Width = PadX2
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY2, StartW, StartH + HalfPadY2)
                End If
            End If
            'Draw the Pin number
            If DrawPinNumbers And CHPACalc.DrawPinNumber(PinNbr) Then Gr.DrawString(TextStr, TextFont, TextBrush, StartW - TextWdth, StartH - TextHt)
        Next PinNbr
        TextBrush.Dispose()
        GrBrush.Dispose()

        If DrawDimens Then
            'draw Horizontal Dimension for Pad HC1
            StartW = OriginPad1AW + HalfPadY
            ' Placed 20 units above pin1A's pad, measured from its location rather than from
            ' OriginPad1AH.
            StartH = OriginH - CHPACalc.PadLocation(1, CHPACalc.pin1A) * 100 - HalfPadX2 - 20
            EndWFit = OriginPadnAW + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "C1"
            DrawDimensH()

            'draw Vertical Dimension for Pad HY1
            StartW = OriginPad1AW
            StartH = OriginPadnAH + PadX2 + 20
            EndWFit = OriginPad1AW + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "Y1"
            DrawDimensH()

            'draw Horizontal Dimension for Pad HY2 and E1
            If PinCountH < 4 Then
                StartW = OriginPadnAW + PadY + 20
                StartH = OriginH - CHPACalc.PadLocation(1, CHPACalc.pin1A) * 100
                EndWFit = StartW
                EndHFit = OriginH - CHPACalc.PadLocation(1, CHPACalc.PinsB) * 100
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "E"
                DrawDimensV()
            Else
                StartW = OriginPadnAW + PadY + 20
                StartH = OriginPad1AH + drawPitch + HalfPadX
                EndWFit = StartW
                EndHFit = StartH + drawPitch
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "E"
                DrawDimensV()
            End If

            'draw Vertical Dimension for Pad HX1 and HX2
            If PinCountH > 2 Then
                StartW = OriginPad1AW - 20
                StartH = OriginPad1AH + drawPitch + PadX
                EndWFit = StartW
                EndHFit = StartH - PadX
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "X1"
                DrawDimensV()

                StartW = OriginPad1AW - 20
                StartH = OriginPadnAH
                EndWFit = StartW
                EndHFit = StartH + PadX2
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "X2"
                DrawDimensV()
            Else
                StartW = OriginPad1AW - 20
                StartH = OriginPadnAH
                EndWFit = StartW
                EndHFit = StartH + PadX2
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "X1"
                DrawDimensV()
            End If
        End If
    End Sub

    Sub DrawGrid()

        ' This undoes the DrawScale scaling so grid dots are placed and sized in pixels. The call
        ' just before End Sub puts the scaling back.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        'calculate grid factors
        Dim WindowW As Int32 = PictureBoxViewer.Width
        Dim WindowH As Int32 = PictureBoxViewer.Height
        Dim OriginX As Int32
        Dim OriginY As Int32
        OriginX = OriginW * DrawScale
        OriginY = OriginH * DrawScale

        'calculate actual grid size and relate spacing to this
        Dim GridSpacing, GridSize As Int32
        Dim GridBrush As New SolidBrush(grGrid)
        ' This is the number of drawing units covered by 50 pixels. For example, DrawScale 0.2
        ' gives 250, which picks a spacing of 200.
        GridSize = 50 / DrawScale

        'do not draw grid if too small
        If GridSize > 2000 Then
            Gr.ScaleTransform(DrawScale, DrawScale)
            GridBrush.Dispose()
            Exit Sub
        End If

        If GridSize > 1000 Then
            GridSpacing = 1000
        ElseIf GridSize > 500 Then
            GridSpacing = 500
        ElseIf GridSize > 200 Then
            GridSpacing = 200
        ElseIf GridSize > 100 Then
            GridSpacing = 100
        Else
            GridSpacing = 50
        End If
        ' The label shows the spacing in pad-location units, because positions are multiplied by
        ' 100 when drawn, so 200 shows as 2.00.
        txtGrid.Text = (GridSpacing / 100).ToString("#.00")

        'Calculate scaleGridSpacing to size object being drawn
        GridSpacing = GridSpacing * DrawScale

        'Draw array of rectangles vertically from center
        Dim ix, iy As Int32
        ' GridSpacing is now in pixels. With the caps above it is at least about 25, so each loop
        ' advances. Dots start at the origin and step outward so they stay aligned with it
        ' whatever the pan. The right and down passes start one step out so the origin row and
        ' column are drawn only once.
        iy = OriginY
        Do Until iy <= 0

            'Draw from center to the left
            ix = OriginX
            Do Until ix <= 0
                Gr.FillRectangle(GridBrush, ix, iy, 1, 1)
                ix = ix - GridSpacing
            Loop

            'Draw from center to the right
            ix = OriginX + GridSpacing
            Do Until ix >= WindowW
                Gr.FillRectangle(GridBrush, ix, iy, 1, 1)
                ix = ix + GridSpacing
            Loop
            iy = iy - GridSpacing
        Loop

        'Draw array of rectangles from center - down
        iy = OriginY + GridSpacing
        Do Until iy >= WindowH

            'Draw from center to the left
            ix = OriginX
            Do Until ix <= 0
                Gr.FillRectangle(GridBrush, ix, iy, 1, 1)
                ix = ix - GridSpacing
            Loop

            'Draw from center to the right
            ix = OriginX + GridSpacing
            Do Until ix >= WindowW
                Gr.FillRectangle(GridBrush, ix, iy, 1, 1)
                ix = ix + GridSpacing
            Loop
            iy = iy + GridSpacing
        Loop
        Gr.ScaleTransform(DrawScale, DrawScale)
        GridBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a horizontal dimension at height AlignTo between StartW and EndWFit. It reads StartW,
    ''' StartH, EndWFit, EndHFit, EndWExtend, AlignTo and TextStr from fields, and does nothing
    ''' unless DrawDimens is set.
    ''' </summary>
    Sub DrawDimensH()
        If DrawDimens = True Then
            Dim TextSize As SizeF
            Dim TextHt As Int32
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New SolidBrush(grText)
            Dim StartHorW = CInt(StartW)
            Dim EndHorW = CInt(EndWFit)
            Dim TextOffset, TextHorW, TextHorH, TextHorWE, DrawOffsetHD, DimArrow, ExtLineW As Int32

            TextSize = Gr.MeasureString(TextStr, TextFont)
            TextHorWE = TextSize.Width
            TextOffset = CInt((0.5 * TextHorWE - 5))
            ' Each half-line stops 20 units short of the text on its side.
            DimArrow = CInt((0.5 * TextHorWE + 20))
            TextHt = CInt((AlignTo - (TextSize.Height / 2)))

            'draw Extension Lines
            DrawExtensionH()
            ExtLineW = EndWExtend + 10
            ' This orders the span so StartHorW is the left end. For a leftward dimension, the
            ' side text is placed to end 10 units before EndWExtend instead of starting 10 units
            ' past it.
            If StartW > EndWFit Then
                StartHorW = CInt(EndWFit)
                EndHorW = CInt(StartW)
                ExtLineW = EndWExtend - TextHorWE - 10
            End If

            ' This is positive when the span is more than 100 units wider than the text. A
            ' 300-unit span with 60-unit text gives 140, so the line is split around centred text.
            ' Otherwise one line runs to EndWExtend with the text beside it.
            DrawOffsetHD = EndHorW - StartHorW - (TextHorWE + 100)

            'draw 2 small lines and text
            If DrawOffsetHD > 0 Then
                TextHorW = CInt((StartW + 0.5 * (EndWFit - StartW)))
                Gr.DrawLine(Pn, CType(StartHorW, Int32), AlignTo, TextHorW - DimArrow, AlignTo)
                Gr.DrawLine(Pn, CType(EndHorW, Int32), AlignTo, TextHorW + DimArrow, AlignTo)
                Gr.DrawString(TextStr, TextFont, TextBrush, TextHorW - TextOffset, TextHt)
                TextBrush.Dispose()
                Exit Sub
            End If

            'draw one large line and text Draw in corner the perpendicular text offset line
            Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
            Gr.DrawString(TextStr, TextFont, TextBrush, ExtLineW, TextHt)
            TextBrush.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Extension lines run from the two measured points to 20 units past the dimension line. The
    ''' two short diagonals are 20-unit tick marks at each end.
    ''' </summary>
    Sub DrawExtensionH()
        Dim Scale As Int32 = 20
        If AlignTo < StartH Then Scale = -20
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + Scale)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + Scale)
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
    End Sub

    ''' <summary>
    ''' This is the vertical counterpart of DrawDimensH, with the dimension line at W = AlignTo.
    ''' Offset 0 bends the leader and places the text to the left; any other value puts them to the
    ''' right.
    ''' </summary>
    Sub DrawDimensV()
        If DrawDimens = True Then
            Dim TextSize As SizeF
            Dim TextVerH As Int32
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New SolidBrush(grText)

            Dim StartVerH As Int32 = CInt(StartH)
            Dim EndVerH As Int32 = CInt(EndHFit)
            Dim TextVerW, TextVerHL, TextVerWL, DrawOffsetVD, TextOffset, HalfTextVerWL, DimArrow As Int32

            TextSize = Gr.MeasureString(TextStr, TextFont)
            TextVerWL = CType(TextSize.Width, Int32)
            HalfTextVerWL = CInt((0.5 * TextVerWL - 5))
            TextVerHL = CType(TextSize.Height, Int32)
            TextOffset = CInt((0.5 * TextVerHL))
            DimArrow = CInt((0.5 * TextVerHL + 20))

            'draw Extension Lines
            DrawExtensionV()

            'Draw Dimension Line with pointers and center text or just on the side
            If StartH > EndHFit Then
                StartVerH = CInt(EndHFit)
                EndVerH = CInt(StartH)
            End If
            ' This follows the same rule as DrawDimensH but uses the text height. A 300-unit span
            ' with 50-unit text leaves 150, so the text is centred between two arrows.
            DrawOffsetVD = EndVerH - StartVerH - (TextVerHL + 100)

            If DrawOffsetVD > 0 Then
                TextVerH = CInt(StartH + 0.5 * (EndHFit - StartH))
                Gr.DrawLine(Pn, AlignTo, StartVerH, AlignTo, TextVerH - DimArrow)
                Gr.DrawLine(Pn, AlignTo, EndVerH, AlignTo, TextVerH + DimArrow)
                Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - HalfTextVerWL, TextVerH - TextOffset)
            Else
                ' When the span is too short to split, one line runs from StartH to EndHExtend,
                ' followed by a 40-unit leader.
                Dim DimLine(2) As Point
                If Offset = 0 Then
                    DimLine(0) = New Point(AlignTo, CType(StartH, Int32))
                    DimLine(1) = New Point(AlignTo, EndHExtend)
                    DimLine(2) = New Point(AlignTo - 40, EndHExtend)
                    Gr.DrawLines(Pn, DimLine)
                    Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - 60 - TextVerWL, EndHExtend - TextOffset)
                Else
                    DimLine(0) = New Point(AlignTo, CType(StartH, Int32))
                    DimLine(1) = New Point(AlignTo, EndHExtend)
                    DimLine(2) = New Point(AlignTo + 40, EndHExtend)
                    Gr.DrawLines(Pn, DimLine)
                    Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo + 60, EndHExtend - TextOffset)
                End If
            End If
            TextBrush.Dispose()
        End If
    End Sub

    Sub DrawExtensionV()
        Dim Scale As Int32 = 20
        If AlignTo < StartW Then Scale = -20
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + Scale, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + Scale, EndHFit)
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
    End Sub

    ''' <summary>
    ''' Refits the view on every resize, but only once the box is over 200 by 200 and EnableResize
    ''' is set.
    ''' </summary>
    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Resize Picture box to fill window. This module is created as a workaround to a known Picturebox feature in which the actual window is larger than needed. The Picturebox Window ignores the Right anchor when in UserControl mode, thus this "form resize" embedded code fixes this.
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then Home()

    End Sub

    ''' <summary>
    ''' Only the left button starts a zoom box. A second press while zooming keeps the first corner,
    ''' and any other button cancels the zoom.
    ''' </summary>
    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
        'Initiate mouse zooming by locatiog first corner of zoom window
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Zooming = False Then
                Zooming = True
                MouseMoved = False
                StartZoomX = e.X
                StartZoomY = e.Y
            End If
        Else
            Zooming = False
        End If
    End Sub

    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        'If initiated by origin, will continuously update zoom window until finished
        MouseX = e.X
        MouseY = e.Y
        If Zooming = True Then
            ' This ends the box if the left button is no longer held, in case MouseUp was lost.
            ' The current move still draws.
            If MouseButtons <> System.Windows.Forms.MouseButtons.Left Then
                'Terminate incase mouse up is not recognized
                Zooming = False
                MouseMoved = False
            End If
            ' The whole drawing is redrawn on each move so the previous box is erased. The box is
            ' then drawn with scaling removed, because mouse positions are in pixels.
            DrawObject()
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(Color.White)
            Pn.Width = 1
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY

            'Create Rectangle swapping sides to avoid error generated by a reverse slant line
            If SizeX < 0 And SizeY < 0 Then 'reverse both directions
                ' The corner is moved to the smaller X and Y so the width and height passed to
                ' DrawRectangle stay positive.
                Gr.DrawRectangle(Pn, e.X, e.Y, -SizeX, -SizeY)
            ElseIf SizeX < 0 Then 'reverse X
                Gr.DrawRectangle(Pn, e.X, StartZoomY, -SizeX, SizeY)
            ElseIf SizeY < 0 Then 'Reverse Y
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, -SizeY)
            Else 'normal YX direction
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If
            If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then MouseMoved = True
            Gr.ScaleTransform(DrawScale, DrawScale)
            Refresh()
        End If
    End Sub

    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        'Action is taken if mouse up was followed by mouse motion
        If SizeX <> 0 And SizeY <> 0 And MouseMoved = True Then

            'Calculate center of viewer writing space
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            Dim WindowCenterW As Int32 = WindowW / 2
            Dim WindowCenterH As Int32 = WindowH / 2
            ' This works for drags in any direction because SizeX and SizeY stay signed. For
            ' example, a start of 300 with SizeX -100 gives a centre of 250.
            Dim ZoomCenterW As Int32 = StartZoomX + SizeX / 2
            Dim ZoomCenterH As Int32 = StartZoomY + SizeY / 2

            'Set new offset to center of Zoom Window
            OffsetW = OffsetW + CInt(WindowCenterW - ZoomCenterW) / DrawScale
            OffsetH = OffsetH + CInt(WindowCenterH - ZoomCenterH) / DrawScale

            'Set scale so that drawing fits into a window
            Dim ScaleH As Single = CSng(Math.Abs(WindowW / SizeX))
            Dim ScaleW As Single = CSng(Math.Abs(WindowH / SizeY))

            If ScaleW < ScaleH Then
                DrawScale = DrawScale * ScaleW
            Else
                DrawScale = DrawScale * ScaleH
            End If

            'Draw New Zoomed Picture
            ResetOrigin()
        End If
        Zooming = False
        MouseMoved = False
        DrawObject()
    End Sub

    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
        'If mouse is ouside the Picturebox, don't zoom toward the mouse but to the center
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub

    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        If e.KeyCode = Keys.PageUp Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.NumPad9 Then  'zoom in with numpad
            ZoomIn()
        ElseIf e.KeyCode = Keys.PageDown Then
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad3 Then  'Zoom out with numpad
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad4 Then  'pan left
            PanLeft()
        ElseIf e.KeyCode = Keys.NumPad6 Then  'pan right
            PanRight()
        ElseIf e.KeyCode = Keys.NumPad8 Then  'pan up
            PanUp()
        ElseIf e.KeyCode = Keys.NumPad2 Then  'pan down
            PanDown()
        ElseIf e.KeyCode = Keys.Home Then  'Home - fit to window
            Home()
        ElseIf e.KeyCode = Keys.NumPad7 Then  'Return to Home
            Home()
        ElseIf e.KeyCode = Keys.Insert Then  'Center to where the mouse was 
            Center()
        ElseIf e.KeyCode = Keys.NumPad0 Then  'Center to where it was 
            Center()
        ElseIf e.KeyCode = Keys.Escape Then  'Abort zoom window
            DrawObject()
            Refresh()
        End If
        ' Any key cancels a zoom box in progress. Escape also redraws to erase it.
        Zooming = False
    End Sub

#Region "Zoom Pan and Error Checks"

    ''' <summary>
    ''' Restores the home offsets. Select returns keyboard focus to the picture box so KeyDown keeps
    ''' arriving.
    ''' </summary>
    Public Sub Home()
        'Redraws picture to the default view and center
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub ZoomIn()
        'Scales image by 125%
        ' Shifts the view by the mouse's distance from the window centre, divided by the scale
        ' before the zoom step to give drawing units, so zooming heads toward the mouse; after
        ' MouseLeave that distance is zero. WindowW and WindowH are the stored fields, not the box
        ' size read here. One zoom in followed by one zoom out leaves 1.25 x 0.75 = 0.9375 of the
        ' scale.
        OffsetH = OffsetH + (CInt(WindowH / 2) - MouseY) / DrawScale  'zoom into center of window
        OffsetW = OffsetW + (CInt(WindowW / 2) - MouseX) / DrawScale
        DrawScale = DrawScale * 1.25
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub ZoomOut()
        'Scales image by 75%
        OffsetH = OffsetH + (CInt(WindowH / 2) - MouseY) / DrawScale
        OffsetW = OffsetW + (CInt(WindowW / 2) - MouseX) / DrawScale
        DrawScale = DrawScale * 0.75
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' The step is a quarter of the window converted by DrawScale. For example, a 600-pixel window
    ''' at DrawScale 0.5 moves 300.
    ''' </summary>
    Public Sub PanUp()
        'Pans up by 25% of current window
        OffsetH = OffsetH + 0.25 * (WindowH / DrawScale)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanDown()
        'Pans down by 25% of current window
        OffsetH = OffsetH - 0.25 * (WindowH / DrawScale)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanLeft()
        'Pans left by 25% of current window
        OffsetW = OffsetW + 0.25 * (WindowW / DrawScale)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanRight()
        'Pans right by 25% of current window
        OffsetW = OffsetW - 0.25 * (WindowW / DrawScale)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' Unlike ZoomIn, this reads the box size now. The pixel distance is divided by DrawScale, as
    ''' in FinishZoom.
    ''' </summary>
    Public Sub Center()
        'Centers view on the last mouse position
        Dim HalfX As Int32 = PictureBoxViewer.Width / 2
        Dim HalfY As Int32 = PictureBoxViewer.Height / 2
        OffsetW = OffsetW + (HalfX - MouseX) / DrawScale
        OffsetH = OffsetH + (HalfY - MouseY) / DrawScale
        ResetOrigin()
        DrawObject()
    End Sub

#End Region

#Region "Context Menu Event Handlers"

    Private Sub MenuItemHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
        Home()
    End Sub

    Private Sub MenuItemZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
        ZoomIn()
    End Sub

    Private Sub MenuItemZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
        ZoomOut()
    End Sub

    Private Sub MenuItemPanUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
        PanUp()
    End Sub

    Private Sub MenuItemPanDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
        PanDown()
    End Sub

    Private Sub MenuItemPanLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
        PanLeft()
    End Sub

    Private Sub MenuItemPanRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
        PanRight()
    End Sub

#End Region
End Class
