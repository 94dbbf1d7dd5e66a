Imports System.Drawing.Drawing2D

Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

    'Decalaration of variables used by more than one subroutine
    'Declaration of Graphic Object Variables

    Sub DrawCompX()
        'Subroutine to draw the component to an accurate scale
        Br = New SolidBrush(grComponentTermB)
        Pn = New Pen(grComponentLine)
        ' The width is in world units, so it is scaled by the transform that Gr carries, like the
        ' outline.
        Pn.Width = 10
        'EndW, EndH variables are used to hold the end point for dimensions
        Dim EndW, EndH As Integer
        ' Despite the names, EndH is a horizontal coordinate (the right edge of the side view left
        ' of the plan) and EndW is a vertical one (the top of the end view below it).
        EndH = OriginCYVW - 400
        EndW = OriginCYVH + CYVH + 300
        Dim W3, ii, jj, TermW3 As Integer
        'Inset of termination parallel to length
        TermW3 = 0.6 * TermT
        ' W3 is the extra height of a wide corner termination, placed above OriginLead1AH so that
        ' its inner edge still lines up with a normal termination of height TermW. With two pins
        ' per end, the wide part is shifted only when W2nom exceeds 0.66 of Pitch; otherwise W3
        ' stays 0 and the extra height grows inward instead.
        If ModuleCHPACalc.CHPACalc.PinsB = 2 Then
            If ModuleCHPACalc.CHPACalc.W2nom > 0.66 * ModuleCHPACalc.CHPACalc.Pitch Then  ' Width larger than 0.66 of pitch
                W3 = TermW2 - TermW
            Else
                W3 = 0
            End If
        Else
            W3 = TermW2 - TermW
        End If
        'Draw Corner Pads and Bodies
        'Draw top left corner pad and body
        'Pts holds the outline points of each termination and body
        Dim Pts(7) As Point
        'F1
        StartW = OriginBodyW + LeadSpanW
        ' The outline starts at the top of the second termination and runs round the corner body
        ' back to the same height on the far side. DrawLines leaves it open there.
        StartH = OriginLead1AH + drawPitch
        Pts(0) = New Point(OriginBodyW + TermW3, StartH)
        'F2
        StartH = OriginLead1AH - W3 + TermW2
        Pts(1) = New Point(OriginBodyW + TermW3, StartH)
        'F3
        Pts(2) = New Point(OriginBodyW, StartH)
        'F4
        Pts(3) = New Point(OriginBodyW, OriginBodyH)
        'F5
        Pts(4) = New Point(StartW, OriginBodyH)
        'F6
        Pts(5) = New Point(StartW, StartH)
        'F7
        Pts(6) = New Point(StartW - TermW3, StartH)
        'F8
        StartH = OriginLead1AH + drawPitch
        Pts(7) = New Point(StartW - TermW3, StartH)
        Gr.DrawLines(Pn, Pts)

        'Draw bottom left corner pad and body
        'B1
        StartW = OriginBodyW + LeadSpanW
        ' This starts at the lower edge of the second-last termination, mirroring the top corner.
        StartH = OriginLeadnAH - drawPitch + TermW
        Pts(0) = New Point(OriginBodyW + TermW3, StartH)
        'B2
        StartH = OriginLeadnAH
        Pts(1) = New Point(OriginBodyW + TermW3, StartH)
        'B3
        Pts(2) = New Point(OriginBodyW, StartH)
        'B4
        Pts(3) = New Point(OriginBodyW, OriginBodyH + LeadSpanH)
        'B5
        Pts(4) = New Point(StartW, OriginBodyH + LeadSpanH)
        'B6
        Pts(5) = New Point(StartW, StartH)
        'B7
        Pts(6) = New Point(StartW - TermW3, StartH)
        'B8
        StartH = OriginLeadnAH - drawPitch + TermW
        Pts(7) = New Point(StartW - TermW3, StartH)
        Gr.DrawLines(Pn, Pts)

        ' jj counts the interior terminations between the two corner ones. The first is drawn in
        ' the If block, so it is decremented once before the loop.
        jj = ModuleCHPACalc.CHPACalc.PinsB - 2
        If jj > 0 Then
            'Draw bottom bodies and corner pads
            jj = jj - 1
            ReDim Pts(3)
            'B1
            StartW = OriginBodyW + LeadSpanW
            StartH = OriginLead1AH + drawPitch
            Pts(0) = New Point(OriginBodyW + TermW3, StartH)
            'B2
            Pts(1) = New Point(OriginBodyW, StartH)
            'B3
            Pts(2) = New Point(OriginBodyW, StartH + TermW)
            'B4
            Pts(3) = New Point(OriginBodyW + TermW3, StartH + TermW)
            Gr.DrawLines(Pn, Pts)

            'Draw bottom corner pads
            'B5
            Pts(0) = New Point(StartW - TermW3, StartH)
            'B6
            Pts(1) = New Point(StartW, StartH)
            'B7
            Pts(2) = New Point(StartW, StartH + TermW)
            'B8
            Pts(3) = New Point(StartW - TermW3, StartH + TermW)
            Gr.DrawLines(Pn, Pts)
        End If
        ' This moves StartH to the lower edge of the first interior termination, where the next
        ' body notch starts.
        StartH = StartH + TermW

        While jj > 0
            ReDim Pts(4)
            'B1
            StartW = OriginBodyW + LeadSpanW
            Pts(0) = New Point(OriginBodyW + TermW3, StartH)
            'B2
            ii = StartH + (drawPitch - TermW)
            Pts(1) = New Point(OriginBodyW + TermW3, ii)
            'B3
            Pts(2) = New Point(OriginBodyW, ii)
            'B4
            Pts(3) = New Point(OriginBodyW, ii + TermW)
            'B5
            Pts(4) = New Point(OriginBodyW + TermW3, ii + TermW)
            Gr.DrawLines(Pn, Pts)

            'Draw top corner pads
            'B6
            Pts(0) = New Point(StartW - TermW3, StartH)
            'B7
            Pts(1) = New Point(StartW - TermW3, ii)
            'B8
            Pts(2) = New Point(StartW, ii)
            'B9
            Pts(3) = New Point(StartW, ii + TermW)
            'B10
            Pts(4) = New Point(StartW - TermW3, ii + TermW)
            Gr.DrawLines(Pn, Pts)
            StartH = StartH + drawPitch
            jj = jj - 1
        End While

        'Draw Outer Rectangle
        Gr.DrawRectangle(Pn, OriginBodyW, EndW, LeadSpanW, BodyZ)
        'Draw Inner Rectangle
        Gr.DrawRectangle(Pn, EndH - BodyZ, OriginBodyH, BodyZ, LeadSpanH)
        'Draw Corner Terminations
        StartW = OriginLead1AW
        StartH = OriginLead1AH - W3
        Gr.FillRectangle(Br, StartW, StartH, TermT, TermW2)

        ' Widening by 5 on each side makes the termination overhang the side-view body outline.
        StartW = EndH - BodyZ - 5
        Gr.FillRectangle(Br, StartW, StartH, BodyZ + 10, TermW2)

        StartW = OriginLead1AW
        StartH = OriginLeadnAH
        Gr.FillRectangle(Br, StartW, StartH, TermT, TermW2)
        StartW = EndH - BodyZ - 5
        Gr.FillRectangle(Br, StartW, StartH, BodyZ + 10, TermW2)

        'Draw Central Terminations
        'Bottom
        StartW = OriginW + HalfLeadW - TermT
        StartH = OriginLead1AH - W3
        Gr.FillRectangle(Br, StartW, StartH, TermT, TermW2)
        StartH = OriginLeadnAH
        Gr.FillRectangle(Br, StartW, StartH, TermT, TermW2)

        'Left
        StartH = OriginLead1AH + drawPitch
        ' Only the terminations between the two corners are drawn here, so nothing is drawn when
        ' PinCountH is below 3.
        For jj = 1 To PinCountH - 2
            StartW = OriginW - HalfLeadW
            Gr.FillRectangle(Br, StartW, StartH, TermT, TermW)
            StartW = OriginW + HalfLeadW - TermT
            Gr.FillRectangle(Br, StartW, StartH, TermT, TermW)
            StartW = EndH - BodyZ - 5
            Gr.FillRectangle(Br, StartW, StartH, BodyZ + 10, TermW)
            StartH = StartH + drawPitch
        Next

        'Draw Component Dimensions
        If DrawDimens = True And ComponentIsTop = True Then
            'StartW & StartH holds the start point for the dim line
            'EndWFit & EndHFit holds the end point when defining where the dimension line should fit to (to the end of the extension lines)
            'EndWExtend & EndHExtend holds the end point of extension line past EndWFit & EndHFit or if Offset = 1, the fit dimension line
            'AlignTo defines the location of the dimension line where applicable
            'TextStr holds value of dimension text
            'Offset used to define which side of the measured item the dimension lines appear
            'Draw HorizontalDimensions
            'L1 Left Toe Dim
            StartW = OriginBodyW + LeadSpanW
            StartH = EndW - 20
            EndWFit = OriginBodyW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = EndW - 60
            TextStr = "L1"
            DrawDimensH()
            'H Body Height
            StartW = OriginBodyW + LeadSpanW + 20
            StartH = EndW
            EndWFit = StartW
            EndHFit = EndW + BodyZ
            EndHExtend = EndHFit + 40
            AlignTo = OriginBodyW + LeadSpanW + 80
            ' Offset is shared state, so it is set before every vertical dimension.
            Offset = 1
            TextStr = "H"
            DrawDimensV()
            'L2 Component Height
            StartW = EndH + 20
            StartH = OriginH + HalfLeadH
            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40
            AlignTo = EndH + 60
            Offset = 1
            TextStr = "L2"
            DrawDimensV()
            'S1 Pad Height
            StartW = OriginLead1AW + TermT
            StartH = OriginH - HalfLeadH - 20
            EndWFit = OriginLeadnAW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "S1"
            DrawDimensH()
            'T1 Height of Term
            StartW = OriginLead1AW + TermT
            StartH = OriginH - HalfLeadH - 20
            EndWFit = OriginLead1AW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "T1"
            DrawDimensH()
            'W2 Width of pad & term
            StartW = EndH - BodyZ - 20
            StartH = OriginLeadnAH
            EndWFit = StartW
            EndHFit = OriginH + HalfLeadH
            EndHExtend = EndHFit + 40
            AlignTo = EndH - BodyZ - 60
            Offset = 0
            TextStr = "W2"
            DrawDimensV()

            'Draw Vertical Dimensions
            'P Component Pitch
            'Only dimension the 1st pad pitch for Side pads - P1 is distance between pads 1 & 2 in vertical group (as pitch for other pads identical)
            If PinCountH > 1 Then
                StartW = OriginLead1AW - 20
                ' With an even side count the pins straddle the centre line, so the first pitch
                ' starts half a pitch above OriginH. With an odd count a pin sits on the centre,
                ' so it starts a full pitch above.
                If ModuleCHPACalc.CHPACalc.SideEven = True Then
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

            ' W1 is measured on the first middle termination, which exists only when there are
            ' three or more side pins.
            If PinCountH > 2 Then
                'W1 Width of side pad & term
                StartW = EndH - BodyZ - 20
                StartH = OriginLead1AH + drawPitch + TermW
                EndWFit = StartW
                EndHFit = OriginLead1AH + drawPitch
                EndHExtend = EndHFit - 40
                AlignTo = EndH - BodyZ - 60
                Offset = 0
                TextStr = "W1"
                DrawDimensV()
            End If
        End If
    End Sub

    Sub DrawGoalsFandV()
        'Subroutine to draw goals to an accurate scale
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)
        Pn.Width = 1
        ' This local brush hides the field Br, so the component brush is left unchanged.
        Dim Br As SolidBrush = New SolidBrush(grGoal)

        'Reset Scale Factor
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        ' The scale transform has just been divided out, so every coordinate is multiplied by
        ' DrawScale here to land where the scaled component outline was drawn, while the 1-unit
        ' pen stays one pixel wide. Assigning Single to Integer rounds to the nearest integer; for
        ' example, OriginH 250 at DrawScale 0.4 gives OH 100.
        Dim OH, OW, BW, BH, LW, LH, L1AH, L1AW, TW, TH, LNAW, LAN As Integer
        Dim L1BW, LNAH, LAN2H, LAN2W, LNBW, T2W, T2H As Integer
        'Convert variables to scaled pixels
        OH = OriginH * DrawScale
        OW = OriginW * DrawScale
        BW = OriginBodyW * DrawScale
        BH = OriginBodyH * DrawScale
        LW = LeadSpanW * DrawScale
        LH = LeadSpanH * DrawScale
        L1AH = OriginLead1AH * DrawScale
        L1AW = OriginLead1AW * DrawScale
        TW = TermT * DrawScale
        TH = TermW * DrawScale
        LNAW = OriginLeadnAW * DrawScale
        LAN = drawPitch * DrawScale
        L1BW = OriginLead1BW * DrawScale
        LNAH = OriginLeadnAH * DrawScale
        LAN2H = HalfLeadSpanH * DrawScale
        LAN2W = HalfLeadSpanW * DrawScale
        LNBW = OriginLeadnBW * DrawScale
        T2W = TermW2 * DrawScale
        T2H = TermT2 * DrawScale
        Dim ii, W2, d As Integer
        Dim p() As Point

        ' The "2F" layout draws only the body and two plain columns of leads. Every other layout
        ' gets corner pins plus notched top, bottom and side pins.
        Select Case ModuleCHPACalc.CHPACalc.PinLayoutType
            Case "2F"
                'Draw Body
                Gr.DrawRectangle(Pn, BW, BH, LW, LH)
                'Draw Leads
                StartH = L1AH
                For ii = 1 To PinCountH
                    Gr.DrawRectangle(Pn, L1AW, StartH, TW, TH)
                    Gr.DrawRectangle(Pn, LNAW, StartH, TW, TH)
                    StartH = StartH + LAN
                Next
            Case Else
                ReDim p(2)
                'Draw the leads (& resize for corner pins.
                'CornerPins
                'Upper Left Corner Pin
                p(0) = New Point(BW, L1AH)
                p(1) = New Point(BW, BH)
                p(2) = New Point(L1BW, BH)
                Gr.DrawLines(Pn, p)
                'Lower Left Corner Pin
                p(0) = New Point(BW, LNAH + TH)
                p(1) = New Point(BW, OH + LAN2H)
                p(2) = New Point(L1BW, OH + LAN2H)
                Gr.DrawLines(Pn, p)

                'Upper Right Corner Pin
                p(0) = New Point(OW + LAN2W, L1AH)
                p(1) = New Point(OW + LAN2W, BH)
                p(2) = New Point(LNBW + T2W, BH)
                Gr.DrawLines(Pn, p)
                'Lower Right Corner Pin
                p(0) = New Point(OW + LAN2W, LNAH + TH)
                p(1) = New Point(OW + LAN2W, OH + LAN2H)
                p(2) = New Point(LNBW + T2W, OH + LAN2H)
                Gr.DrawLines(Pn, p)

                'Centre Pins
                'Upper Pins
                W2 = 0.66 * T2W
                d = (T2W - W2) / 2
                StartW = L1BW
                For ii = 1 To PinCountW
                    StartH = BH - CInt(W2 / 2)
                    ' GDI+ angles run clockwise with y pointing down, so 0 to 180 is the lower
                    ' half. This bows the top pins' notch into the body, and the bottom pins use
                    ' 180 to 180 to bow upward.
                    Gr.DrawArc(Pn, StartW + d, StartH, W2, W2, 0, 180)
                    ReDim p(5)
                    p(0) = New Point(StartW + d, BH)
                    p(1) = New Point(StartW, BH)
                    p(2) = New Point(StartW, BH + T2H)
                    p(3) = New Point(StartW + T2W, BH + T2H)
                    p(4) = New Point(StartW + T2W, BH)
                    p(5) = New Point(StartW + T2W - d, BH)
                    Gr.DrawLines(Pn, p)
                    StartH = OH + LAN2H - CInt(W2 / 2)
                    Gr.DrawArc(Pn, StartW + d, StartH, W2, W2, 180, 180)
                    p(0) = New Point(StartW + d, OH + LAN2H)
                    p(1) = New Point(StartW, OH + LAN2H)
                    p(2) = New Point(StartW, OH + LAN2H - T2H)
                    p(3) = New Point(StartW + T2W, OH + LAN2H - T2H)
                    p(4) = New Point(StartW + T2W, OH + LAN2H)
                    p(5) = New Point(StartW + T2W - d, OH + LAN2H)
                    Gr.DrawLines(Pn, p)
                    StartW = StartW + LAN
                    If ii < PinCountW Then
                        ' StartW has already moved on to the next pad, so this joins the current
                        ' pad's right edge to the next pad's left edge. It is skipped after the
                        ' last pad so the line does not run past the corner.
                        Gr.DrawLine(Pn, StartW, BH, StartW - (LAN - T2W), BH)
                        Gr.DrawLine(Pn, StartW, OH + LAN2H, StartW - (LAN - T2W), OH + LAN2H)
                    End If
                Next

                'Side Pins
                W2 = 0.66 * TH
                d = (TH - W2) / 2
                StartH = L1AH
                For ii = 1 To PinCountH
                    StartW = BW - CInt(W2 / 2)
                    ' 270 through 0 to 90 is the right half, bowing the left-hand pins inward. The
                    ' right-hand pins use 90 to 270.
                    Gr.DrawArc(Pn, StartW, StartH + d, W2, W2, 270, 180)
                    ReDim p(5)
                    p(0) = New Point(BW, StartH + d)
                    p(1) = New Point(BW, StartH)
                    p(2) = New Point(BW + TW, StartH)
                    p(3) = New Point(BW + TW, StartH + TH)
                    p(4) = New Point(BW, StartH + TH)
                    p(5) = New Point(BW, StartH + TH - d)
                    Gr.DrawLines(Pn, p)

                    StartW = OW + LAN2W - CInt(W2 / 2)
                    Gr.DrawArc(Pn, StartW, StartH + d, W2, W2, 90, 180)
                    p(0) = New Point(OW + LAN2W, StartH + d)
                    p(1) = New Point(OW + LAN2W, StartH)
                    p(2) = New Point(OW + LAN2W - TW, StartH)
                    p(3) = New Point(OW + LAN2W - TW, StartH + TH)
                    p(4) = New Point(OW + LAN2W, StartH + TH)
                    p(5) = New Point(OW + LAN2W, StartH + TH - d)
                    Gr.DrawLines(Pn, p)
                    StartH = StartH + LAN
                    If ii < PinCountH Then
                        Gr.DrawLine(Pn, BW, StartH, BW, StartH - (LAN - TH))
                        Gr.DrawLine(Pn, OW + LAN2W, StartH, OW + LAN2W, StartH - (LAN - TH))
                    End If
                Next
        End Select

        'reset scale
        Gr.ScaleTransform(DrawScale, DrawScale)
        Br.Dispose()

        'Draw Goals Dimensions
        'StartW & StartH holds the start point for the dim line
        'EndWFit & EndHFit holds the end point when defining where the dimension line should fit to (to the end of the extension lines)
        'EndWExtend & EndHExtend holds the end point of extension line past EndWFit & EndHFit or if Offset = 1, the fit dimension line
        'AlignTo defines the location of the dimension line where applicable
        'TextStr holds value of dimension text
        'Offset used to define which side of the measured item the dimension lines appeare
        'Draw optional toe, heel & side goals
        If DrawDimens = True And GoalIsTop = True Then
            Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TextBr As New SolidBrush(grText)

            'Toe
            StartH = OriginLeadnAH + HalfTermW
            Gr.DrawLine(Pn, CSng(OriginW + HalfLeadSpanW + 10), StartH, OriginCYVW + CYVW + 40, StartH)
            ' Each label starts 20 units past the end of its leader line.
            Gr.DrawString("TOE", TextFont, TextBr, CSng(OriginCYVW + CYVW + 60), StartH - 35)

            'Side
            StartW = OriginW + HalfLeadSpanW - HalfTermT
            StartH = OriginLeadnAH
            ReDim p(2)
            p(0) = New Point(StartW, StartH - 10)
            p(1) = New Point(StartW + 40, StartH - 50)
            p(2) = New Point(OriginCYVW + CYVW + 40, StartH - 50)
            Gr.DrawLines(Pn, p)
            Gr.DrawString("SIDE", TextFont, TextBr, CSng(OriginCYVW + CYVW + 60), StartH - 85)

            'Heel
            StartW = OriginW + HalfLeadSpanW - TermT - 10
            StartH = OriginLeadnAH + HalfTermW
            p(0) = New Point(StartW, StartH)
            p(1) = New Point(StartW - 70, StartH + 70)
            p(2) = New Point(OriginCYVW + CYVW + 40, StartH + 70)
            Gr.DrawLines(Pn, p)
            Gr.DrawString("HEEL", TextFont, TextBr, CSng(OriginCYVW + CYVW + 60), StartH + 35)

            'Draw Horizontal Dimensions
            'Pad Spacing in X Direction (G1)
            StartW = OriginPadnAW
            StartH = OriginPad1AH - 20
            ' G1 runs from the left edge of pad nA back to the right edge of pad 1A. For example,
            ' Pad1AW 100, PadY 60 and PadnAW 300 give a gap of 140, and Z1 below gives 260.
            EndWFit = OriginPad1AW + PadY
            EndWExtend = OriginCYVW - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "G1"
            DrawDimensH()

            'Outer Extents of Pad
            StartW = OriginPad1AW
            StartH = OriginPad1AH - 10
            EndWFit = OriginPadnAW + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            ' Z1 sits 100 units further out than G1 so the two dimension lines do not overlap.
            AlignTo = OriginCYVH - 160
            TextStr = "Z1"
            DrawDimensH()

            'Draw Corner Goals (G2 & Z2)
            'textual description
            'at bottom of drawing
            StartW = OriginCYVW - 400 - BodyZ
            StartH = OriginCYVH + CYVH + 60
            Gr.DrawString("GX = Side Pad to Pad", TextFont, TextBr, StartW, StartH)
            ' The corner-pad text and the G2 and Z2 dimensions only apply when there are pins
            ' along the width.
            If PinCountW > 0 Then
                StartH = StartH + 80
                Gr.DrawString("GY = Corner Pad to Pad", TextFont, TextBr, StartW, StartH)

                'G2 Dimension Corner Pad Spacing
                StartW = OriginPad1BW - 20
                ' The pads are centred HalfCH either side of OriginH, so G2 spans CH minus PadY.
                ' For example, HalfCH 200 and HalfPadY 30 give 340, and Z2 gives 460.
                StartH = OriginH - HalfCH + HalfPadY
                EndWFit = StartW
                EndHFit = OriginH + HalfCH - HalfPadY
                EndHExtend = OriginCYVH + CYVH + 40
                AlignTo = OriginCYVW - 80
                Offset = 0
                TextStr = "G2"
                DrawDimensV()

                'Qutsude Extents of Pad
                StartW = OriginPad1BW - 10
                StartH = OriginH - HalfCH - HalfPadY
                EndWFit = StartW
                EndHFit = OriginH + HalfCH + HalfPadY
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW - 180
                Offset = 0
                TextStr = "Z2"
                DrawDimensV()
            End If
            TextBr.Dispose()
        End If
    End Sub

End Class
