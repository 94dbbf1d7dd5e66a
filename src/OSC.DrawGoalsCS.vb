' Draws two footprint outlines on the shared Graphics Gr. DrawGoalsC draws a rounded-corner body
' outline with four corner pads sized from OSCCalc's nominal values. DrawGoalsS draws a lead-span
' outline with one notched terminal per lead on each side, stepping down by the pitch. Both first
' shrink the world transform by 1/DrawScale and multiply their coordinates by DrawScale, then undo
' the scale before labelling. Labels and dimensions are drawn only when DrawDimens and GoalIsTop
' are both true; DrawDimensH and DrawDimensV take no arguments, so the shared start, end,
' alignment and text fields are set just before each call.
Option Strict Off
Option Explicit On
Partial Public Class OSC
    Inherits System.Windows.Forms.Form

#Region "Variables and Properties"

    ''' <summary>
    ''' grGoal colours the outline pen; grText colours the dimension pen and the label brush.
    ''' </summary>
    Dim grGoal, grText As System.Drawing.Color
    ''' <summary>
    ''' When False, both draw routines stop after the outline and draw no leaders, labels or
    ''' dimensions.
    ''' </summary>
    Dim GoalIsTop As Boolean
    ''' <summary>
    ''' PadY is added to a pad's horizontal origin to reach its far edge in the G1/Z1 dimensions,
    ''' and PadX to its vertical origin in G2/Z2.
    ''' </summary>
    Dim PadY As Integer
    Dim PadX As Integer
    Dim HalfTermT As Integer
    ''' <summary>
    ''' Outline coordinates are multiplied by this factor while the transform is divided by it. It
    ''' must be nonzero and unchanged between a routine's two ScaleTransform calls, or the transform
    ''' is not restored.
    ''' </summary>
    Dim DrawScale As Single
    Dim OriginPad1W, OriginPad1H, OriginPadnW, OriginPadnH As Integer
    Dim BodyA, BodyB, HalfBodyZ, HalfC, HalfLeadSpanH, HalfLeadW, HalfPadX, HalfPadY As Integer
    Dim HalfSilkW, HalfSilkH, PadC, SilkW, SilkH, MaxH, SizeX, SizeY, StartZoomX, StartZoomY As Integer
    Dim DrawScaleInit As Single
    Dim MouseMoved As Boolean

    ''' <summary>
    ''' Replaced on every labelled draw, with the previous font disposed first.
    ''' </summary>
    Dim TextFont As System.Drawing.Font

#End Region

#Region "Draw Goals"

    ''' <summary>
    ''' The outline is an L1nom by L2nom rectangle (100 units per OSCCalc unit) centred on
    ''' OriginW/OriginH, with a 30-unit quarter circle at each corner. Inside each corner sits an
    ''' open pad rectangle reaching Tnom along and Wnom across from the outline.
    ''' </summary>
    Sub DrawGoalsC()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Drawing.Pen(grGoal)
        Pn.Width = 1
        ' Shrinks the transform so the DrawScale-multiplied integer coordinates below come out at
        ' normal size while keeping the fractions that Int32 rounding would otherwise drop.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        Dim HalfBodyW, q4BodyW, Ti, HalfTi, HalfTiH, H, W, HalfH, HalfW, S, P As Integer
        'double offsets
        Dim DoubleOffsetW, DoubleOffsetH As Integer
        Dim ActualOffsetW, ActualOffsetH As Integer
        Dim OBW, OBH As Integer

        ' S converts OSCCalc values to drawing units. With DrawScale 2 and L1nom 3.2, S is 200 and
        ' H is 640.
        S = CType(100 * DrawScale, Int32)
        'DrawScale adjusted graph coordinates
        P = CType(30 * DrawScale, Int32)
        ' q4BodyW, half the corner radius P, is each pad's inset from the outline. HalfBodyW is
        ' the arc's bounding-box side, so the arc radius equals P.
        q4BodyW = CType(P / 2, Int32)
        HalfBodyW = P * 2
        Ti = 30
        H = CType(S * OSCCalc.L1nom, Int32)
        W = CType(S * OSCCalc.L2nom, Int32)
        ' CType of a Double rounds half to even, so H 135 gives HalfH 68 while H 133 gives 66.
        HalfH = CType(H / 2, Int32)
        HalfW = CType(W / 2, Int32)
        DoubleOffsetW = CType(S * OSCCalc.S1nom, Int32)
        DoubleOffsetH = CType(S * OSCCalc.S2nom, Int32)
        HalfTi = CType(DoubleOffsetW / 2, Int32)
        HalfTiH = CType(DoubleOffsetH / 2, Int32)
        ' Subtracting q4BodyW cancels the pad's start inset, so the pad's far side lands exactly
        ' S*Tnom (or S*Wnom) from the outline edge: OBW-HalfH+q4BodyW plus ActualOffsetW gives
        ' OBW-HalfH+S*Tnom.
        ActualOffsetW = CType(S * OSCCalc.Tnom, Int32) - q4BodyW
        ActualOffsetH = CType(S * OSCCalc.Wnom, Int32) - q4BodyW

        OBW = CType(OriginW * DrawScale, Int32)
        OBH = CType(OriginH * DrawScale, Int32)

        ' Horizontal lines
        Dim lineW, HalfLineW As Integer
        ' Each straight edge is shortened by P at both ends, so its ends sit P from the corner
        ' points where the arcs take over.
        lineW = CType(H - (2 * P), Int32)
        HalfLineW = CType(lineW / 2, Int32)

        StartW = OBW - HalfLineW
        StartH = OBH - HalfW
        Gr.DrawLine(Pn, StartW, StartH, StartW + lineW, StartH)

        StartH = OBH + HalfW
        Gr.DrawLine(Pn, StartW, StartH, StartW + lineW, StartH)

        ' vertical lines
        lineW = CType(W - (2 * P), Int32)
        HalfLineW = CType(lineW / 2, Int32)
        StartW = OBW - HalfH
        StartH = OBH - HalfLineW
        Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + lineW)

        StartW = OBW + HalfH
        Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + lineW)

        ' corners
        StartW = OBW - HalfH - P
        ' Each arc's 2P box is centred on a corner point, so its 90-degree sweep joins the ends of
        ' the two adjacent edges. Start angles 0, 90, 270 and 180 pick the interior-facing
        ' quadrant at the top-left, top-right, bottom-left and bottom-right corners.
        StartH = OBH - HalfW - P
        Gr.DrawArc(Pn, StartW, StartH, HalfBodyW, HalfBodyW, 0, 90)

        StartW = OBW + HalfH - P
        Gr.DrawArc(Pn, StartW, StartH, HalfBodyW, HalfBodyW, 90, 90)

        StartW = OBW - HalfH - P
        StartH = OBH + HalfW - P
        Gr.DrawArc(Pn, StartW, StartH, HalfBodyW, HalfBodyW, 270, 90)

        StartW = OBW + HalfH - P
        Gr.DrawArc(Pn, StartW, StartH, HalfBodyW, HalfBodyW, 180, 90)

        ' pads
        StartW = OBW - HalfH + q4BodyW
        ' Each pad is a five-point open polyline round a rectangle. It starts 11 scaled units down
        ' one side, turns three corners and stops 11 units along the other, leaving open the
        ' corner nearest the outline corner.
        StartH = OBH - HalfW + q4BodyW + 11 * DrawScale
        '"LT"
        Dim Edge(4) As Point
        Edge(0) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH - HalfW + q4BodyW + ActualOffsetH
        Edge(1) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = StartW + ActualOffsetW
        Edge(2) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH - HalfW + q4BodyW
        Edge(3) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = OBW - HalfH + q4BodyW + 11 * DrawScale
        Edge(4) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        Gr.DrawLines(Pn, Edge)

        ' Top-right pad: the same path mirrored in x, so ActualOffsetW is subtracted.
        StartW = OBW + HalfH - q4BodyW
        StartH = OBH - HalfW + q4BodyW + 11 * DrawScale
        '"LB"
        Edge(0) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH - HalfW + q4BodyW + ActualOffsetH
        Edge(1) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = StartW - ActualOffsetW
        Edge(2) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH - HalfW + q4BodyW
        Edge(3) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = OBW + HalfH - q4BodyW - 11 * DrawScale
        Edge(4) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        Gr.DrawLines(Pn, Edge)

        ' Bottom-left pad: mirrored in y, with ActualOffsetH subtracted.
        StartW = OBW - HalfH + q4BodyW
        StartH = OBH + HalfW - q4BodyW - 11 * DrawScale
        '"LT"
        ReDim Edge(4)
        Edge(0) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH + HalfW - q4BodyW - ActualOffsetH
        Edge(1) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = StartW + ActualOffsetW
        Edge(2) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH + HalfW - q4BodyW
        Edge(3) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = OBW - HalfH + q4BodyW + 11 * DrawScale
        Edge(4) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        Gr.DrawLines(Pn, Edge)

        ' Bottom-right pad, mirrored in both axes.
        StartW = OBW + HalfH - q4BodyW
        StartH = OBH + HalfW - q4BodyW - 11 * DrawScale
        '"LB"
        Edge(0) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH + HalfW - q4BodyW - ActualOffsetH
        Edge(1) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = StartW - ActualOffsetW
        Edge(2) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartH = OBH + HalfW - q4BodyW
        Edge(3) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = OBW + HalfH - q4BodyW - 11 * DrawScale
        Edge(4) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        Gr.DrawLines(Pn, Edge)

        ' Multiplying the transform by DrawScale after this undoes the earlier 1/DrawScale, so the
        ' dimension code works in unscaled units where P is 30 and S is 100.
        Pn.Dispose()
        ' dimensions
        Gr.ScaleTransform(DrawScale, DrawScale)
        If DrawDimens And GoalIsTop Then
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Drawing.Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New Drawing.SolidBrush(grText)

            ' Geometry is recomputed without DrawScale; it must equal the scaled values above
            ' divided by DrawScale for the markers to land on the outline.
            P = 30
            q4BodyW = CType(P / 2, Int32)
            H = CType(100 * OSCCalc.L1nom, Int32)
            W = CType(100 * OSCCalc.L2nom, Int32)
            HalfH = CType(H / 2, Int32)
            HalfW = CType(W / 2, Int32)
            ActualOffsetW = CType(100 * OSCCalc.Tnom, Int32) - q4BodyW
            ActualOffsetH = CType(100 * OSCCalc.Wnom, Int32) - q4BodyW

            ' This is the inner corner of the bottom-right pad, OriginW + HalfH - 100*Tnom. With
            ' HalfH 160 and Tnom 0.5, ActualOffsetW is 35 and StartW is OriginW + 110.
            StartW = OriginW + HalfH - ActualOffsetW - q4BodyW
            StartH = OriginH + HalfW - ActualOffsetH - q4BodyW

            '"INR PY rt1"
            Edge = New Point() {New Point(StartW, StartH + 30), _
                 New Point(StartW - 30, StartH + 30), _
                 New Point(StartW - 30, StartH - 30), _
                 New Point(StartW + 30, StartH - 30), _
                 New Point(StartW + 30, StartH)}
            ' The marker is a 60-unit square centred on that corner with its bottom-right quarter
            ' left open.
            Gr.DrawLines(Pn, Edge)
            ' The leader leaves the marker's top-left corner, runs 20 units diagonally up-left,
            ' then runs level to 40 units past OriginCYVW + CYVW. The label starts 20 units
            ' further along and 35 units higher.
            StartW = StartW - 30
            StartH = StartH - 30
            Edge = New Point() {New Point(StartW, StartH), _
                                New Point(StartW - 20, StartH - 20), _
                                New Point(OriginCYVW + CYVW + 40, StartH - 20)}
            Gr.DrawLines(Pn, Edge)
            Gr.DrawString("INR PY", TextFont, _
             TextBrush, OriginCYVW + CYVW + 60, StartH - 20 - 35)

            ' The outline's bottom-right corner point.
            StartW = OriginW + HalfH
            StartH = OriginH + HalfW
            '"OTR PY rt5")
            Edge = New Point() {New Point(StartW - P - 15, StartH), _
                 New Point(StartW - P - 15, StartH + 30), _
                 New Point(StartW + 30, StartH + 30), _
                 New Point(StartW + 30, StartH - P - 15), _
                 New Point(StartW, StartH - P - 15)}
            ' Open marker from 45 units left of that corner round its bottom-right to 45 units
            ' above it. The leader then runs down-right from the marker's outer corner.
            Gr.DrawLines(Pn, Edge)
            StartW = StartW + 30
            StartH = StartH + 30
            Edge = New Point() {New Point(StartW, StartH), _
                                New Point(StartW + 20, StartH + 20), _
                                New Point(OriginCYVW + CYVW + 40, StartH + 20)}
            Gr.DrawLines(Pn, Edge)
            Gr.DrawString("OTR PY", TextFont, _
             TextBrush, OriginCYVW + CYVW + 60, StartH + 20 - 35)

            ' The second call overwrites these fields. G1 spans from the last pad's origin to the
            ' first pad's far edge, OriginPad1W + PadY.
            StartW = OriginPadnW
            StartH = OriginPad1H - 20
            EndWFit = OriginPad1W + PadY
            AlignTo = OriginCYVH - 60
            EndWExtend = OriginCYVW - 40
            TextStr = "G1"
            EndHFit = CType(StartH, Int32)
            DrawDimensH()

            ' Z1 spans from the first pad's origin to the last pad's far edge. Its AlignTo row is
            ' 100 units above G1's and its StartH differs by 10, so the two dimensions sit on
            ' separate lines.
            EndWFit = OriginPadnW + PadY
            EndWExtend = EndWFit + 40
            StartW = OriginPad1W
            StartH = OriginPad1H - 10
            EndHFit = CType(StartH, Int32)
            AlignTo = OriginCYVH - 160
            TextStr = "Z1"
            DrawDimensH()

            StartW = OriginCYVW - 400 - BodyZ
            StartH = OriginCYVH + CYVH + 80
            Gr.DrawString("GX = Side Pad to Pad", TextFont, _
                  TextBrush, StartW, StartH)

            ' G2 and Z2 mirror G1 and Z1 vertically, with Offset reset to 0 before each call. G2
            ' runs from the first pad's far edge to the last pad's origin, and Z2 from the first
            ' pad's origin to the last pad's far edge.
            StartW = OriginPad1W - 20
            StartH = OriginPad1H + PadX
            EndWFit = CType(StartW, Int32)
            EndHExtend = OriginCYVH + CYVH + 40
            AlignTo = OriginCYVW - 80
            Offset = 0
            EndHFit = OriginPadnH
            TextStr = "G2"
            DrawDimensV()

            StartW = OriginPad1W - 10
            StartH = OriginPad1H
            EndWFit = CType(StartW, Int32)
            EndHFit = OriginPadnH + PadX
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 180
            Offset = 0
            TextStr = "Z2"
            DrawDimensV()
            ' The brush is local to this block and is released together with the pen and font.
            TextBrush.Dispose()
            Pn.Dispose()
            TextFont.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Two U-shaped polylines close the outline beyond the first and last leads. Each of the
    ''' PinCount2 steps draws a notched terminal at OBBW on the left and at OBW + HLSW on the right.
    ''' </summary>
    Sub DrawGoalsS()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Drawing.Pen(grGoal)
        Pn.Width = 1
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        Dim DrawScale2, s, g, h, w, Tu, Wu, _
                    OBL1H, OBLNH, TPY, TPW, OBW, OBH, OBBW, HLSW, dp As Integer

        ' g, half of L2nom in scaled units, sets how far the outline reaches above and below
        ' OriginH.
        s = CType(100 * DrawScale, Int32)
        'DrawScale adjusted graph coordinates
        DrawScale2 = CType(s * OSCCalc.Tnom, Int32)
        h = CType(s * OSCCalc.L1nom, Int32)
        w = CType(s * OSCCalc.L2nom, Int32)
        g = CType(w / 2, Int32)
        Tu = CType(s * OSCCalc.Tnom, Int32)
        Wu = CType(s * OSCCalc.Wnom, Int32)

        ' Unscaled field values are multiplied by DrawScale to suit the shrunken transform. OBL1H
        ' is the first lead's top edge, and OBLNH + TPW is the last lead's bottom edge.
        OBL1H = CType(OriginLead1H * DrawScale, Int32)
        OBLNH = CType(OriginLeadnH * DrawScale, Int32)
        TPY = CType(TermT * DrawScale, Int32)
        TPW = CType(TermW * DrawScale, Int32)
        OBW = CType(OriginW * DrawScale, Int32)
        OBH = CType(OriginH * DrawScale, Int32)
        OBBW = CType(OriginBodyW * DrawScale, Int32)
        HLSW = CType(HalfLeadSpanW * DrawScale, Int32)
        dp = CType(drawPitch * DrawScale, Int32)

        'draw vertical lines
        StartW = OBW - HLSW
        ' Top cap: from the first lead's top edge up the left side to OBH - g, across, then back
        ' down the right side to the first lead.
        StartH = OBH - g
        Dim Edge(3) As Point
        Edge(0) = New Point(CType(StartW, Int32), OBL1H)
        Edge(1) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = OBW + HLSW
        Edge(2) = New Point(CType(StartW, Int32), CType(StartH, Int32))
        Edge(3) = New Point(CType(StartW, Int32), OBL1H)

        Gr.DrawLines(Pn, Edge)

        ' Bottom cap mirrors it, running from the last lead's bottom edge out to OBH + g.
        StartW = OBW - HLSW
        StartH = OBH + g
        Edge(0) = New Point(CType(StartW, Int32), CType(OBLNH + TPW, Int32))
        Edge(1) = New Point(CType(StartW, Int32), CType(StartH, Int32))

        StartW = OBW + HLSW
        Edge(2) = New Point(CType(StartW, Int32), CType(StartH, Int32))
        Edge(3) = New Point(CType(StartW, Int32), CType(OBLNH + TPW, Int32))

        Gr.DrawLines(Pn, Edge)

        Dim HTI, Q4TI As Int32
        ' The notch is a semicircle 0.66 of the terminal width across, centred vertically. TPW 30
        ' gives HTI 20 and Q4TI 5, a notch from StartH+5 to StartH+25. With TPW 25, 16.5 rounds to
        ' 16 and 4.5 to 4, so the arc ends at StartH+20 but the polyline resumes at StartH+21.
        HTI = CType(0.66 * TPW, Int32)
        Q4TI = CType((TPW - HTI) / 2, Int32)

        StartH = CType(OBL1H, Int32)
        ' StartH moves down one scaled pitch per lead. If PinCount2 is below 1, only the two caps
        ' are drawn.
        For i As Int32 = 1 To PinCount2

            'draw endcaps
            StartW = CType(OBBW - HTI / 2, Int32)
            ' The box is centred on x = OBBW and the 270-to-90 sweep is the circle's right half,
            ' so the notch bulges into the terminal from its left edge.
            Gr.DrawArc(Pn, StartW, StartH + Q4TI, HTI, HTI, 270, 180)

            ' The TPY-wide, TPW-tall rectangle is traced from the notch's top, round the far side,
            ' and back to the notch's lower end, so the notch replaces that stretch of the left
            ' edge.
            ReDim Edge(5)
            Edge(0) = New Point(CType(OBBW, Int32), CType(StartH + Q4TI, Int32))
            Edge(1) = New Point(CType(OBBW, Int32), CType(StartH, Int32))
            Edge(2) = New Point(CType(OBBW + TPY, Int32), CType(StartH, Int32))
            Edge(3) = New Point(CType(OBBW + TPY, Int32), CType(StartH + TPW, Int32))
            Edge(4) = New Point(CType(OBBW, Int32), CType(StartH + TPW, Int32))
            Edge(5) = New Point(CType(OBBW, Int32), CType(StartH + TPW - Q4TI, Int32))
            Gr.DrawLines(Pn, Edge)

            StartW = CType(OBW + HLSW - HTI / 2, Int32)
            ' The right terminal mirrors this: the 90-to-270 sweep is the left half of a circle
            ' centred on OBW + HLSW, and the rectangle extends TPY inward.
            Gr.DrawArc(Pn, StartW, StartH + Q4TI, HTI, HTI, 90, 180)

            Edge(0) = New Point(CType(OBW + HLSW, Int32), CType(StartH + Q4TI, Int32))
            Edge(1) = New Point(CType(OBW + HLSW, Int32), CType(StartH, Int32))
            Edge(2) = New Point(CType(OBW + HLSW - TPY, Int32), CType(StartH, Int32))
            Edge(3) = New Point(CType(OBW + HLSW - TPY, Int32), CType(StartH + TPW, Int32))
            Edge(4) = New Point(CType(OBW + HLSW, Int32), CType(StartH + TPW, Int32))
            Edge(5) = New Point(CType(OBW + HLSW, Int32), CType(StartH + TPW - Q4TI, Int32))
            Gr.DrawLines(Pn, Edge)

            StartH = StartH + dp

            ' Connectors of length dp - TPW join each terminal's bottom to the next one's top on
            ' both outer edges. The last lead needs none because the bottom cap closes it.
            If (i < PinCount2) Then
                Gr.DrawLine(Pn, CType(OBBW, Single), StartH, CType(OBBW, Single), StartH - (dp - TPW))
                Gr.DrawLine(Pn, CType(OBW + HLSW, Single), StartH, CType(OBW + HLSW, Single), StartH - (dp - TPW))
            End If
        Next

        Pn.Dispose()
        ' dimensions
        Gr.ScaleTransform(DrawScale, DrawScale)
        If DrawDimens And GoalIsTop Then
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Drawing.Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New Drawing.SolidBrush(grText)

            ' All three leaders point at the last lead. TOE starts just outside its outer end at
            ' mid-height, SIDE 10 units above its top edge midway along TermT, and HEEL 10 units
            ' inside its inner end.
            StartH = OriginLeadnH + HalfTermW
            Gr.DrawLine(Pn, CType(OriginW + HalfLeadSpanW + 10, Single), StartH, CType(OriginCYVW + CYVW + 40, Single), StartH)
            Gr.DrawString("TOE", TextFont, _
             TextBrush, OriginCYVW + CYVW + 60, StartH - 35)

            StartW = OriginW + HalfLeadSpanW - HalfTermT
            StartH = CType(OriginLeadnH, Int32)
            '3 points
            Edge = New Point() {New Point(CType(StartW, Int32), StartH - 10), _
                        New Point(StartW + 40, StartH - 50), _
                        New Point(CType(OriginCYVW + CYVW + 40, Int32), StartH - 50)}
            Gr.DrawLines(Pn, Edge)
            Gr.DrawString("SIDE", TextFont, _
             TextBrush, CType(OriginCYVW + CYVW + 60, Int32), StartH - 85)

            StartW = OriginW + HalfLeadSpanW - TermT - 10
            StartH = OriginLeadnH + HalfTermW
            Edge = New Point() {New Point(CType(StartW, Int32), StartH), _
                         New Point(StartW - 70, StartH + 70), _
                         New Point(OriginCYVW + CYVW + 40, StartH + 70)}
            Gr.DrawLines(Pn, Edge)
            Gr.DrawString("HEEL", TextFont, _
             TextBrush, CType(OriginCYVW + CYVW + 60, Int32), StartH + 35)

            ' G1 and Z1 use the same field setup as DrawGoalsC; no vertical dimensions follow
            ' here.
            StartW = OriginPadnW
            StartH = OriginPad1H - 20
            EndWFit = OriginPad1W + PadY
            AlignTo = OriginCYVH - 60
            EndWExtend = OriginCYVW - 40
            TextStr = "G1"
            EndHFit = CType(StartH, Int32)
            DrawDimensH()

            EndWFit = OriginPadnW + PadY
            EndWExtend = EndWFit + 40
            StartW = OriginPad1W
            StartH = OriginPad1H - 10
            EndHFit = CType(StartH, Int32)
            AlignTo = OriginCYVH - 160
            TextStr = "Z1"
            DrawDimensH()

            ' The caption row here sits 60 units below the CYV area, 20 higher than in DrawGoalsC.
            StartW = OriginCYVW - 400 - BodyZ
            StartH = OriginCYVH + CYVH + 60
            Gr.DrawString("GX = Side Pad to Pad", TextFont, _
                  TextBrush, StartW, StartH)
            TextBrush.Dispose()
            Pn.Dispose()
            TextFont.Dispose()
        End If
    End Sub

#End Region

End Class
