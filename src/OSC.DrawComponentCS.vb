' Draws scaled outline views of a component onto the form's shared Graphics surface: DrawCompC
' draws a part with a pad at each corner, and DrawCompS draws a part with rows of leads repeated
' at drawPitch. Each routine draws a top view centred on OriginW/OriginH, a side view whose right
' edge is 400 units left of OriginCYVW, and a bottom view 300 units below OriginCYVH + CYVH. Sizes
' come from OSCCalc values multiplied by 100. Both routines use the form-level Pn and Br,
' disposing and recreating them whenever the colour changes. When dimensions are wanted, each
' routine passes them to DrawDimensH/DrawDimensV through shared fields. Gr and the origin and size
' fields are never assigned in this file, so they must be set before either routine runs.
Imports ELMEDEX.ModuleOSCCalc

Partial Public Class OSC
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Colours used by both routines: grComponentLine for outline strokes, grComponentTermA for
    ''' bodies, bands and outlines, and grComponentTermB for pads, arcs and lead borders.
    ''' </summary>
    Dim grComponentLine As Color
    Dim grComponentTermA As Color
    Dim grComponentTermB As Color
    Dim ComponentIsTop As Boolean
    Dim LeadSpanH As Integer
    Dim LeadSpanW As Integer
    Dim HalfLeadSpanW As Integer
    Dim BodyZ As Integer
    Dim HalfLeadH As Integer
    Dim OriginBodyW As Integer
    Dim OriginBodyH As Integer
    Dim OriginLead1H As Integer
    Dim OriginLead1W As Integer
    Dim OriginLeadnH As Integer
    ''' <summary>
    ''' Added to StartH once per lead. Because it is a Single, a fractional pitch accumulates
    ''' without rounding until a coordinate is converted to a Point.
    ''' </summary>
    Dim drawPitch As Single
    Dim PinCount As Integer
    Dim TermT As Integer
    Dim TermW As Integer
    Dim CYVH As Integer
    Dim PinCount2 As Integer
    Dim HalfTermW As Integer
    Dim OriginW As Integer
    Dim OriginH As Integer
    Dim OriginCYVW As Integer
    Dim OriginCYVH As Integer
    ''' <summary>
    ''' Dimension annotations are drawn only when this is set and ComponentIsTop is True.
    ''' </summary>
    Dim DrawDimens As Boolean
    ''' <summary>
    ''' Neither routine creates Gr. Pn and Br are replaced on each colour change and disposed at the
    ''' end of each routine.
    ''' </summary>
    Dim Gr As Graphics
    Dim Pn As Pen
    Dim Br As SolidBrush
    ''' <summary>
    ''' Scratch coordinates reused from step to step. They are also the start point handed to the
    ''' dimension routines.
    ''' </summary>
    Dim StartW As Single
    Dim StartH As Single
    ''' <summary>
    ''' These fields are set just before each DrawDimensH/DrawDimensV call. Horizontal calls set
    ''' EndWExtend, while vertical calls set EndHExtend and Offset.
    ''' </summary>
    Dim EndWFit As Integer
    Dim EndWExtend As Integer
    Dim EndHFit As Integer
    Dim EndHExtend As Integer
    Dim AlignTo As Integer
    Dim Offset As Integer
    Dim TextStr As String

    Public Sub DrawCompC()
        Dim HPointX As Integer
        Dim HPointY As Integer
        Dim LPointX As Integer
        Dim LPointY As Integer
        ' Releases the pen left from an earlier call before a new one is built.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(Me.grComponentLine)
        Pn.Width = 10
        If Br IsNot Nothing Then Br.Dispose()
        Br = New SolidBrush(Me.grComponentTermA)
        Dim mSegLen As Integer
        Dim HPoint As Integer
        Dim LPoint As Integer
        Dim SPoint As Integer
        Dim Toffset As Integer
        Dim Woffset As Integer
        Dim bCode1 As Integer
        Dim bCode2 As Integer
        Dim mHx As Integer
        Dim mH As Integer
        Dim bHy As Integer
        Dim mH1 As Integer
        Dim mLineLen As Integer
        Dim bH As Integer
        Dim mP As Integer
        Dim bP As Integer
        ' All OSCCalc sizes are multiplied by 100 and stored as integers. For example, L1nom 3.2
        ' gives mH 320 and SPoint 160, the half-width about OriginW.
        HPoint = 100 * OSCCalc.Hmax
        mSegLen = 100 * OSCCalc.Tnom
        mHx = OriginCYVW - 400 - HPoint
        bHy = OriginCYVH + CYVH + 300
        ' bCode1 (30) is both the corner-arc radius and the terminal band thickness. bCode2 is the
        ' arc's bounding square, and Toffset (15) is the pad inset from each corner.
        bCode1 = 30
        bCode2 = bCode1 * 2
        Toffset = bCode1 / 2
        Woffset = 30
        mH = 100 * OSCCalc.L1nom
        mH1 = 100 * OSCCalc.L2nom
        SPoint = CInt(mH / 2)
        LPoint = CInt(mH1 / 2)
        mP = 100 * OSCCalc.S1nom
        bP = 100 * OSCCalc.S2nom
        HPointX = CInt(mP / 2)
        LPointX = CInt(bP / 2)
        ' bH is the pad width (Tnom×100 less the inset). mP is reused for the pad height (Wnom×100
        ' less the inset); its earlier S1 half-span is already saved in HPointX.
        bH = mSegLen - Toffset
        mP = CInt(100 * OSCCalc.Wnom) - Toffset
        StartH = OriginH - LPoint
        ' The side view spans OriginH ± LPoint, the same vertical range as the top view, so the
        ' two views line up. Its 30-wide end strip is inset by bCode1 at top and bottom.
        Gr.DrawRectangle(Pn, mHx, StartH, HPoint, mH1)

        StartW = mHx + HPoint - 30
        Gr.DrawRectangle(Pn, StartW, StartH + bCode1, 30, mH1 - 2 * bCode1)

        ' The bottom view spans OriginW ± SPoint, matching the top view horizontally.
        StartW = OriginW - SPoint
        Gr.DrawRectangle(Pn, StartW, bHy, mH, HPoint)

        StartH = bHy + 30
        Gr.DrawRectangle(Pn, StartW + bCode1, bHy, mH - 2 * bCode1, 30)

        ' Each straight edge runs slightly into the corner arcs. With mH 320, the edge is 270 long
        ' and runs from OriginW−135 to OriginW+135. The corners sit at ±160, so the 30-radius arcs
        ' end at ±130, and each end overlaps by 5.
        mLineLen = mH - 2 * bCode1 + 10
        HPointY = mLineLen / 2
        StartW = OriginW - HPointY
        StartH = OriginH - LPoint

        Gr.DrawLine(Pn, StartW, StartH, StartW + mLineLen, StartH)

        StartH = OriginH + LPoint

        Gr.DrawLine(Pn, StartW, StartH, StartW + mLineLen, StartH)

        mLineLen = mH1 - 2 * bCode1 + 10
        LPointY = mLineLen / 2
        StartW = OriginW - SPoint
        StartH = OriginH - LPointY
        Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + mLineLen)
        StartW = OriginW + SPoint
        Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + mLineLen)

        ' Corners and pads are drawn in the terminal colours, so the outline pen is swapped out
        ' here.
        Pn.Dispose()
        Pn = New Pen(Me.grComponentTermA)
        Pn.Width = 10

        'Draw corners
        StartW = OriginW - SPoint - bCode1
        StartH = OriginH - LPoint - bCode1
        Gr.DrawArc(Pn, StartW, StartH, bCode2, bCode2, 0, 93)

        StartW = OriginW + SPoint - bCode1
        Gr.DrawArc(Pn, StartW, StartH, bCode2, bCode2, 90, 93)

        StartW = OriginW - SPoint - bCode1
        StartH = OriginH + LPoint - bCode1
        Gr.DrawArc(Pn, StartW, StartH, bCode2, bCode2, 270, 93)

        StartW = OriginW + SPoint - bCode1
        Gr.DrawArc(Pn, StartW, StartH, bCode2, bCode2, 180, 93)

        'Draw pads
        Br.Dispose()
        ' Each pad is a five-point polygon: a bH by mP rectangle inset Toffset from its body
        ' corner, with its outermost corner cut by a 13-unit chamfer. The later pads mirror the x
        ' or y offsets.
        Br = New SolidBrush(Me.grComponentTermB)
        StartW = OriginW - SPoint + Toffset
        StartH = OriginH - LPoint + Toffset + 13

        ' Dim myPoints(4) gives five elements (indices 0 to 4), one per pentagon vertex. Every
        ' element is overwritten for each pad.
        Dim myPoints(4) As Point
        myPoints(0) = New Point(StartW, StartH)
        StartH = OriginH - LPoint + Toffset + mP
        myPoints(1) = New Point(StartW, StartH)
        StartW = StartW + bH

        myPoints(2) = New Point(StartW, StartH)
        StartH = OriginH - LPoint + Toffset

        myPoints(3) = New Point(StartW, StartH)

        StartW = OriginW - SPoint + Toffset + 13

        myPoints(4) = New Point(StartW, StartH)

        Gr.FillPolygon(Br, myPoints)

        ' For the right-hand pads, x is measured in from the right edge and stepped left by bH.
        StartW = OriginW + SPoint - Toffset
        StartH = OriginH - LPoint + Toffset + 13

        myPoints(0) = New Point(StartW, StartH)
        StartH = OriginH - LPoint + Toffset + mP
        myPoints(1) = New Point(StartW, StartH)
        StartW = StartW - bH

        myPoints(2) = New Point(StartW, StartH)
        StartH = OriginH - LPoint + Toffset

        myPoints(3) = New Point(StartW, StartH)

        StartW = OriginW + SPoint - Toffset - 13

        myPoints(4) = New Point(StartW, StartH)

        Gr.FillPolygon(Br, myPoints)

        ' For the lower pads, y is measured up from OriginH + LPoint.
        StartW = OriginW - SPoint + Toffset
        StartH = OriginH + LPoint - Toffset - 13
        ReDim myPoints(4)

        myPoints(0) = New Point(StartW, StartH)
        StartH = OriginH + LPoint - Toffset - mP
        myPoints(1) = New Point(StartW, StartH)
        StartW = StartW + bH

        myPoints(2) = New Point(StartW, StartH)
        StartH = OriginH + LPoint - Toffset

        myPoints(3) = New Point(StartW, StartH)

        StartW = OriginW - SPoint + Toffset + 13

        myPoints(4) = New Point(StartW, StartH)

        Gr.FillPolygon(Br, myPoints)

        StartW = OriginW + SPoint - Toffset
        StartH = OriginH + LPoint - Toffset - 13

        myPoints(0) = New Point(StartW, StartH)
        StartH = OriginH + LPoint - Toffset - mP
        myPoints(1) = New Point(StartW, StartH)
        StartW = StartW - bH

        myPoints(2) = New Point(StartW, StartH)
        StartH = OriginH + LPoint - Toffset

        myPoints(3) = New Point(StartW, StartH)

        StartW = OriginW + SPoint - Toffset - 13

        myPoints(4) = New Point(StartW, StartH)

        Gr.FillPolygon(Br, myPoints)

        Br.Dispose()
        Br = New SolidBrush(Me.grComponentTermA)

        ' Terminal bands bCode1 thick are filled across the ends of the side and bottom views.
        ' They stop 30 short of the end strips drawn earlier.
        StartH = OriginH - LPoint

        Gr.FillRectangle(Br, mHx, StartH, HPoint - 30, bCode1)

        StartH = OriginH + LPoint - bCode1
        Gr.FillRectangle(Br, mHx, StartH, HPoint - 30, bCode1)

        StartW = OriginW - SPoint
        Gr.FillRectangle(Br, StartW, bHy + 30, bCode1, HPoint - 30)

        StartW = OriginW + SPoint - bCode1
        Gr.FillRectangle(Br, StartW, bHy + 30, bCode1, HPoint - 30)

        'REM dimensions
        If DrawDimens And ComponentIsTop = True Then
            StartW = OriginW + SPoint
            StartH = bHy - 20
            EndWFit = OriginW - SPoint
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = bHy - 60
            TextStr = "L1"
            DrawDimensH()

            StartW = OriginW - HPointX
            StartH = OriginH - LPoint
            EndWFit = OriginW + HPointX
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "S1"
            DrawDimensH()

            StartW = mHx + HPoint + 20
            StartH = OriginH + LPoint
            EndWFit = StartW
            EndHFit = OriginH - LPoint
            EndHExtend = EndHFit - 40
            AlignTo = mHx + HPoint + 60
            Offset = 1
            TextStr = "L2"
            DrawDimensV()

            StartW = OriginW - SPoint
            StartH = OriginH - LPointX
            EndWFit = StartW
            EndHFit = OriginH + LPointX
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "S2"
            DrawDimensV()

            StartW = mHx + HPoint
            StartH = OriginH - LPoint - 20
            EndWFit = mHx
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginH - HalfLeadH - 60
            TextStr = "H"
            DrawDimensH()
        End If
        ' The next call disposes these again and replaces them before drawing.
        Pn.Dispose()
        Br.Dispose()

    End Sub

    ''' <summary>
    ''' The lead count is driven by PinCount and PinCount2, and the lead geometry by TermW, TermT,
    ''' drawPitch and the OriginLead fields.
    ''' </summary>
    Public Sub DrawCompS()

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(Me.grComponentLine)
        Pn.Width = 10

        Dim TermPen As Pen

        ' Local pen in the body colour with the default width of 1, used for the three-sided
        ' terminal outlines.
        Dim BodyColor As Pen = New Pen(Me.grComponentTermA)
        If Br IsNot Nothing Then Br.Dispose()
        Br = New SolidBrush(Me.grComponentTermA)
        Dim LeadTip As Integer
        Dim DiamOffset As Integer
        Dim LPoint As Integer
        Dim SPoint As Integer
        Dim Counter As Integer
        Dim mLeadSpanW As Integer
        Dim mLeadSpanH As Integer
        Dim mH As Integer
        Dim Woffset As Integer
        Dim myPoints(3) As Point
        mH = 100 * OSCCalc.Tnom
        ' The side view is BodyZ wide and ends 400 units before OriginCYVW. The bottom view starts
        ' 300 units below the top of the CYV area.
        mLeadSpanW = OriginCYVW - BodyZ - 400
        mLeadSpanH = OriginCYVH + CYVH + 300

        ' Unlike DrawCompC, LPoint here is half of L1 (horizontal) and SPoint is half of L2
        ' (vertical).
        LPoint = 100 * OSCCalc.L1nom
        SPoint = 100 * OSCCalc.L2nom
        LPoint = CInt(LPoint / 2)
        SPoint = CInt(SPoint / 2)
        DiamOffset = 100 * OSCCalc.Tnom
        Woffset = 100 * OSCCalc.Wnom
        ' The side body is LeadSpanH tall with a 30-wide strip at its right edge. The loop then
        ' outlines one 30 by TermW box per lead on that strip.
        Gr.DrawRectangle(Pn, mLeadSpanW, OriginBodyH, BodyZ, LeadSpanH)
        StartW = mLeadSpanW + BodyZ - 30
        Gr.DrawRectangle(Pn, StartW, OriginBodyH, 30, LeadSpanH)

        StartH = OriginLead1H

        ' CInt rounds halves to even, so PinCount 1 gives 0 iterations, 3 gives 2, 5 gives 2 and 7
        ' gives 4.
        For Counter = 1 To CInt(PinCount / 2)
            Gr.DrawRectangle(Pn, StartW, StartH, 30, TermW)
            StartH = StartH + drawPitch
        Next Counter

        Gr.DrawRectangle(Pn, OriginBodyW, mLeadSpanH, LeadSpanW, BodyZ)
        Gr.DrawRectangle(Pn, OriginBodyW, mLeadSpanH, LeadSpanW, 30)

        ' The body outline is two open three-segment polylines. The top one starts and ends at the
        ' first lead's top edge, and the bottom one at the last lead's lower edge. The side gaps
        ' between leads are drawn inside the terminal loop.
        StartW = OriginW - LPoint
        StartH = OriginH - SPoint
        myPoints(0) = New Point(StartW, OriginLead1H)
        myPoints(1) = New Point(StartW, StartH)
        StartW = OriginW + LPoint
        myPoints(2) = New Point(StartW, StartH)
        myPoints(3) = New Point(StartW, OriginLead1H)

        Gr.DrawLines(Pn, myPoints)

        StartW = OriginW - LPoint
        StartH = OriginH + SPoint
        myPoints(0) = New Point(StartW, OriginLeadnH + TermW)
        myPoints(1) = New Point(StartW, StartH)
        StartW = OriginW + LPoint
        myPoints(2) = New Point(StartW, StartH)
        myPoints(3) = New Point(StartW, OriginLeadnH + TermW)
        Gr.DrawLines(Pn, myPoints)

        'Draw diameters
        TermPen = New Pen(Me.grComponentTermB)
        Br.Dispose()
        Br = New SolidBrush(Me.grComponentTermB)
        ' For example, with TermW 50 the pen width is CInt(13.5) = 14. LeadTip is 33 + 7 + 2.55 =
        ' 42.55, stored as 43. DiamOffset is (50 − 43 + 2.5)/2 = 4.75, stored as 5, so the 43-unit
        ' arc spans StartH+5 to StartH+48.
        TermPen.Width = CInt(((TermW - 0.66 * TermW) / 2) + 5)
        LeadTip = (0.66 * TermW) + (TermPen.Width / 2) + 2.55
        DiamOffset = (TermW - LeadTip + 2.5) / 2
        StartH = OriginLead1H
        For Counter = 1 To PinCount2
            ' The arc's box is centred 5 (half of Pn.Width) left of OriginBodyW. Starting at 270
            ' with a 180° sweep draws the right half, which bulges into the body. The right-side
            ' copy uses 90/180 for the left half.
            StartW = CInt(OriginBodyW - (LeadTip / 2) - (Pn.Width / 2))
            Gr.DrawArc(TermPen, StartW, StartH + DiamOffset, LeadTip, LeadTip, 270, 180)
            'Draw terminals
            ReDim myPoints(4)
            ' A TermT-wide rectangle whose outer edge is replaced by a V that reaches LeadTip/2
            ' inward at mid-height.
            myPoints(0) = New Point(OriginBodyW + CInt(LeadTip / 2), StartH + CInt(TermW / 2))
            myPoints(1) = New Point(OriginBodyW, StartH)
            myPoints(2) = New Point(OriginBodyW + TermT, StartH)
            myPoints(3) = New Point(OriginBodyW + TermT, StartH + TermW)
            myPoints(4) = New Point(OriginBodyW, StartH + TermW)
            Gr.FillPolygon(Br, myPoints)
            'Draw top half border line
            ReDim myPoints(3)
            ' Outlines three sides of the terminal, starting 5 outside it and leaving the outer
            ' edge open.
            myPoints(0) = New Point(OriginBodyW - 5, StartH)
            myPoints(1) = New Point(OriginBodyW + TermT, StartH)
            myPoints(2) = New Point(OriginBodyW + TermT, StartH + TermW)
            myPoints(3) = New Point(OriginBodyW - 5, StartH + TermW)
            Gr.DrawLines(BodyColor, myPoints)
            'Draw diameter 2
            StartW = CInt(OriginW + HalfLeadSpanW - (LeadTip / 2) + (Pn.Width / 2))
            Gr.DrawArc(TermPen, StartW, StartH + DiamOffset, LeadTip, LeadTip, 90, 180)
            'Draw terminals
            ReDim myPoints(4)
            myPoints(0) = New Point(OriginW + HalfLeadSpanW - CInt(LeadTip / 2), StartH + CInt(TermW / 2))
            myPoints(1) = New Point((OriginW + HalfLeadSpanW), StartH)
            myPoints(2) = New Point((OriginW + HalfLeadSpanW - TermT), StartH)
            myPoints(3) = New Point((OriginW + HalfLeadSpanW - TermT), (StartH + TermW))
            myPoints(4) = New Point((OriginW + HalfLeadSpanW), (StartH + TermW))
            Gr.FillPolygon(Br, myPoints)
            ReDim myPoints(3)
            myPoints(0) = New Point((OriginW + HalfLeadSpanW), StartH)
            myPoints(1) = New Point((OriginW + HalfLeadSpanW - TermT), StartH)
            myPoints(2) = New Point((OriginW + HalfLeadSpanW - TermT), StartH + TermW)
            myPoints(3) = New Point((OriginW + HalfLeadSpanW), StartH + TermW)
            Gr.DrawLines(BodyColor, myPoints)
            StartH = StartH + drawPitch

            ' After the step, StartH is the top of the next terminal and StartH − (drawPitch −
            ' TermW) is the bottom of the current one. That gap is the body edge between them; it
            ' is skipped after the last terminal.
            If Counter < PinCount2 Then
                Gr.DrawLine(Pn, OriginBodyW, StartH, OriginBodyW, StartH - (drawPitch - TermW))
                Gr.DrawLine(Pn, (OriginW + HalfLeadSpanW), StartH, (OriginW + HalfLeadSpanW), StartH - (drawPitch - TermW))
            End If
        Next Counter

        ' Each side-view lead is a TermW-wide TermB line overdrawn by a 0.6×TermW TermA line. With
        ' TermW 50 this leaves a 10-unit TermB border on each side. After at least one pass, Pn is
        ' left as the narrow TermA pen.
        StartW = mLeadSpanW
        StartH = OriginLead1H + HalfTermW

        For Counter = 1 To CInt(PinCount / 2)

            Pn.Dispose()
            Pn = New Pen(Me.grComponentTermB)
            Pn.Width = TermW
            Gr.DrawLine(Pn, StartW, StartH, StartW + BodyZ - 30, StartH)
            Pn.Dispose()
            Pn = New Pen(Me.grComponentTermA)
            Pn.Width = CInt(0.6 * TermW)
            Gr.DrawLine(Pn, StartW, StartH, StartW + BodyZ - 30, StartH)
            StartH = StartH + drawPitch

        Next Counter
        'REM dimensions
        If DrawDimens And ComponentIsTop = True Then
            StartW = OriginBodyW + LeadSpanW
            StartH = mLeadSpanH - 20
            EndWFit = OriginBodyW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = mLeadSpanH - 60
            TextStr = "L1"
            DrawDimensH()

            StartW = mLeadSpanW + BodyZ + 20
            StartH = OriginH + HalfLeadH
            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40
            AlignTo = StartW + 40
            Offset = 1
            TextStr = "L2"
            DrawDimensV()

            StartW = mLeadSpanW + BodyZ
            StartH = OriginH - HalfLeadH - 20
            EndWFit = mLeadSpanW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = StartH - 40
            TextStr = "H"
            DrawDimensH()

            StartW = mLeadSpanW - 20
            StartH = OriginLead1H + drawPitch
            EndWFit = StartW
            EndHFit = StartH + TermW
            EndHExtend = EndHFit + 40
            AlignTo = mLeadSpanW - 60
            Offset = 0
            TextStr = "W"
            DrawDimensV()

            StartW = OriginLead1W + TermT
            StartH = OriginLead1H - 20
            EndWFit = OriginLead1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "T"
            DrawDimensH()

            StartW = OriginLead1W - 20
            StartH = OriginLead1H + HalfTermW
            EndWFit = StartW
            EndHFit = StartH + drawPitch
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "P"
            DrawDimensV()
        End If
        ' TermPen and BodyColor are locals, so they are released only here.
        Pn.Dispose()
        Br.Dispose()
        TermPen.Dispose()
        BodyColor.Dispose()

    End Sub

End Class
