Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

#Region " Component Settings Graphical User Interface"


#Region " Component Specific Code"

    '********************************************************************************************


    '********************************************************************************************
    Public Sub DrawCompFandV()

        ' The outline pen is 10 wide. Half of that (5) is the overshoot used later, so the arc
        ' offsets and the three-sided terminal outlines meet the middle of this pen's stroke.
        Pn = New Pen(grComponentLine)
        Pn.Width = 10

        ' Despite its name, this is a pen of width 10 in the terminal colour. It draws the open
        ' three-sided outline around each terminal.
        Dim DrawBrush As Pen
        DrawBrush = New Pen(grComponentTermA)
        DrawBrush.Width = 10

        Dim T1, L1, L2 As Integer
        T1 = 100 * CHPACalc.T1nom

        ' L1 is the right edge of the side view, placed 400 to the left of OriginCYVW. L2 is the
        ' top of the lower view, placed 300 below OriginCYVH + CYVH.
        L1 = OriginCYVW - 400

        L2 = OriginCYVH + CYVH + 300

        'drawing is from the top down and from left to right
        Gr.DrawRectangle(Pn, L1 - BodyZ, OriginBodyH, BodyZ, LeadSpanH)
        Gr.DrawRectangle(Pn, OriginBodyW, L2, LeadSpanW, BodyZ)

        Dim Row As Integer
        Dim points() As Point

        Dim QuadArc, d1, d2, d3, XSq As Integer
        Dim ArcPen As Pen

        ' Selects the layout by an exact string comparison. Any value other than "2F", including
        ' an empty one, takes the arc-capped four-side branch.
        If CHPACalc.PinLayoutType = "2F" Then

            Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, LeadSpanW, LeadSpanH)

            'Pin 1:

            StartW = L1 - BodyZ - 5
            StartH = OriginLead1AH

            ' Each row fills a terminal at both ends (OriginLead1AW and OriginLeadnAW) with the
            ' same StartH. It also fills a strip across the side view that runs from 5 left of it
            ' to 5 right of it, since its width is BodyZ + 10.
            For Row = 1 To PinCountH

                'Now we do the third row and we chose not outwards in Y
                'as drawn in the drawing
                Br = New SolidBrush(grComponentTermB)
                Gr.FillRectangle(Br, OriginLead1AW, StartH, TermT, TermW)
                Gr.FillRectangle(Br, OriginLeadnAW, StartH, TermT, TermW)

                Br = New SolidBrush(grComponentTermA)
                Gr.FillRectangle(Br, StartW, StartH, BodyZ + 10, TermW)

                StartH = StartH + drawPitch

            Next

        Else

            '********************************************************************************************
            'Start Component Orientation Lines
            ReDim points(2)
            ' Each of the four three-point polylines draws one body corner as an L. It runs from
            ' the edge of the end terminal on one side, to the corner, to the edge of the end
            ' terminal on the adjacent side. The loops below fill in the body edge between
            ' neighbouring terminals.
            points(0) = New Point(OriginBodyW, OriginLead1AH)
            points(1) = New Point(OriginBodyW, OriginBodyH)
            points(2) = New Point(OriginLead1BW, OriginBodyH)
            Gr.DrawLines(Pn, points)

            points(0) = New Point(OriginBodyW, OriginLeadnAH + TermW)
            points(1) = New Point(OriginBodyW, OriginH + HalfLeadSpanH)
            points(2) = New Point(OriginLead1BW, OriginH + HalfLeadSpanH)
            Gr.DrawLines(Pn, points)

            points(0) = New Point(OriginW + HalfLeadSpanW, OriginLead1AH)
            points(1) = New Point(OriginW + HalfLeadSpanW, OriginBodyH)
            points(2) = New Point(OriginLeadnBW + TermW2, OriginBodyH)
            Gr.DrawLines(Pn, points)

            points(0) = New Point(OriginW + HalfLeadSpanW, OriginLeadnAH + TermW)
            points(1) = New Point(OriginW + HalfLeadSpanW, OriginH + HalfLeadSpanH)
            points(2) = New Point(OriginLeadnBW + TermW2, OriginH + HalfLeadSpanH)
            Gr.DrawLines(Pn, points)

            ArcPen = New Pen(grComponentTermB)
            ' Example: TermW2 60 gives a pen width of CInt(10.2 + 5) = 15, and
            ' QuadArc = 39.6 + 7.5 + 2.5, stored as 50.
            ArcPen.Width = CInt((TermW2 - 0.66 * TermW2) / 2 + 5)

            ' Continuing the TermW2 = 60 example: d1 = CInt(12.5 / 2) = 6, d2 = CInt(39.6) = 40
            ' and d3 = CInt(20 / 2) = 10. The 50-wide arc box therefore starts 6 in from the
            ' terminal's left edge.
            QuadArc = 0.66 * TermW2 + (ArcPen.Width / 2) + 2.5
            d1 = CInt((TermW2 - QuadArc + 2.5) / 2)
            d2 = CInt(0.66 * TermW2)
            d3 = CInt((TermW2 - d2) / 2)

            StartW = OriginLead1BW

            'Bottom Left Corner
            For Row = 1 To PinCountW

                'Outline Arcs ************************************************************************************
                StartH = CInt(OriginBodyH - (QuadArc / 2) - (Pn.Width / 2))
                XSq = StartW + d1
                Gr.DrawArc(ArcPen, XSq, StartH, QuadArc, QuadArc, 0, 180)

                'Filled Polys ************************************************************************************
                ReDim points(4)
                ' The five points cover the terminal from the body line out to TermT2. They add an
                ' apex at the terminal's mid-width, QuadArc/2 past the body line, so the fill
                ' reaches under the arc.
                points(0) = New Point(StartW + (TermW2 / 2), OriginBodyH + (QuadArc / 2))
                points(1) = New Point(StartW, OriginBodyH)
                points(2) = New Point(StartW, OriginBodyH + TermT2)
                points(3) = New Point(StartW + TermW2, OriginBodyH + TermT2)
                points(4) = New Point(StartW + TermW2, OriginBodyH)
                Gr.FillPolygon(Br, points)

                'Outline Arcs ************************************************************************************
                ReDim points(3)
                ' The outline's two free ends start 5 short of the body line, on the other side of
                ' it, so they join the centre of the 10-wide outline stroke without a gap.
                points(0) = New Point(StartW, OriginBodyH - 5)
                points(1) = New Point(StartW, OriginBodyH + TermT2)
                points(2) = New Point(StartW + TermW2, OriginBodyH + TermT2)
                points(3) = New Point(StartW + TermW2, OriginBodyH - 5)
                Gr.DrawLines(DrawBrush, points)

                'Top Left Corner *********************************************************************************

                'Outline Arcs ************************************************************************************
                StartH = CInt(OriginH + HalfLeadSpanH - (QuadArc / 2) + (Pn.Width / 2))
                Gr.DrawArc(ArcPen, XSq, StartH, QuadArc, QuadArc, 180, 180)

                'Filled Polys ************************************************************************************
                StartH = OriginH + HalfLeadSpanH
                ReDim points(4)
                points(0) = New Point(StartW + (TermW2 / 2), StartH - (QuadArc / 2))
                points(1) = New Point(StartW, StartH)
                points(2) = New Point(StartW, StartH - TermT2)
                points(3) = New Point(StartW + TermW2, StartH - TermT2)
                points(4) = New Point(StartW + TermW2, StartH)
                Gr.FillPolygon(Br, points)

                'Outline Arcs ************************************************************************************
                ReDim points(3)
                points(0) = New Point(StartW, StartH + 5)
                points(1) = New Point(StartW, StartH - TermT2)
                points(2) = New Point(StartW + TermW2, StartH - TermT2)
                points(3) = New Point(StartW + TermW2, StartH + 5)
                Gr.DrawLines(DrawBrush, points)

                StartW = StartW + drawPitch

                ' After StartW advances one pitch, this joins the new terminal's left edge back to
                ' the previous terminal's right edge, a gap of drawPitch - TermW2. It is skipped
                ' after the last row, so the corner polylines close the ends.
                If Row < PinCountW Then
                    Gr.DrawLine(Pn, StartW, OriginBodyH, StartW - (drawPitch - TermW2), OriginBodyH)
                    Gr.DrawLine(Pn, StartW, OriginH + HalfLeadSpanH, StartW - (drawPitch - TermW2), OriginH + HalfLeadSpanH)
                End If

            Next

            'Bottom Right Corner

            Br = New SolidBrush(grComponentTermB)
            ' Recomputes the arc sizing from TermW for the other two sides. For example, TermW =
            ' 30 gives a pen width of CInt(10.1) = 10, QuadArc = 27.3 stored as 27, and d1 =
            ' CInt(2.75) = 3.
            ArcPen.Width = CInt((TermW - (0.66 * TermW)) / 2 + 5)
            QuadArc = 0.66 * TermW + (ArcPen.Width / 2) + 2.5
            d1 = CInt((TermW - QuadArc + 2.5) / 2)

            StartH = OriginLead1AH

            ' The row count for these two sides comes from CHPACalc.PinsB. The arcs use vertical
            ' offsets (StartH + d1), and the 270 and 90 start angles give the right and left
            ' half-circles respectively.
            For Row = 1 To CHPACalc.PinsB

                'Outline Arcs ************************************************************************************
                StartW = CInt(OriginBodyW - (QuadArc / 2) - (Pn.Width / 2))
                Gr.DrawArc(ArcPen, StartW, StartH + d1, QuadArc, QuadArc, 270, 180)

                'Filled Polys ************************************************************************************
                ReDim points(4)
                points(0) = New Point(OriginBodyW + (QuadArc / 2), StartH + (TermW / 2))
                points(1) = New Point(OriginBodyW, StartH)
                points(2) = New Point(OriginBodyW + TermT, StartH)
                points(3) = New Point(OriginBodyW + TermT, StartH + TermW)
                points(4) = New Point(OriginBodyW, StartH + TermW)
                Gr.FillPolygon(Br, points)

                'Outline Arcs ************************************************************************************
                ReDim points(3)
                points(0) = New Point(OriginBodyW - 5, StartH)
                points(1) = New Point(OriginBodyW + TermT, StartH)
                points(2) = New Point(OriginBodyW + TermT, StartH + TermW)
                points(3) = New Point(OriginBodyW - 5, StartH + TermW)
                Gr.DrawLines(DrawBrush, points)

                'Bottom Right Corner *****************************************************************************

                'Outline Arcs ************************************************************************************
                StartW = CInt(OriginW + HalfLeadSpanW - (QuadArc / 2) + (Pn.Width / 2))
                Gr.DrawArc(ArcPen, StartW, StartH + d1, QuadArc, QuadArc, 90, 180)

                'Filled Polys ************************************************************************************
                ReDim points(4)
                points(0) = New Point(OriginW + HalfLeadSpanW - (QuadArc / 2), StartH + (TermW / 2))
                points(1) = New Point(OriginW + HalfLeadSpanW, StartH)
                points(2) = New Point(OriginW + HalfLeadSpanW - TermT, StartH)
                points(3) = New Point(OriginW + HalfLeadSpanW - TermT, StartH + TermW)
                points(4) = New Point(OriginW + HalfLeadSpanW, StartH + TermW)
                Gr.FillPolygon(Br, points)

                'Outline Arcs ************************************************************************************
                ReDim points(3)
                points(0) = New Point(OriginW + HalfLeadSpanW, StartH)
                points(1) = New Point(OriginW + HalfLeadSpanW - TermT, StartH)
                points(2) = New Point(OriginW + HalfLeadSpanW - TermT, StartH + TermW)
                points(3) = New Point(OriginW + HalfLeadSpanW, StartH + TermW)
                Gr.DrawLines(DrawBrush, points)

                StartH = StartH + drawPitch

                ' Same body-edge joining as the horizontal sides, but vertical: it runs from the
                ' new terminal's top edge back up to the previous terminal's bottom edge.
                If Row < CHPACalc.PinsB Then
                    Gr.DrawLine(Pn, OriginBodyW, StartH, OriginBodyW, StartH - (drawPitch - TermW))
                    Gr.DrawLine(Pn, OriginW + HalfLeadSpanW, StartH, OriginW + HalfLeadSpanW, StartH - (drawPitch - TermW))
                End If

            Next

            ' Lines are stroked about their centre line, so StartH is offset by HalfTermW. That
            ' lets a TermW-wide stroke cover OriginLead1AH to OriginLead1AH + TermW, the same band
            ' the 2F branch fills.
            StartW = L1 - BodyZ - 5
            StartH = OriginLead1AH + HalfTermW

            'Left Row
            For Row = 1 To PinCountH
                ' Each lead is drawn twice: first a full-width stroke, then a 60% stroke in the
                ' other colour on top. This leaves a border; for TermW = 30 it is 6 on each side.
                ' Reversing the order would hide the inner stroke. Pn is reassigned here, so it no
                ' longer holds the outline pen after this loop.
                Pn = New Pen(grComponentTermB)
                Pn.Width = TermW
                Gr.DrawLine(Pn, StartW, StartH, StartW + BodyZ + 10, StartH)
                Pn = New Pen(grComponentTermA)
                Pn.Width = CInt(0.6 * TermW)
                Gr.DrawLine(Pn, StartW, StartH, StartW + BodyZ + 10, StartH)

                StartH = StartH + drawPitch
            Next

            ' L2 - 5 with a length of BodyZ + 10 makes each lower-view lead overshoot the lower
            ' rectangle by 5 at both ends. The loop advances StartW by drawPitch so the leads line
            ' up with the arc-capped terminals above.
            StartH = L2 - 5
            StartW = OriginLead1BW + HalfTermW2

            'Right Column
            For Row = 1 To PinCountW
                Pn = New Pen(grComponentTermB)
                Pn.Width = TermW2
                Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + BodyZ + 10)

                Pn = New Pen(grComponentTermA)
                Pn.Width = CInt(0.6 * TermW2)
                Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + BodyZ + 10)
                StartW = StartW + drawPitch
            Next

        End If

        '********************************************************************************************
        'Start Dimensions
        If DrawDimens And ComponentIsTop Then

            '*** Step 1: Draw the first dimension, StandOff (L1) Inner ***
            StartW = OriginBodyW + LeadSpanW
            StartH = L2 - 20
            EndWFit = OriginBodyW
            EndWExtend = EndWFit - 40
            EndHFit = StartH

            AlignTo = L2 - 60

            TextStr = "L1"
            DrawDimensH()

            '*** Step 2: Draw the second dimension, Body Width (L2) Outer ***
            StartW = L1 + 20
            StartH = OriginH + HalfLeadH
            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40
            AlignTo = L1 + 60
            Offset = 1

            TextStr = "L2"
            DrawDimensV()

            '*** Step 3: Draw the third dimension, Body Length (H) ***
            StartW = L1
            StartH = OriginH - HalfLeadH - 20
            EndWFit = L1 - BodyZ
            EndWExtend = EndWFit - 40
            EndHFit = StartH

            AlignTo = OriginH - HalfLeadH - 60

            TextStr = "H"
            DrawDimensH()

            '*** Step 4: Draw the fourth dimension, Lead Length (W1) inner ***
            StartW = L1 - BodyZ - 20
            ' Measures one terminal's width on the second row, from OriginLead1AH + drawPitch down
            ' by TermW, beside the side view.
            StartH = OriginLead1AH + drawPitch
            EndWFit = CInt(StartW)
            EndHFit = StartH + TermW
            EndHExtend = EndHFit + 40

            AlignTo = L1 - BodyZ - 60
            Offset = 0

            TextStr = "W1"
            DrawDimensV()

            '*** Step 6: Draw the sixth dimension Standoff Distance 2 ***
            StartW = OriginLead1AW + TermT
            StartH = OriginLead1AH - 20
            EndWFit = OriginLeadnAW
            EndWExtend = EndWFit + (40)
            EndHFit = StartH

            AlignTo = OriginCYVH - 60
            'NOTE this is -60 because we need to fit outside S2
            'so we run outside -/+60 od S2

            TextStr = "S1"
            DrawDimensH()

            '*** Step 7: Draw the seventh dimension Standoff Distance 1 ***
            StartW = OriginLead1AW + TermT
            StartH = OriginLead1AH - 20
            EndWFit = OriginLead1AW
            EndWExtend = EndWFit - (40)
            EndHFit = StartH

            AlignTo = OriginCYVH - 60
            'NOTE this is -60 because we need to fit outside S1
            'so we run outside -/+60 of S1
            TextStr = "T1"
            DrawDimensH()

            ' W2, S2 and T2 are all measured on the first terminal of the PinCountW sides, so they
            ' are drawn only when those sides have pins.
            If PinCountW > 0 Then

                '*** Step 8: Draw theventh dimension Standoff Distance 2 ***
                StartW = OriginLead1BW + TermW2 + 20
                StartH = OriginLeadnBH + TermT2
                EndWFit = CInt(StartW)
                EndHFit = OriginLead1BH
                EndHExtend = EndHFit - 40

                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "S2"
                DrawDimensV()

                '*** Step 9: Draw the eighth dimension, Thickness(T2) Distance 1 ***
                StartW = OriginLead1BW + TermW2 + 20
                StartH = OriginLead1BH
                EndWFit = CInt(StartW)
                EndHFit = CInt(OriginLead1BH + TermT2)
                EndHExtend = EndHFit + 40

                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "T2"
                DrawDimensV()

                '*** Step 5: Draw the fifth dimension, Lead Width (W2) ***
                StartW = OriginLead1BW + TermW2
                StartH = L2 + BodyZ + 20
                EndWFit = OriginLead1BW
                EndWExtend = EndWFit - 40
                EndHFit = StartH

                AlignTo = StartH + 60
                TextStr = "W2"
                DrawDimensH()

            End If

            ' A pitch needs at least two pins on the side. With drawPitch = 100, an even count
            ' gives a span from OriginH - 50 to OriginH + 50, centred on OriginH. An odd count
            ' gives a span from OriginH - 100 to OriginH.
            If PinCountH > 1 Then
                StartW = OriginLead1AW - 20
                If CHPACalc.SideEven Then
                    StartH = CInt(OriginH - drawPitch / 2)
                Else
                    StartH = OriginH - drawPitch
                End If
                EndWFit = StartW
                EndHFit = StartH + drawPitch
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "P"
                DrawDimensV()
            End If
        End If

    End Sub

    '********************************************************************************************

#End Region


#End Region

End Class
