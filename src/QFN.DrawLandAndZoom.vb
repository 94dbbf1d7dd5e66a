' Renders a footprint preview on the shared Graphics Gr, including the silk outline, courtyard,
' calculated lands with pin numbers, a dot grid and labelled dimension lines, and handles the
' mouse, keyboard and menu commands that zoom and pan that view. Dimensions work through shared
' fields: a caller sets StartW/StartH, EndWFit/EndHFit, the matching extend end, AlignTo, Offset
' and TextStr, then calls DrawDimensH or DrawDimensV, which read them and draw the extension lines
' through DrawExtensionH/V. The pen Pn and font TextFont are also shared, and each routine
' disposes the previous object and makes its own. View commands change OffsetW/OffsetH and
' DrawScale, then call ResetOrigin and DrawObject to repaint.
Imports ELMEDEX.ModuleQuadCalc
Partial Public Class QFN
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws the silk outline around the origin, a pin-1 marker dot, and, when enabled, the R1
    ''' width and R2 height dimensions.
    ''' </summary>
    Public Sub DrawSilkStd()
        Dim BrushDotB As System.Drawing.SolidBrush
        Dim PointArray(2) As Point

        ' Pn is shared with every other drawing routine, so the old pen is released before a new
        ' one is made.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grSilk)
        Pn.Width = 20
        ' With 8 segments the outline is four L-shaped corner pieces of three points each, and
        ' each arm stops 20 units short of the outermost pad edge, so the silk is open where the
        ' pad rows lie. Any other segment count draws one closed rectangle.
        If QuadCalc.NumberOfSegments = 8 Then
            PointArray(0) = New Point(OriginPad1BW - 20, OriginH - HalfSilkH)
            PointArray(1) = New Point(OriginW - HalfSilkW, OriginH - HalfSilkH)
            PointArray(2) = New Point(OriginW - HalfSilkW, OriginPad1AH - 20)
            Gr.DrawLines(Pn, PointArray)
            PointArray(0) = New Point(OriginPadnBW + PadX + 20, OriginH - HalfSilkH)
            PointArray(1) = New Point(OriginW + HalfSilkW, OriginH - HalfSilkH)
            PointArray(2) = New Point(OriginW + HalfSilkW, OriginPad1AH - 20)
            Gr.DrawLines(Pn, PointArray)
            PointArray(0) = New Point(OriginW + HalfSilkW, OriginPadnAH + PadX + 20)
            PointArray(1) = New Point(OriginW + HalfSilkW, OriginH + HalfSilkH)
            PointArray(2) = New Point(OriginPadnBW + PadX + 20, OriginH + HalfSilkH)
            Gr.DrawLines(Pn, PointArray)
            PointArray(0) = New Point(OriginPad1BW - 20, OriginH + HalfSilkH)
            PointArray(1) = New Point(OriginW - HalfSilkW, OriginH + HalfSilkH)
            PointArray(2) = New Point(OriginW - HalfSilkW, OriginPadnAH + PadX + 20)
            Gr.DrawLines(Pn, PointArray)
        Else
            Gr.DrawRectangle(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, SilkW, SilkH)
        End If
        BrushDotB = New System.Drawing.SolidBrush(grDot)
        ' The marker is a 50-unit dot placed 80 units left of the silk's left edge and just above
        ' the first pad row, so it sits outside the body beside pin 1.
        Gr.FillEllipse(BrushDotB, OriginW - HalfSilkW - 80, OriginPad1AH - 70, 50, 50)
        BrushDotB.Dispose()

        ' R1 is dimensioned below the courtyard and R2 to its right. Offset = 1 makes DrawDimensV
        ' put its fallback leader and text on the right side.
        If DrawDimens And SilkIsTop Then
            StartW = OriginW + HalfSilkW
            StartH = OriginH + HalfSilkH + 20
            EndWFit = OriginW - HalfSilkW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "R1"
            DrawDimensH()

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
    End Sub
    ''' <summary>
    ''' Draws a 50-unit cross at the origin and the courtyard rectangle, then the V1 width (above)
    ''' and V2 height (right) dimensions when enabled.
    ''' </summary>
    Public Sub DrawCYStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grCourtyard)
        Pn.Width = 5
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYVW, CYVH)
        If DrawDimens And CourtyardIsTop Then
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
            ' Offset = 0 sends the leader to the left if the span is too short for inline text.
            Offset = 0
            TextStr = "V2"
            DrawDimensV()
        End If
    End Sub
    ''' <summary>
    ''' Draws every land from QuadCalc's pad table, numbers the pins, adds the thermal tab if there
    ''' is one, and then places the C1, C2, X1, Y1, X2, Y2 and E dimensions.
    ''' </summary>
    Public Sub DrawCalculatedLand()
        Dim BrushDotA As System.Drawing.SolidBrush
        Dim strw, strh, i As Integer
        Dim fnt As Single
        Dim textSize As SizeF
        BrushDotA = New System.Drawing.SolidBrush(grLand)
        'set font
        fnt = PadX
        ' The font size follows the pad width so the numbers fit inside the pads, with a floor of
        ' 5 so narrow pads still get readable text.
        If fnt < 5 Then fnt = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New System.Drawing.Font("System", fnt, FontStyle.Regular)

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grLand)
        For i = 1 To QuadCalc.PinsTotal
            ' Pad locations are scaled by 100 into drawing units. H is subtracted because screen Y
            ' grows downward while the table's Y grows upward.
            StartW = OriginW + 100 * QuadCalc.PadLocation(0, i)
            StartH = OriginH - 100 * QuadCalc.PadLocation(1, i)

            'to draw padX = PadY and PadY = padX
            Pn.Width = PadX
            TextStr = i.ToString("0")
            textSize = Gr.MeasureString(TextStr, TextFont)
            ' Half the measured text size is kept so the number can be centred on the pad centre.
            strw = textSize.Width / 2
            strh = textSize.Height / 2
            ' A rectangular pad is one straight line PadY long drawn with a pen PadX wide, which
            ' gives a PadY by PadX bar. A nonzero rotation turns the bar vertical.
            If QuadCalc.txtPadShape = "R" Then
                If QuadCalc.PadRotation(i) = 0 Then
                    Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
                Else
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY, StartW, StartH + HalfPadY)
                End If
            Else
                ' A rounded pad is built from two PadX-diameter circles at the ends plus a
                ' PadX-wide line joining their centres. For example, with PadY 60 and PadX 20 the
                ' circles' centres lie 20 units either side of the pad centre and the line spans
                ' those 40 units.
                If QuadCalc.PadRotation(i) = 0 Then 'NOT 90deg rotation
                    Gr.FillEllipse(BrushDotA, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
                    Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
                    Gr.FillEllipse(BrushDotA, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
                Else '90deg rotation
                    Gr.FillEllipse(BrushDotA, StartW - HalfPadX, StartH - HalfPadY, PadX, PadX)
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY + HalfPadX, StartW, StartH + HalfPadY - HalfPadX)
                    Gr.FillEllipse(BrushDotA, StartW - HalfPadX, StartH + HalfPadY - PadX, PadX, PadX)
                End If
            End If
            If DrawPinNumbers And QuadCalc.DrawPinNumber(i) Then
                Using BrushText As New System.Drawing.SolidBrush(grText)
                    Gr.DrawString(TextStr, TextFont, BrushText, StartW - strw, StartH - strh)
                End Using
            End If
        Next
        If QuadCalc.ThermalTab Then
            Gr.FillRectangle(BrushDotA, OriginW - HalfTabPadW, OriginH - HalfTabPadH, TabPadW, TabPadH)
            If DrawPinNumbers Then
                ' The tab is numbered one past the last pin. Unlike the pads, it ignores the
                ' per-pin DrawPinNumber flag.
                TextStr = (QuadCalc.PinsTotal + 1).ToString("0")
                textSize = Gr.MeasureString(TextStr, TextFont)
                strw = textSize.Width / 2
                strh = textSize.Height / 2
                Using BrushText As New System.Drawing.SolidBrush(grText)
                    Gr.DrawString(TextStr, TextFont, BrushText, OriginW - strw, OriginH - strh)
                End Using
            End If
        End If
        BrushDotA.Dispose()

        ' C1 spans the first and last pad centres of the top row, and C2 spans the left row. X1
        ' gives the pad width and Y1 the pad length, each on one pad.
        If DrawDimens And LandIsTop Then
            'land and silk dimensions
            StartW = OriginPad1AW + HalfPadY
            StartH = OriginPad1AH - 20
            EndWFit = OriginPadnAW + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 140
            TextStr = "C1"
            DrawDimensH()

            StartW = OriginPad1BW - 20
            StartH = OriginPadnBH + HalfPadY
            EndWFit = StartW
            EndHFit = OriginPad1BH + HalfPadY
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 180
            Offset = 0
            TextStr = "C2"
            DrawDimensV()

            StartW = OriginPad1BW + PadX
            StartH = OriginH + HalfCW + HalfPadY
            EndWFit = OriginPad1BW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "X1"
            DrawDimensH()

            StartW = OriginPadnBW + PadX + 20
            StartH = OriginH + HalfCW - HalfPadY
            EndWFit = StartW
            EndHFit = OriginH + HalfCW + HalfPadY
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 1
            TextStr = "Y1"
            DrawDimensV()

            If CheckBoxTab.Checked Then
                ' The tab dimensions need the checkbox set and both half-sizes positive, so a
                ' zero-size tab gets no X2/Y2.
                If HalfTabPadW > 0 And HalfTabPadH > 0 Then
                    StartW = OriginW - HalfTabPadW
                    StartH = OriginH - HalfTabPadH - 20
                    EndWFit = OriginW + HalfTabPadW
                    EndWExtend = OriginCYVW + CYVW + 40
                    EndHFit = StartH
                    AlignTo = OriginCYVH - 60
                    TextStr = "X2"
                    DrawDimensH()


                    StartW = OriginW - HalfTabPadW - 20
                    StartH = OriginH + HalfTabPadH
                    EndWFit = StartW
                    EndHFit = OriginH - HalfTabPadH
                    EndHExtend = OriginPadnBH - 40
                    AlignTo = OriginCYVW - 80
                    Offset = 0
                    TextStr = "Y2"
                    DrawDimensV()
                End If
            End If

            ' E is the pitch between two adjacent pads, measured from the first pad edge down by
            ' drawPitch. A single pin per side has no pitch to show.
            If PinCountW > 1 Then
                StartW = OriginPadnAW + PadY + 20
                StartH = OriginPad1AH + HalfPadX + drawPitch
                EndWFit = StartW
                EndHFit = OriginPad1AH + HalfPadX
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "E"
                DrawDimensV()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Draws a dot grid in screen pixels, anchored at the drawing origin, with a pitch rounded to a
    ''' standard step so the dots stay readable at any zoom.
    ''' </summary>
    Public Sub DrawGrid()
        Dim GridPitch As Integer
        Dim GridAnchorX As Integer
        Dim GridAnchorY As Integer
        Dim CurrentW, CurrentH As Integer
        Dim GridMaxW, GridMaxH As Integer
        Dim BrushDotG As System.Drawing.SolidBrush

        ' The scale is undone so the grid works in pixels. Every exit path must reapply DrawScale,
        ' or later drawing would come out at the wrong size.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        GridMaxW = PictureBoxViewer.Width
        GridMaxH = PictureBoxViewer.Height
        GridAnchorX = OriginW * DrawScale
        GridAnchorY = OriginH * DrawScale
        BrushDotG = New System.Drawing.SolidBrush(grGrid)
        ' 50 / DrawScale is the drawing-unit spacing that would place dots 50 pixels apart. For
        ' example, at DrawScale 0.2 that gives 250, which snaps down to 200, shows "2.00" in
        ' txtGrid, and becomes 40 pixels on screen. Beyond 2000 the view is too far out and no
        ' grid is drawn.
        GridPitch = 50 / DrawScale
        If GridPitch > 2000 Then
            Gr.ScaleTransform(DrawScale, DrawScale)
            BrushDotG.Dispose()
            Exit Sub
        ElseIf GridPitch > 1000 Then
            GridPitch = 1000
        ElseIf GridPitch > 500 Then
            GridPitch = 500
        ElseIf GridPitch > 200 Then
            GridPitch = 200
        ElseIf GridPitch > 100 Then
            GridPitch = 100
        Else
            GridPitch = 50
        End If
        ' The shown grid is the pitch divided by 100, the same factor used to scale pad locations
        ' into drawing units.
        txtGrid.Text = (GridPitch / 100).ToString("#.00")
        GridPitch = GridPitch * DrawScale

        ' Rows are walked upward from the anchor and then downward from one pitch below it. Within
        ' each row, dots go left from the anchor and right from one pitch past it, so the anchor's
        ' row and column are drawn exactly once.
        CurrentH = GridAnchorY
        While CurrentH > 0
            CurrentW = GridAnchorX
            While CurrentW > 0
                Gr.FillRectangle(BrushDotG, CurrentW, CurrentH, 1, 1)
                CurrentW = CurrentW - GridPitch
            End While
            CurrentW = GridAnchorX + GridPitch
            While CurrentW < GridMaxW
                Gr.FillRectangle(BrushDotG, CurrentW, CurrentH, 1, 1)
                CurrentW = CurrentW + GridPitch
            End While
            CurrentH = CurrentH - GridPitch
        End While
        CurrentH = GridAnchorY + GridPitch
        While CurrentH < GridMaxH
            CurrentW = GridAnchorX
            While CurrentW > 0
                Gr.FillRectangle(BrushDotG, CurrentW, CurrentH, 1, 1)
                CurrentW = CurrentW - GridPitch
            End While
            CurrentW = GridAnchorX + GridPitch
            While CurrentW < GridMaxW
                Gr.FillRectangle(BrushDotG, CurrentW, CurrentH, 1, 1)
                CurrentW = CurrentW + GridPitch
            End While
            CurrentH = CurrentH + GridPitch
        End While
        BrushDotG.Dispose()
        Gr.ScaleTransform(DrawScale, DrawScale)
    End Sub
    ''' <summary>
    ''' Draws a horizontal dimension between StartW and EndWFit at height AlignTo, labelled TextStr,
    ''' using the fields the caller set.
    ''' </summary>
    Public Sub DrawDimensH()
        Dim StartF, EndF As Integer
        Dim EndE As Integer
        Dim wdth, hght, strh, strw, aligne As Integer
        Dim textSize As SizeF
        If DrawDimens = False Then Exit Sub

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grText)
        Pn.Width = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
        Dim BrushText As New System.Drawing.SolidBrush(grText)

        ' StartF/EndF hold the span's left and right ends. EndE holds the fallback text position,
        ' right of EndWExtend, or left of it by the text width when the span runs right to left.
        StartF = StartW
        EndF = EndWFit
        textSize = Gr.MeasureString(TextStr, TextFont)
        wdth = textSize.Width
        ' strh is the half-width of the gap left in the line for the text, and strw is the
        ' half-width used to centre the text. aligne centres the text vertically on AlignTo.
        strw = CInt(0.5 * wdth) - 5
        strh = CInt(0.5 * wdth) + 20
        aligne = AlignTo - CInt(textSize.Height / 2)
        DrawExtensionH()
        EndE = EndWExtend + 10

        If StartW > EndWFit Then
            StartF = EndWFit
            EndF = StartW
            EndE = EndWExtend - wdth - 10
        End If
        ' Text goes inline only when the span exceeds the text width plus 100. For example, text
        ' 60 wide over a 500-unit span leaves 340, so two segments are drawn from each end toward
        ' the midpoint with a gap of 60 + 40. A shorter span instead gets one line out to
        ' EndWExtend with the text beside it.
        hght = EndF - StartF - (wdth + 100)
        If hght > 0 Then
            Dim midW As Integer = StartW + CInt(0.5 * (EndWFit - StartW))
            Gr.DrawLine(Pn, StartF, AlignTo, midW - strh, AlignTo)
            Gr.DrawLine(Pn, EndF, AlignTo, midW + strh, AlignTo)
            Gr.DrawString(TextStr, TextFont, BrushText, midW - strw, aligne)
        Else
            Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
            Gr.DrawString(TextStr, TextFont, BrushText, EndE, aligne)
        End If
        BrushText.Dispose()
    End Sub
    ''' <summary>
    ''' Draws the two vertical extension lines from the measured points to AlignTo, plus 45-degree
    ''' tick marks where they meet the dimension line.
    ''' </summary>
    Public Sub DrawExtensionH()
        Dim lineOffset As Integer
        'vertical lines
        lineOffset = 20
        ' The extension overshoots the dimension line by 20 units on the far side, so the sign
        ' flips when the dimension sits above the feature.
        If AlignTo < StartH Then lineOffset = -20
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + lineOffset)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + lineOffset)
        'diagonal lines
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
    End Sub
    ''' <summary>
    ''' Vertical counterpart of DrawDimensH. It measures between StartH and EndHFit at x = AlignTo
    ''' and uses Offset to choose the fallback side.
    ''' </summary>
    Public Sub DrawDimensV()
        Dim StartF, EndF As Integer
        Dim EndE As Integer
        Dim wdth, hght, strh, strw, aligne As Integer
        Dim textSize As SizeF

        If DrawDimens = False Then Exit Sub

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grText)
        Pn.Width = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
        Dim BrushText As New System.Drawing.SolidBrush(grText)

        StartF = StartH
        EndF = EndHFit
        textSize = Gr.MeasureString(TextStr, TextFont)
        wdth = textSize.Width
        ' Here the text height sets the gap, because the text sits across a vertical line. EndE is
        ' half the height plus 20, the distance from the midpoint to each segment's end.
        strw = 0.5 * wdth - 5
        aligne = textSize.Height
        strh = 0.5 * aligne
        EndE = 0.5 * aligne + 20
        DrawExtensionV()

        If StartH > EndHFit Then
            StartF = EndHFit
            EndF = StartH
        End If
        ' Inline text needs a span longer than the text height plus 100. Otherwise a leader runs
        ' to EndHExtend and turns 40 units left (Offset 0) or right (any other value), and the
        ' text is placed past the turn.
        hght = EndF - StartF - (aligne + 100)

        If hght > 0 Then 'draw perpendicular line between start and end
            ' aligne is reused from here on as the midpoint of the span between StartH and
            ' EndHFit.
            aligne = StartH + CInt(0.5 * (EndHFit - StartH))
            Gr.DrawLine(Pn, AlignTo, StartF, AlignTo, aligne - EndE)
            Gr.DrawLine(Pn, AlignTo, EndF, AlignTo, aligne + EndE)
            Gr.DrawString(TextStr, TextFont, BrushText, AlignTo - strw, aligne - strh)
        Else
            Dim PointArray(2) As Point
            If Offset = 0 Then
                PointArray(0) = New Point(AlignTo, StartH)
                PointArray(1) = New Point(AlignTo, EndHExtend)
                PointArray(2) = New Point(AlignTo - 40, EndHExtend)
                Gr.DrawLines(Pn, PointArray)
                Gr.DrawString(TextStr, TextFont, BrushText, AlignTo - 60 - wdth, EndHExtend - strh)
            Else
                PointArray(0) = New Point(AlignTo, StartH)
                PointArray(1) = New Point(AlignTo, EndHExtend)
                PointArray(2) = New Point(AlignTo + 40, EndHExtend)
                Gr.DrawLines(Pn, PointArray)
                Gr.DrawString(TextStr, TextFont, BrushText, AlignTo + 60, EndHExtend - strh)
            End If
        End If
        BrushText.Dispose()
    End Sub
    ''' <summary>
    ''' Draws horizontal extension lines from both measured points to AlignTo, overshooting by 20
    ''' units, plus tick marks on the dimension line.
    ''' </summary>
    Public Sub DrawExtensionV()
        Dim lineOffset As Integer

        'horizontal lines
        lineOffset = 20
        If AlignTo < StartW Then lineOffset = -20
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + lineOffset, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + lineOffset, EndHFit)
        'diagonal lines
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
    End Sub
    ''' <summary>
    ''' Refits the view on resize only when the viewer is over 200 pixels each way and EnableResize
    ''' is set, which avoids refits on tiny or minimised windows.
    ''' </summary>
    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
            Home()
        End If
    End Sub
    ''' <summary>
    ''' A left press starts a rubber-band zoom from the press point, and any other button cancels
    ''' one in progress.
    ''' </summary>
    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If Not Zooming Then
                Zooming = True
                MouseMoved = False
                StartZoomX = e.X
                StartZoomY = e.Y
            End If
        Else
            Zooming = False
        End If
    End Sub
    ''' <summary>
    ''' The mouse position is always stored because ZoomIn, ZoomOut and Center aim at it.
    ''' </summary>
    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        MouseX = e.X
        MouseY = e.Y
        If Zooming Then
            ' This ends the zoom if the left button was released where MouseUp was not seen.
            If Control.MouseButtons <> System.Windows.Forms.MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If

            ' The object is redrawn first to erase the previous band, and the band is then drawn
            ' in pixel space, normalised so its top-left corner is the smaller of the start and
            ' current points.
            DrawObject()
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New System.Drawing.Pen(Color.White)
            Pn.Width = 1
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY
            If SizeX < 0 And SizeY < 0 Then
                Gr.DrawRectangle(Pn, e.X, e.Y, 0 - SizeX, 0 - SizeY)
            ElseIf SizeX < 0 Then
                Gr.DrawRectangle(Pn, e.X, StartZoomY, 0 - SizeX, SizeY)
            ElseIf SizeY < 0 Then
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, 0 - SizeY)
            Else
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If
            ' Only a drag of more than 10 pixels in both directions counts as a zoom, so a plain
            ' click does not rescale.
            If SizeX > 10 Or SizeX < -10 Then
                If SizeY > 10 Or SizeY < -10 Then MouseMoved = True
            End If
            Gr.ScaleTransform(DrawScale, DrawScale)
            Refresh()
        End If
    End Sub
    ''' <summary>
    ''' On release after a real drag, the view is recentred on the band and scaled so the band fills
    ''' the window.
    ''' </summary>
    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        Dim NewCenterW, NewCenterH As Integer
        Dim CurrentCenterW, CurrentCenterH As Integer
        Dim SetScaleX, SetScaleY As Single
        Dim WindowHalfW, WindowHalfH As Integer
        If Not SizeX = 0 And Not SizeY = 0 And MouseMoved Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            WindowHalfW = WindowW / 2
            WindowHalfH = WindowH / 2
            CurrentCenterW = StartZoomX + SizeX / 2
            CurrentCenterH = StartZoomY + SizeY / 2
            ' The pixel distance from the band centre to the window centre is divided by DrawScale
            ' to turn it into drawing units for the offset.
            OffsetW = OffsetW + (WindowHalfW - CurrentCenterW) / DrawScale
            OffsetH = OffsetH + (WindowHalfH - CurrentCenterH) / DrawScale
            ' The smaller ratio is used so the whole band stays visible. For example, in an
            ' 800×600 window a 200×100 band gives ratios 4 and 6, so the scale is multiplied by 4.
            SetScaleX = Math.Abs(WindowW / SizeX)
            SetScaleY = Math.Abs(WindowH / SizeY)
            If SetScaleX < SetScaleY Then
                DrawScale = DrawScale * SetScaleX
            Else
                DrawScale = DrawScale * SetScaleY
            End If
            ResetOrigin()
        End If
        Zooming = False
        MouseMoved = False
        DrawObject()
    End Sub
    ''' <summary>
    ''' With the mouse outside, keyboard and menu zooms aim at the window centre, so they do not
    ''' pan.
    ''' </summary>
    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub
    ''' <summary>
    ''' PageUp/NumPad9 zoom in, PageDown/NumPad3 zoom out, NumPad 4/6/8/2 pan, Home/NumPad7 refit,
    ''' Insert/NumPad0 centre on the mouse, and Escape repaints to clear a rubber band. Any key also
    ''' cancels a pending drag zoom.
    ''' </summary>
    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        If e.KeyCode = Keys.PageUp Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.NumPad9 Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.Next Then
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad3 Then
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad4 Then
            PanLeft()
        ElseIf e.KeyCode = Keys.NumPad6 Then
            PanRight()
        ElseIf e.KeyCode = Keys.NumPad8 Then
            PanUp()
        ElseIf e.KeyCode = Keys.NumPad2 Then
            PanDown()
        ElseIf e.KeyCode = Keys.Home Then
            Home()
        ElseIf e.KeyCode = Keys.NumPad7 Then
            Home()
        ElseIf e.KeyCode = Keys.Insert Then
            Center()
        ElseIf e.KeyCode = Keys.NumPad0 Then
            Center()
        ElseIf e.KeyCode = Keys.Escape Then
            DrawObject()
            Refresh()
        End If

        Zooming = False
    End Sub
    ''' <summary>
    ''' Restores the stored home offsets and the initial view, then recomputes the origin and
    ''' repaints. Selecting the viewer keeps keyboard focus on it, so its KeyDown handler keeps
    ''' receiving keys.
    ''' </summary>
    Public Sub Home()
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' First shifts the offset so the point under the mouse moves to the window centre, then
    ''' enlarges by 1.25.
    ''' </summary>
    Public Sub ZoomIn()
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        DrawScale = DrawScale * 1.25
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' Scales by 0.75, which is not the inverse of 1.25, so zooming in and then out leaves the
    ''' scale at 0.9375 of where it started.
    ''' </summary>
    Public Sub ZoomOut()
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        DrawScale = DrawScale * 0.75
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanUp()
        ' Each pan moves a quarter of the window, converted to drawing units, so the on-screen
        ' step stays the same at any zoom.
        OffsetH = OffsetH + CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanDown()
        OffsetH = OffsetH - CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanLeft()
        OffsetW = OffsetW + CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanRight()
        OffsetW = OffsetW - CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    ''' <summary>
    ''' Moves the point under the mouse to the window centre without changing the scale.
    ''' </summary>
    Public Sub Center()
        Dim WindowCenterW, WindowCenterH As Single

        WindowCenterW = CInt(PictureBoxViewer.Width / 2)
        WindowCenterH = CInt(PictureBoxViewer.Height / 2)
        OffsetW = OffsetW + (WindowCenterW - MouseX) / DrawScale
        OffsetH = OffsetH + (WindowCenterH - MouseY) / DrawScale
        ResetOrigin()
        DrawObject()
    End Sub
    Private Sub MenuItemHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
        Home()
    End Sub
    Private Sub MenuItemZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
        ZoomIn()
    End Sub
    Private Sub MenuItemZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
        ZoomOut()
    End Sub
    Private Sub MenuItemPanUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
        PanUp()
    End Sub
    Private Sub MenuItemPanDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
        PanDown()
    End Sub
    Private Sub MenuItemPanLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
        PanLeft()
    End Sub
    Private Sub MenuItemPanRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
        PanRight()
    End Sub
End Class
