' Draws a four-sided land pattern onto the shared Graphics object Gr in four layers: terminal goal
' outlines, an assembly outline with pads, silkscreen corners, and the courtyard. Each Draw method
' replaces the shared pen Pn with one in its layer colour. It positions everything relative to
' origin and half-size fields that must already be computed, and reads pad positions, pad rotation
' and pin-1 data from ModuleQuadCalc.QuadCalc. When DrawDimens and that layer's IsTop flag are
' both true, the method loads the shared fields StartW, StartH, EndWFit, EndHFit,
' EndWExtend/EndHExtend, AlignTo, Offset and TextStr, then calls DrawDimensH or DrawDimensV, which
' take their input from those fields.
Imports VB = Microsoft.VisualBasic

Partial Public Class LCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Outlines the package edge as a chain of polylines, with a semicircle and a rectangular notch
    ''' at every terminal, then optionally adds TOE/HEEL/SIDE labels and the G1, G2, Z1 and Z2
    ''' dimensions.
    ''' </summary>
    Public Sub DrawGoalsStd()
        Pn = New Pen(grGoal)
        Pn.Width = 1

        Dim Br As New SolidBrush(grGoal)
        ' Shrinks the world transform by DrawScale while every length below is multiplied by
        ' DrawScale before being stored in an Integer. Net positions are unchanged, but rounding
        ' happens DrawScale times finer; for example, with OriginBodyW 100 and DrawScale 10, BodyW
        ' is 1000 and is drawn at 100. The matching ScaleTransform(DrawScale, DrawScale) after the
        ' loops must stay, or Gr stays shrunk for every later draw.
        Gr.ScaleTransform((1 / DrawScale), (1 / DrawScale))

        Dim drawPitch As Single
        Dim BodyH As Integer
        Dim DBW As Integer
        Dim DBH As Integer
        Dim BodyW As Integer
        Dim Lead1AH As Integer
        Dim Lead1BW As Integer
        Dim LeadnAH As Integer
        Dim LeadnBW As Integer
        Dim TermW As Integer
        Dim TermT As Integer
        Dim HalfTermW As Integer
        Dim HalfLeadSpanH As Integer
        Dim HalfLeadSpanW As Integer
        Dim DimenDrawOff As Integer

        Dim P() As Point
        Dim P1() As Point
        Dim P2() As Point
        Dim P3() As Point
        Dim P4() As Point
        Dim P5() As Point
        Dim P6() As Point
        Dim P7() As Point
        Dim P8() As Point
        Dim P9() As Point
        Dim P10() As Point
        Dim P11() As Point
        Dim P12() As Point
        Dim P13() As Point
        Dim I As Integer

        ' These locals share names with form fields, so from here on the bare names mean the
        ' scaled copies.
        BodyW = (OriginBodyW * DrawScale)
        Lead1AH = (OriginLead1AH * DrawScale)
        BodyH = (OriginBodyH * DrawScale)
        Lead1BW = (OriginLead1BW * DrawScale)
        LeadnAH = (OriginLeadnAH * DrawScale)
        ' Me. is required because the local TermW hides the field of the same name; without it,
        ' the right side would read the still-zero local.
        TermW = Me.TermW * DrawScale
        TermT = Me.TermT * DrawScale
        DBH = (OriginH * DrawScale)
        DBW = (OriginW * DrawScale)
        HalfLeadSpanH = (Me.HalfLeadSpanH * DrawScale)
        HalfTermW = (Me.HalfTermW * DrawScale)
        drawPitch = (Me.drawPitch * DrawScale)
        HalfLeadSpanW = (Me.HalfLeadSpanW * DrawScale)
        LeadnBW = (OriginLeadnBW * DrawScale)

        ' Corner cut of 40 units (before scaling), used by the first polyline; the variable is
        ' reused inside the loop for a different purpose.
        DimenDrawOff = (40 * DrawScale)

        ' Top-left corner with a diagonal cut. The polyline runs down the left edge from the first
        ' side terminal, across the cut, and along the top edge to Lead1BW, where the first top
        ' terminal's outline starts.
        ReDim P(3)
        P(0) = New Point(BodyW, Lead1AH)
        P(1) = New Point(BodyW, (BodyH + DimenDrawOff))
        P(2) = New Point((BodyW + DimenDrawOff), BodyH)
        P(3) = New Point(Lead1BW, BodyH)
        P1 = P
        Gr.DrawLines(Pn, P1)

        ' Square bottom-left corner, running from just below the last left-side terminal (LeadnAH
        ' + TermW) to the bottom edge at Lead1BW.
        ReDim P(2)
        P(0) = New Point(BodyW, (LeadnAH + TermW))
        P(1) = New Point(BodyW, (DBH + HalfLeadSpanH))
        P(2) = New Point(Lead1BW, (DBH + HalfLeadSpanH))
        P2 = P
        Gr.DrawLines(Pn, P2)

        ' Each pass draws one top-row and one bottom-row terminal. Every polyline ends at StartW +
        ' drawPitch, the next terminal's start, so the pieces join into one continuous edge.
        StartW = Lead1BW
        For I = 1 To PinCountW
            StartH = (BodyH - HalfTermW)
            ' GDI+ measures angles clockwise with y pointing down, so 0 to 180 is the lower half.
            ' This gives a semicircle of diameter TermW centred on the top edge at StartW +
            ' HalfTermW.
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 0, 180)

            ' When the pin-1-top option is checked, the centre terminal's notch is drawn 81 units
            ' (before scaling) deeper than the others; otherwise every notch has depth TermT.
            If RadioButtonPin1Top.Checked Then
                DimenDrawOff = (81 * DrawScale)
            Else
                DimenDrawOff = 0
            End If

            ' Picks the centre pin. With an even side count of 6 the deeper notch is pin 3 (6 /
            ' 2). With an odd count of 5 it is pin 3 ((5 + 1) / 2).
            If ModuleQuadCalc.QuadCalc.SideAEven Then
                If I = (PinCountW / 2) Then
                    ReDim P(4)
                    P(0) = New Point(StartW, BodyH)
                    P(1) = New Point(StartW, (BodyH + TermT + DimenDrawOff))
                    P(2) = New Point((StartW + TermW), (BodyH + TermT + DimenDrawOff))
                    P(3) = New Point((StartW + TermW), BodyH)
                    P(4) = New Point((StartW + drawPitch), BodyH)
                    P3 = P
                    Gr.DrawLines(Pn, P3)
                Else
                    ReDim P(4)
                    P(0) = New Point(StartW, BodyH)
                    P(1) = New Point(StartW, (BodyH + TermT))
                    P(2) = New Point((StartW + TermW), (BodyH + TermT))
                    P(3) = New Point((StartW + TermW), BodyH)
                    P(4) = New Point((StartW + drawPitch), BodyH)
                    P4 = P
                    Gr.DrawLines(Pn, P4)
                End If
            Else
                If I = ((PinCountW + 1) / 2) Then
                    ReDim P(4)
                    P(0) = New Point(StartW, BodyH)
                    P(1) = New Point(StartW, (BodyH + TermT + DimenDrawOff))
                    P(2) = New Point((StartW + TermW), (BodyH + TermT + DimenDrawOff))
                    P(3) = New Point((StartW + TermW), BodyH)
                    P(4) = New Point((StartW + drawPitch), BodyH)
                    P5 = P
                    Gr.DrawLines(Pn, P5)
                Else
                    ReDim P(4)
                    P(0) = New Point(StartW, BodyH)
                    P(1) = New Point(StartW, (BodyH + TermT))
                    P(2) = New Point((StartW + TermW), (BodyH + TermT))
                    P(3) = New Point((StartW + TermW), BodyH)
                    P(4) = New Point((StartW + drawPitch), BodyH)
                    P6 = P
                    Gr.DrawLines(Pn, P6)
                End If
            End If

            ' Bottom row mirrors the top: the arc spans 180 to 360 (upper half), and the notch
            ' rises by TermT from the bottom edge at DBH + HalfLeadSpanH.
            StartH = (DBH + HalfLeadSpanH - HalfTermW)
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 180, 180)

            ReDim P(4)
            P(0) = New Point(StartW, (DBH + HalfLeadSpanH))
            P(1) = New Point(StartW, (DBH + HalfLeadSpanH - TermT))
            P(2) = New Point((StartW + TermW), (DBH + HalfLeadSpanH - TermT))
            P(3) = New Point((StartW + TermW), (DBH + HalfLeadSpanH))
            P(4) = New Point((StartW + drawPitch), (DBH + HalfLeadSpanH))
            P7 = P
            Gr.DrawLines(Pn, P7)

            StartW += drawPitch
        Next I

        ' Right-hand corners. They run from the right edge at DBW + HalfLeadSpanW to LeadnBW +
        ' TermW, the far side of the last top and bottom terminal.
        ReDim P(2)
        P(0) = New Point((DBW + HalfLeadSpanW), Lead1AH)
        P(1) = New Point((DBW + HalfLeadSpanW), BodyH)
        P(2) = New Point((LeadnBW + TermW), BodyH)
        P8 = P
        Gr.DrawLines(Pn, P8)


        ReDim P(2)
        P(0) = New Point((DBW + HalfLeadSpanW), (LeadnAH + TermW))
        P(1) = New Point((DBW + HalfLeadSpanW), (DBH + HalfLeadSpanH))
        P(2) = New Point((LeadnBW + TermW), (DBH + HalfLeadSpanH))
        P9 = P
        Gr.DrawLines(Pn, P9)

        ' Left and right columns advance down by drawPitch starting at Lead1AH, the same y where
        ' the corner polylines began.
        StartH = Lead1AH
        For I = 1 To PinCountH
            StartW = (BodyW - HalfTermW)
            ' 270 swept 180 is the right half of the circle, centred on the left edge at BodyW, so
            ' it bulges into the body like the notch beside it.
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 270, 180)

            ReDim P(4)
            P(0) = New Point(BodyW, StartH)
            P(1) = New Point((BodyW + TermT), StartH)
            P(2) = New Point((BodyW + TermT), (StartH + TermW))
            P(3) = New Point(BodyW, (StartH + TermW))
            P(4) = New Point(BodyW, (StartH + drawPitch))
            P10 = P
            Gr.DrawLines(Pn, P10)

            StartW = (DBW + HalfLeadSpanW - HalfTermW)
            ' 90 swept 180 is the left half, so on the right edge both arc and notch point inward
            ' (toward smaller x).
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 90, 180)

            ReDim P(4)
            P(0) = New Point((DBW + HalfLeadSpanW), StartH)
            P(1) = New Point(((DBW + HalfLeadSpanW) - TermT), StartH)
            P(2) = New Point(((DBW + HalfLeadSpanW) - TermT), (StartH + TermW))
            P(3) = New Point((DBW + HalfLeadSpanW), (StartH + TermW))
            P(4) = New Point((DBW + HalfLeadSpanW), (StartH + drawPitch))
            P11 = P
            Gr.DrawLines(Pn, P11)

            StartH += drawPitch
        Next

        'set scale back to 1 to write text
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' From here coordinates are unscaled again. VB And on two Booleans evaluates both sides.
        If (DrawDimens And GoalIsTop) Then
            Pn = New Pen(grText)
            Pn.Width = 5
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim BrText As New SolidBrush(grText)

            ReDim P(2)
            ' TOE leader starts 20 below OriginH + HalfLeadH at the last top pad's centre, runs
            ' diagonally 90 right and 110 down, then 40 across to the label. HEEL mirrors it
            ' upward from TermLH higher.
            P(0) = New Point((OriginPadnBW + HalfPadX), ((OriginH + HalfLeadH) + 20))
            P(1) = New Point(((OriginPadnBW + HalfPadX) + 90), ((OriginH + HalfLeadH) + 110))
            P(2) = New Point(((OriginPadnBW + HalfPadX) + 130), ((OriginH + HalfLeadH) + 110))
            P12 = P
            Gr.DrawLines(Pn, P12)
            Gr.DrawString("TOE", TextFont, BrText, ((OriginPadnBW + HalfPadX) + 150), ((OriginH + HalfLeadH) + 75))

            ReDim P(2)
            P(0) = New Point((OriginPadnBW + HalfPadX), ((OriginH + HalfLeadH) - TermLH))
            P(1) = New Point(((OriginPadnBW + HalfPadX) + 90), (((OriginH + HalfLeadH) - TermLH) - 90))
            P(2) = New Point(((OriginPadnBW + HalfPadX) + 130), (((OriginH + HalfLeadH) - TermLH) - 90))
            P13 = P
            Gr.DrawLines(Pn, P13)
            Gr.DrawString("HEEL", TextFont, BrText, ((OriginPadnBW + HalfPadX) + 150), (((OriginH + HalfLeadH) - TermLH) - 120))

            Gr.DrawLine(Pn, ((OriginPadnBW + PadX) + 10), ((OriginH + HalfLeadH) - HalfTermT), ((OriginPadnBW + PadX) + 130), ((OriginH + HalfLeadH) - HalfTermT))
            Gr.DrawString("SIDE", TextFont, BrText, ((OriginPadnBW + PadX) + 150), (((OriginH + HalfLeadH) - HalfTermT) - 35))

            ' The dimension routines read these shared fields, so all of them must be set before
            ' each call. A value left unset keeps whatever the previous dimension stored.
            StartW = (OriginPad1BW - 20)
            StartH = ((OriginH - HalfCW) + HalfPadY)
            EndWFit = StartW
            ' G2 spans the inner pad edges: with HalfCW 300 and HalfPadY 50, it runs from OriginH
            ' - 250 to OriginH + 250.
            EndHFit = ((OriginH + HalfCW) - HalfPadY)
            EndHExtend = ((OriginCYVH + CYVH) + 40)
            AlignTo = (OriginCYVW - 80)
            Offset = 0
            TextStr = "G2"
            DrawDimensV()

            StartW = OriginPadnAW
            StartH = (OriginPad1AH - 20)
            EndWFit = (OriginPad1AW + PadY)
            EndWExtend = (OriginCYVW - 40)
            EndHFit = StartH
            AlignTo = (OriginCYVH - 60)
            TextStr = "G1"
            DrawDimensH()

            ' Z2 spans the outer pad edges instead. With the same numbers it runs from OriginH -
            ' 350 to OriginH + 350, and its line sits 100 units further left (AlignTo - 180 versus
            ' - 80).
            StartW = (OriginPad1BW - 10)
            StartH = ((OriginH - HalfCW) - HalfPadY)
            EndWFit = StartW
            EndHFit = ((OriginH + HalfCW) + HalfPadY)
            EndHExtend = (EndHFit + 40)
            AlignTo = (OriginCYVW - 180)
            Offset = 0
            TextStr = "Z2"
            DrawDimensV()

            StartW = OriginPad1AW
            StartH = (OriginPad1AH - 10)
            EndWFit = (OriginPadnAW + PadY)
            EndWExtend = (EndWFit + 40)
            EndHFit = StartH
            AlignTo = (OriginCYVH - 160)
            TextStr = "Z1"
            DrawDimensH()

            ' The GX legend is written only when a side has more than one pin. The GY line always
            ' goes 80 units below StartH.
            If (PinCountW > 1) Then
                StartW = OriginCYVW
                StartH = ((OriginCYVH + CYVH) + 60)
                Gr.DrawString("GX = Side Pad to Pad", TextFont, BrText, StartW, StartH)
            End If
            StartH += 80
            Gr.DrawString("GY = Corner Pad to Pad", TextFont, BrText, StartW, StartH)
            BrText.Dispose()

        End If
        Br.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the body outline, a pin-1 circle, and every pad as a thick stroke; adds L1max/L2max
    ''' dimensions on request.
    ''' </summary>
    Public Sub DrawAsyStd()
        Pn = New Pen(grAssembly)
        Pn.Width = 20

        Dim Br As New SolidBrush(grAssembly)

        '*********Draw Assembly
        Dim P() As Point

        ' DrawPolygon closes the shape back to P(0), so the five points give a rectangle whose
        ' top-left corner is cut by 40 units.
        ReDim P(4)
        P(0) = New Point(OriginBodyW, (OriginBodyH + 40))
        P(1) = New Point((OriginBodyW + 40), OriginBodyH)
        P(2) = New Point((OriginW + HalfLeadSpanW), OriginBodyH)
        P(3) = New Point((OriginW + HalfLeadSpanW), (OriginH + HalfLeadSpanH))
        P(4) = New Point(OriginBodyW, (OriginH + HalfLeadSpanH))
        Gr.DrawPolygon(Pn, P)

        'Ellipse directly over Pin1
        If (ModuleQuadCalc.QuadCalc.Pin1Location = "T") Then
            ' The 100-unit circle's -50 offset centres it horizontally. It sits on OriginW when
            ' the side count is odd (a pin lies on the centre line), or half a pitch left when
            ' even, where the pin-1 pad sits.
            StartH = (((OriginH - HalfCW) + HalfPadY2) + (HalfPadY2 - HalfPadY) + 40)
            If (ModuleQuadCalc.QuadCalc.SideAEven) Then
                StartW = ((OriginW - CInt(drawPitch / 2)) - 50)
            Else
                StartW = (OriginW - 50)
            End If
            Gr.DrawEllipse(Pn, StartW, StartH, 100, 100)
        Else
            ' For pin 1 elsewhere, the circle sits 40 units inside the corner formed by the top
            ' and left pad rows.
            StartH = (((OriginH - HalfCW) + HalfPadY) + 40)
            StartW = (((OriginW - HalfCH) + HalfPadY) + 40)
            Gr.DrawEllipse(Pn, StartW, StartH, 100, 100)
        End If

        Dim I As Integer
        For I = 1 To ModuleQuadCalc.QuadCalc.PinsTotal
            ' Pad locations are scaled by 100 and rounded, and y is negated because screen y grows
            ' downward. For example, (1.27, -2.5) gives OriginW + 127, OriginH + 250.
            StartW = (OriginW + CInt(100 * ModuleQuadCalc.QuadCalc.PadLocation(0, I)))
            StartH = (OriginH - CInt(100 * ModuleQuadCalc.QuadCalc.PadLocation(1, I)))
            Pn.Width = PadX
            If (ModuleQuadCalc.QuadCalc.txtPadShape = "R") Then
                ' Any non-zero rotation draws the pad vertically. Pin 1 uses HalfPadY2, so its
                ' length can differ from the other pads.
                If (ModuleQuadCalc.QuadCalc.PadRotation(I) = 0) Then
                    Gr.DrawLine(Pn, (StartW - HalfPadY), StartH, (StartW + HalfPadY), StartH)
                Else
                    If (I = 1) Then
                        Gr.DrawLine(Pn, StartW, (StartH - HalfPadY2), StartW, (StartH + HalfPadY2))
                    Else
                        Gr.DrawLine(Pn, StartW, (StartH - HalfPadY), StartW, (StartH + HalfPadY))
                    End If
                End If
            Else

                ' Rounded pads end in two filled PadX-diameter circles with a stroke between their
                ' centres. The total length still equals 2*HalfPadY.
                If (ModuleQuadCalc.QuadCalc.PadRotation(I) = 0) Then
                    Gr.FillEllipse(Br, (StartW - HalfPadY), (StartH - HalfPadX), PadX, PadX)
                    Gr.DrawLine(Pn, ((StartW - HalfPadY) + HalfPadX), StartH, ((StartW + HalfPadY) - HalfPadX), StartH)
                    Gr.FillEllipse(Br, ((StartW + HalfPadY) - PadX), (StartH - HalfPadX), PadX, PadX)
                Else
                    If (I = 1) Then
                        Gr.FillEllipse(Br, (StartW - HalfPadX), (StartH - HalfPadY2), PadX, PadX)
                        Gr.DrawLine(Pn, StartW, ((StartH - HalfPadY2) + HalfPadX), StartW, ((StartH + HalfPadY2) - HalfPadX))
                        Gr.FillEllipse(Br, (StartW - HalfPadX), ((StartH + HalfPadY2) - PadX), PadX, PadX)
                    Else
                        Gr.FillEllipse(Br, (StartW - HalfPadX), (StartH - HalfPadY), PadX, PadX)
                        Gr.DrawLine(Pn, StartW, ((StartH - HalfPadY) + HalfPadX), StartW, ((StartH + HalfPadY) - HalfPadX))
                        Gr.FillEllipse(Br, (StartW - HalfPadX), ((StartH + HalfPadY) - PadX), PadX, PadX)
                    End If
                End If

            End If
        Next

        ' L1max measures the full lead span across the bottom, 20 below the body. L2max measures
        ' it down the left side, 20 to the left.
        If (DrawDimens And AssemblyIsTop) Then
            StartW = (OriginW + HalfLeadSpanW)
            StartH = ((OriginH + HalfLeadSpanH) + 20)
            EndWFit = OriginW - HalfLeadSpanW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = (OriginCYVH + CYVH) + 60
            TextStr = "L1max"
            DrawDimensH()

            StartW = ((OriginW - HalfLeadSpanW) - 20)
            StartH = (OriginH + HalfLeadSpanH)
            EndWFit = StartW
            EndHFit = OriginH - HalfLeadSpanH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 130
            Offset = 0
            TextStr = "L2max"
            DrawDimensV()
        End If
        Br.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the silkscreen outline only at its four corners, plus the post-assembly dot and the
    ''' R1/R2 dimensions.
    ''' </summary>
    Public Sub DrawSilkStd()
        Pn = New Pen(grSilk)
        Pn.Width = 20

        'Draw Silk 
        Dim P() As Point

        ' Each corner piece stops 20 units short of the outermost pad edges (Pad1 and Padn ±
        ' PadX), so the silk never runs across a pad row. Only the top-left piece has the 40-unit
        ' cut marking pin 1.
        ReDim P(3)
        P(0) = New Point((OriginPad1BW - 20), (OriginH - HalfSilkH))
        P(1) = New Point(((OriginW - HalfSilkW) + 40), (OriginH - HalfSilkH))
        P(2) = New Point((OriginW - HalfSilkW), ((OriginH - HalfSilkH) + 40))
        P(3) = New Point((OriginW - HalfSilkW), (OriginPad1AH - 20))
        Gr.DrawLines(Pn, P)

        ReDim P(2)
        P(0) = New Point(((OriginPadnBW + PadX) + 20), (OriginH - HalfSilkH))
        P(1) = New Point((OriginW + HalfSilkW), (OriginH - HalfSilkH))
        P(2) = New Point((OriginW + HalfSilkW), (OriginPad1AH - 20))
        Gr.DrawLines(Pn, P)

        ReDim P(2)
        P(0) = New Point((OriginW + HalfSilkW), ((OriginPadnAH + PadX) + 20))
        P(1) = New Point((OriginW + HalfSilkW), (OriginH + HalfSilkH))
        P(2) = New Point(((OriginPadnBW + PadX) + 20), (OriginH + HalfSilkH))
        Gr.DrawLines(Pn, P)

        ReDim P(2)
        P(0) = New Point((OriginPad1BW - 20), (OriginH + HalfSilkH))
        P(1) = New Point((OriginW - HalfSilkW), (OriginH + HalfSilkH))
        P(2) = New Point((OriginW - HalfSilkW), ((OriginPadnAH + PadX) + 20))
        Gr.DrawLines(Pn, P)


        ' *******Post Assy Dot
        Dim BrDot As New SolidBrush(grDot)
        ' The dot position is scaled by 100 with y negated, like the pads, and -25 centres the
        ' 50-unit circle on it.
        StartW = ((OriginW + CInt(ModuleQuadCalc.QuadCalc.PostAssyDotLocation(0) * 100)) - 25)
        StartH = ((OriginH - CInt(ModuleQuadCalc.QuadCalc.PostAssyDotLocation(1) * 100)) - 25)
        Gr.FillEllipse(BrDot, StartW, StartH, 50, 50)
        BrDot.Dispose()

        ' R1 spans the silk width below the outline; R2 spans its height to the right.
        If (DrawDimens And SilkIsTop) Then
            StartW = (OriginW + HalfSilkW)
            StartH = ((OriginH + HalfSilkH) + 20)
            EndWFit = OriginW - HalfSilkW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = (OriginCYVH + CYVH) + 60
            TextStr = "R1"
            DrawDimensH()

            StartW = ((OriginW + HalfSilkW) + 20)
            StartH = (OriginH - HalfSilkH)
            EndWFit = StartW
            EndHFit = OriginH + HalfSilkH
            EndHExtend = EndHFit + 40
            AlignTo = ((OriginCYVW + CYVW) + 60)
            Offset = 0
            TextStr = "R2"
            DrawDimensV()
        End If

    End Sub

    ''' <summary>
    ''' Draws an origin crosshair and the courtyard rectangle, with V1 above it and V2 to its right
    ''' when requested.
    ''' </summary>
    Public Sub DrawCYStd()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5

        ' Crosshair arms reach 25 units each way from OriginW, OriginH.
        Gr.DrawLine(Pn, (OriginW - 25), OriginH, (OriginW + 25), OriginH)
        Gr.DrawLine(Pn, OriginW, (OriginH - 25), OriginW, (OriginH + 25))


        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYVW, CYVH)

        ' V1 runs right to left along the top edge, 20 above it; V2 runs down the right edge, 20
        ' to the right.
        If (DrawDimens And CourtyardIsTop) Then
            StartW = (OriginCYVW + CYVW)
            StartH = ((OriginCYVH - 20))
            EndWFit = OriginCYVW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "V1"
            DrawDimensH()

            StartW = ((OriginCYVW + CYVW) + 20)
            StartH = OriginCYVH
            EndWFit = StartW
            EndHFit = OriginCYVH + CYVH
            EndHExtend = EndHFit + 40
            AlignTo = ((OriginCYVW + CYVW) + 60)
            Offset = 0
            TextStr = "V2"
            DrawDimensV()
        End If

    End Sub

End Class
