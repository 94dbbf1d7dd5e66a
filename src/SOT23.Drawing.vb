' Draws a two-row leaded package onto the shared Gr graphics: a top view and a side view of the
' component, the pad goals, the assembly outline, the silkscreen and the courtyard. Each method
' assigns the shared pen field Pn itself and reads layout fields such as the origins, BodyA,
' LeadSpan and drawPitch, which must be set before any call. Rows of leads and pads follow three
' layouts chosen by PinCount: under 4, 4 or 5, and otherwise PinCount2 paired rows. A dimension is
' staged by writing StartW, StartH, EndWFit, EndWExtend or EndHExtend, EndHFit, AlignTo, Offset
' and TextStr, then calling DrawDimensH or DrawDimensV. Any field not rewritten keeps the value
' from the previous dimension.
Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the top view in the component colour, then a side view, then its lettered dimensions
    ''' when DrawDimens is set and the component layer is on top; the pen is disposed at the end.
    ''' </summary>
    Public Sub DrawComponent()
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyA, BodyB)
        ' The pin-1 circle is 40 units across, inset 20 from the body corner, and is drawn only
        ' when DualCalc.Pins exceeds 5 and the body is wider than 120; this tests DualCalc.Pins,
        ' not PinCount.
        If DualCalc.Pins > 5 And BodyA > 120 Then
            Gr.DrawEllipse(Pn, OriginBodyW + 20, OriginBodyH + 20, 40, 40)
        End If

        Dim Bs As New SolidBrush(grComponentTerminal)

        ' Leads are filled rectangles LeadL wide and TermW tall, starting at lead 1; a right-side
        ' lead starts at StartW + LeadSpan - LeadL so its outer edge lands on the far end of the
        ' span, e.g. LeadSpan 300 and LeadL 60 put it at +240.
        StartW = OriginLead1W
        StartH = OriginLead1H
        Dim i, CYV As Integer


        ' Fewer than four pins gives three leads on three rows: left, right, left, so the right
        ' lead sits alone on the middle row.
        If PinCount < 4 Then
            Gr.FillRectangle(Bs, StartW, StartH, LeadL, TermW)
            StartH = StartH + drawPitch
            Gr.FillRectangle(Bs, StartW + LeadSpan - LeadL, StartH, LeadL, TermW)
            StartH = StartH + drawPitch
            Gr.FillRectangle(Bs, StartW, StartH, LeadL, TermW)
        ElseIf PinCount < 6 Then
            Gr.FillRectangle(Bs, StartW, StartH, LeadL, TermW)
            Gr.FillRectangle(Bs, StartW + LeadSpan - LeadL, StartH, LeadL, TermW)
            StartH = StartH + drawPitch
            Gr.FillRectangle(Bs, StartW, StartH, LeadL, TermW)
            StartH = StartH + drawPitch
            Gr.FillRectangle(Bs, StartW, StartH, LeadL, TermW)
            Gr.FillRectangle(Bs, StartW + LeadSpan - LeadL, StartH, LeadL, TermW)
        Else
            For i = 1 To PinCount2
                Gr.FillRectangle(Bs, StartW, StartH, LeadL, TermW)
                Gr.FillRectangle(Bs, StartW + LeadSpan - LeadL, StartH, LeadL, TermW)
                StartH = StartH + drawPitch
            Next
        End If

        Bs.Dispose()
        ' The side view sits 200 units below the courtyard's lower edge; e.g. OriginCYVH 100 and
        ' CYV2 1500 give CYV 1800, and the view's base line is CYV + BodyZ.
        CYV = OriginCYVH + CYV2 + 200

        ' LeadStyle 0 draws a body whose upper and lower faces slope in toward a 20-unit vertical
        ' band just above mid-height, with its bottom raised 25 units off the base line, plus bent
        ' leads; any other value draws a plain box with leads tucked under its ends.
        If LeadStyle = 0 Then
            Dim Ps(8) As Point
            StartH = CYV + BodyZ
            Ps(0) = New Point(OriginBodyW + 20, StartH - 25)
            Ps(1) = New Point(OriginBodyW, StartH - HalfBodyZ)
            Ps(2) = New Point(OriginBodyW, StartH - HalfBodyZ - 20)
            Ps(3) = New Point(OriginBodyW + 20, CYV)
            StartW = OriginBodyW + BodyA
            Ps(4) = New Point(StartW - 20, CYV)
            Ps(5) = New Point(StartW - 20, CYV)
            Ps(6) = New Point(StartW, StartH - HalfBodyZ - 20)
            Ps(7) = New Point(StartW, StartH - HalfBodyZ)
            Ps(8) = New Point(StartW - 20, StartH - 25)
            Gr.DrawPolygon(Pn, Ps)

            Dim CT As Integer
            ' CT is the horizontal run of the slanted part of a lead, half the difference between
            ' lead length and foot length; LeadL 60 and TermT 40 give 10, and the Integer
            ' conversion rounds halves to even, so 10.5 also gives 10.
            CT = 0.5 * (LeadL - TermT)

            Dim Ps2(3) As Point
            StartW = OriginW - HalfL
            StartH = CYV + BodyZ
            ' Each bent lead has four points: a foot TermT - 10 long lying 5 units above the base
            ' line, a slope up to just above mid-height ending CT outside the body edge, then a
            ' short run in to the body edge at HalfBodyA.
            Ps2(0) = New Point(StartW, StartH - 5)
            Ps2(1) = New Point(StartW + TermT - 10, StartH - 5)
            StartW = OriginW - HalfBodyA
            Ps2(2) = New Point(StartW - CT, StartH - HalfBodyZ - 10)
            Ps2(3) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, Ps2)

            ' The right lead mirrors the left about OriginW; Ps2 can be overwritten because the
            ' left lead has already been drawn.
            StartW = OriginW + HalfL
            Ps2(0) = New Point(OriginW + HalfL, StartH - 5)
            Ps2(1) = New Point(OriginW + HalfL - TermT + 10, StartH - 5)
            StartW = OriginW + HalfBodyA
            Ps2(2) = New Point(StartW + CT, StartH - HalfBodyZ - 10)
            Ps2(3) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, Ps2)
        Else
            ' The box is BodyZ - 20 tall, so its bottom sits 20 above the base line; each lead
            ' runs along the base from the end of the span to 10 units past the body side, then
            ' rises to just above mid-height.
            Gr.DrawRectangle(Pn, OriginBodyW, CYV, BodyA, BodyZ - 20)

            Dim Ps2(2) As Point
            StartW = OriginBodyW - 10
            StartH = CYV + BodyZ
            Ps2(0) = New Point(OriginW - HalfL, StartH - 5)
            Ps2(1) = New Point(StartW, StartH - 5)
            Ps2(2) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, Ps2)

            StartW = OriginBodyW + BodyA + 10
            Ps2(0) = New Point(OriginW + HalfL, StartH - 5)
            Ps2(1) = New Point(StartW, StartH - 5)
            Ps2(2) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, Ps2)
        End If

        If DrawDimens And ComponentIsTop Then

            ' In the three-lead layout the right lead is a row lower, so L ends at a height taken
            ' from OriginH and P runs from that lead's row up to lead 1's centre; otherwise L
            ' stays level and P spans two adjacent left leads, centre to centre.
            If PinCount < 4 Then
                StartW = OriginLead1W
                StartH = OriginLead1H - 20
                EndWFit = OriginLead1W + LeadSpan
                EndWExtend = EndWFit + 40
                EndHFit = OriginH - HalfTermW - 20
                AlignTo = OriginCYVH - 60
                TextStr = "L"
                DrawDimensH()

                StartW = OriginW + HalfBodyA - 20
                StartH = OriginH
                EndWFit = OriginLead1W - 20
                EndHFit = OriginLead1H + HalfTermW
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "P"
                DrawDimensV()
            Else
                StartW = OriginLead1W
                StartH = OriginLead1H - 20
                EndWFit = OriginLead1W + LeadSpan
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 60
                TextStr = "L"
                DrawDimensH()

                StartW = OriginLead1W - 20
                StartH = OriginLead1H + HalfTermW + drawPitch
                EndWFit = StartW
                EndHFit = OriginLead1H + HalfTermW
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "P"
                DrawDimensV()
            End If

            ' The dimensions from here on apply to every layout: H is the side-view height from
            ' CYV down to the base line, and T is the foot length measured from lead 1's outer
            ' end.
            StartW = OriginLead1W - 20
            StartH = CYV + BodyZ
            EndWFit = OriginBodyW - 10
            EndHFit = CYV
            EndHExtend = EndHFit - 40
            AlignTo = OriginLead1W - 60
            Offset = 0
            TextStr = "H"
            DrawDimensV()

            StartW = OriginLead1W + TermT
            StartH = CYV + BodyZ + 20
            EndWFit = OriginLead1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = CYV + BodyZ + 60
            TextStr = "T"
            DrawDimensH()

            ' S spans the inner ends of the two feet; LeadSpan 300 and TermT 40 give a span from
            ' +40 to +260, 220 units.
            StartW = OriginLead1W + TermT
            StartH = CYV + BodyZ + 20
            EndWFit = OriginLead1W + LeadSpan - TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = CYV + BodyZ + 60
            TextStr = "S"
            DrawDimensH()

            ' A is the body width in the side view, drawn 40 above its mid-height; B is the
            ' top-view body length, set beside the body's right edge with Offset 1.
            StartW = OriginBodyW
            StartH = CYV + HalfBodyZ - 40
            EndWFit = OriginBodyW + BodyA
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = CYV - 60
            TextStr = "A"
            DrawDimensH()

            StartW = OriginBodyW + BodyA + 20
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyB
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 60
            Offset = 1
            TextStr = "B"
            DrawDimensV()

            ' W is measured on the last row, PinCount2 - 1 pitches below lead 1.
            StartW = OriginLead1W - 20
            StartH = OriginLead1H + drawPitch * (PinCount2 - 1)
            EndWFit = StartW
            EndHFit = StartH + TermW
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "W"
            DrawDimensV()

        End If


        Pn.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the pad goals as thin outlines, then the TOE, HEEL and SIDE callouts and the
    ''' pad-spacing dimensions.
    ''' </summary>
    Public Sub DrawGoals()
        Pn = New Pen(grGoal)
        Pn.Width = 1
        ' Shrinking the world transform by DrawScale while multiplying every coordinate by
        ' DrawScale leaves positions unchanged, but the 1-unit pen then renders at 1/DrawScale of
        ' a design unit, so the outlines come out fine.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        ' Scaled coordinates are stored as Integer and so are rounded, while dPitch stays Single
        ' so the pitch keeps its fraction.
        Dim ow, oh, ObA, ObB As Integer
        Dim dPitch As Single
        Dim Tt, Tw, Ol1H, Ol1W, LLen As Integer

        ow = OriginBodyW * DrawScale
        oh = OriginBodyH * DrawScale

        ObA = BodyA * DrawScale
        ObB = BodyB * DrawScale
        dPitch = drawPitch * DrawScale

        Tt = TermT * DrawScale
        Tw = TermW * DrawScale
        Ol1W = OriginLead1W * DrawScale
        Ol1H = OriginLead1H * DrawScale
        LLen = LeadSpan * DrawScale

        Gr.DrawRectangle(Pn, ow, oh, ObA, ObB)

        StartW = Ol1W
        StartH = Ol1H

        Dim i As Integer
        If PinCount < 4 Then
            ' Goal rectangles are TermT wide, the foot length, not LeadL, so they outline only the
            ' terminal ends; the three layouts match those in DrawComponent.
            Gr.DrawRectangle(Pn, StartW, StartH, Tt, Tw)
            StartH = StartH + dPitch
            Gr.DrawRectangle(Pn, StartW + LLen - Tt, StartH, Tt, Tw)
            StartH = StartH + dPitch
            Gr.DrawRectangle(Pn, StartW, StartH, Tt, Tw)
        ElseIf PinCount < 6 Then
            Gr.DrawRectangle(Pn, StartW, StartH, Tt, Tw)
            Gr.DrawRectangle(Pn, StartW + LLen - Tt, StartH, Tt, Tw)
            StartH = StartH + dPitch
            Gr.DrawRectangle(Pn, StartW, StartH, Tt, Tw)
            StartH = StartH + dPitch
            Gr.DrawRectangle(Pn, StartW, StartH, Tt, Tw)
            Gr.DrawRectangle(Pn, StartW + LLen - Tt, StartH, Tt, Tw)
        Else
            For i = 1 To PinCount2
                Gr.DrawRectangle(Pn, StartW, StartH, Tt, Tw)
                Gr.DrawRectangle(Pn, StartW + LLen - Tt, StartH, Tt, Tw)
                StartH = StartH + dPitch
            Next
        End If

        ' The transform must be restored before the callouts and dimensions, because their
        ' coordinates are in unscaled units.
        Gr.ScaleTransform(DrawScale, DrawScale)

        If DrawDimens And GoalIsTop Then

            If PinCount < 4 Then

                ' The goal pen is disposed and Pn replaced by a 5-wide text pen, which the final
                ' Pn.Dispose releases; TextFont is disposed before it is replaced, so each call
                ' holds one font.
                Pn.Dispose()
                Pn = New Pen(grText)
                Pn.Width = 5
                If TextFont IsNot Nothing Then TextFont.Dispose()
                TextFont = New Font("System", 48, FontStyle.Regular)
                Dim Tb As New SolidBrush(grText)
                ' Leaders run from the right-hand terminal to labels beyond the courtyard: TOE
                ' from its outer end, HEEL from its inner end across to the left, SIDE from the
                ' middle of the foot; in this layout the terminal row is taken from OriginH.
                Gr.DrawLine(Pn, OriginW + HalfL + 20, OriginH, OriginCYVW + CYV1 + 80, OriginH)
                Gr.DrawString("TOE", TextFont, Tb, OriginCYVW + CYV1 + 90, OriginH - 35)

                Dim Ps1(2) As Point
                Ps1(0) = New Point(OriginW + HalfL - TermT - 20, OriginH)
                Ps1(1) = New Point(OriginW + HalfL - TermT - 130, OriginCYVH + CYV2 + 60)
                Ps1(2) = New Point(OriginW + HalfL - TermT - 170, OriginCYVH + CYV2 + 60)
                Gr.DrawLines(Pn, Ps1)
                Gr.DrawString("HEEL", TextFont, Tb, OriginW + HalfL - TermT - 370, OriginCYVH + CYV2 + 25)

                Dim Ps2(2) As Point
                Ps2(0) = New Point(OriginW + HalfL - HalfTermT, OriginH + HalfTermW)
                Ps2(1) = New Point(OriginCYVW + CYV1 + 30, OriginCYVH + CYV2 + 60)
                Ps2(2) = New Point(OriginCYVW + CYV1 + 80, OriginCYVH + CYV2 + 60)
                Gr.DrawLines(Pn, Ps2)
                Gr.DrawString("SIDE", TextFont, Tb, OriginCYVW + CYV1 + 90, OriginCYVH + CYV2 + 25)
                Tb.Dispose()
            Else


                Pn.Dispose()
                Pn = New Pen(grText)
                Pn.Width = 5
                If TextFont IsNot Nothing Then TextFont.Dispose()
                TextFont = New Font("System", 48, FontStyle.Regular)
                Dim Tb As New SolidBrush(grText)
                ' The same callouts, aimed at the right-hand terminal of the last row, PinCount2 -
                ' 1 pitches below lead 1.
                Gr.DrawLine(Pn, OriginW + HalfL + 20, OriginLead1H + drawPitch * (PinCount2 - 1) + HalfTermW, OriginCYVW + CYV1 + 80, OriginLead1H + drawPitch * (PinCount2 - 1) + HalfTermW)
                Gr.DrawString("TOE", TextFont, Tb, OriginCYVW + CYV1 + 90, OriginLead1H + drawPitch * (PinCount2 - 1) + HalfTermW - 35)

                Dim Ps1(2) As Point
                Ps1(0) = New Point(OriginW + HalfL - TermT - 20, OriginLead1H + drawPitch * (PinCount2 - 1) + HalfTermW)
                Ps1(1) = New Point(OriginW + HalfL - TermT - 130, OriginCYVH + CYV2 + 60)
                Ps1(2) = New Point(OriginW + HalfL - TermT - 170, OriginCYVH + CYV2 + 60)
                Gr.DrawLines(Pn, Ps1)
                Gr.DrawString("HEEL", TextFont, Tb, OriginW + HalfL - TermT - 370, OriginCYVH + CYV2 + 25)

                Dim Ps2(2) As Point
                Ps2(0) = New Point(OriginW + HalfL - HalfTermT, OriginLead1H + drawPitch * (PinCount2 - 1) + TermW)
                Ps2(1) = New Point(OriginCYVW + CYV1 + 30, OriginCYVH + CYV2 + 60)
                Ps2(2) = New Point(OriginCYVW + CYV1 + 80, OriginCYVH + CYV2 + 60)
                Gr.DrawLines(Pn, Ps2)
                Gr.DrawString("SIDE", TextFont, Tb, OriginCYVW + CYV1 + 90, OriginCYVH + CYV2 + 25)
                Tb.Dispose()

            End If

            ' G spans the inner edges of the pads and Z their outer edges, placed 60 and 140 above
            ' the courtyard; in the three-pad layout the two ends of each dimension are one pitch
            ' apart vertically because the right pad is on another row.
            If PinCount < 4 Then
                StartW = OriginW + HalfC - HalfPadY
                StartH = OriginH - HalfPadX - 10
                EndWFit = OriginW - HalfC + HalfPadY
                EndWExtend = OriginCYVW - 40
                EndHFit = OriginH - drawPitch - HalfPadX - 10
                AlignTo = OriginCYVH - 60
                TextStr = "G"
                DrawDimensH()

                StartW = OriginW - HalfC - HalfPadY
                StartH = OriginH - drawPitch - HalfPadX - 10
                EndWFit = OriginW + HalfC + HalfPadY
                EndWExtend = EndWFit + 40
                EndHFit = OriginH - HalfPadX - 10
                AlignTo = OriginCYVH - 140
                TextStr = "Z"
                DrawDimensH()
            Else


                StartW = OriginW + HalfC - HalfPadY
                StartH = OriginPad1H - 10
                EndWFit = OriginW - HalfC + HalfPadY
                EndWExtend = OriginCYVW - 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 60
                TextStr = "G"
                DrawDimensH()

                StartW = OriginW - HalfC - HalfPadY
                StartH = OriginPad1H - 10
                EndWFit = OriginW + HalfC + HalfPadY
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 140
                TextStr = "Z"
                DrawDimensH()

                ' GX is the gap between pad 1's lower edge, OriginPad1H + PadX, and the upper edge
                ' of the next pad one pitch down.
                StartW = OriginW - HalfC - HalfPadY
                StartH = OriginPad1H + PadX
                EndWFit = StartW
                EndHFit = OriginPad1H + drawPitch
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "GX"
                DrawDimensV()
            End If
        End If
        Pn.Dispose()

    End Sub

    ''' <summary>
    ''' The assembly outline spans the full LeadSpan by BodyB, with a filled right triangle whose
    ''' 100-unit legs mark the pin-1 corner, followed by the B and L dimensions.
    ''' </summary>
    Public Sub DrawAsy()
        Pn = New Pen(grAssembly)
        Dim [As] As New SolidBrush(grAssembly)
        Pn.Width = 20

        Gr.DrawRectangle(Pn, OriginW - HalfL, OriginBodyH, LeadSpan, BodyB)

        Dim Ps(2) As Point
        Ps(0) = New Point(OriginW - HalfL, OriginBodyH)
        Ps(1) = New Point(OriginW - HalfL + 100, OriginBodyH)
        Ps(2) = New Point(OriginW - HalfL, OriginBodyH + 100)
        Gr.FillPolygon([As], Ps)

        If DrawDimens And AssemblyIsTop Then
            StartW = OriginLead1W + LeadSpan + 20
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyB
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 60
            Offset = 1
            TextStr = "B"
            DrawDimensV()


            StartW = OriginLead1W
            StartH = OriginLead1H - 30
            EndWFit = OriginLead1W + LeadSpan
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "L"
            DrawDimensH()
        End If

    End Sub

    Public Sub DrawSilkscreen()
        Dim Sg As New SolidBrush(grDot)
        ' The dot is a 50-unit circle whose left edge lines up with pad 1's outer edge and whose
        ' bottom sits 25 units above OriginPad1H.
        Gr.FillEllipse(Sg, OriginW - HalfC - HalfPadY, OriginPad1H - 75, 50, 50)

        Pn = New Pen(grSilk)
        Pn.Width = 20
        Dim Ss As New SolidBrush(grSilk)

        ' DrawR1 takes precedence and draws a centred SilkR1 by SilkR2 rectangle with both
        ' dimensions; only when it is off does DrawR2 draw one vertical centre line SilkR2 long,
        ' still dimensioned as R2 at the HalfSilkR1 offset.
        If DrawR1 Then
            Gr.DrawRectangle(Pn, OriginW - HalfSilkR1, OriginH - HalfSilkR2, SilkR1, SilkR2)
            If DrawDimens And SilkIsTop Then
                StartW = OriginW + HalfSilkR1 + 20
                StartH = OriginH - HalfSilkR2
                EndWFit = StartW
                EndHFit = OriginH + HalfSilkR2
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYV1 + 60
                Offset = 1
                TextStr = "R2"
                DrawDimensV()
                StartW = OriginW - HalfSilkR1
                StartH = OriginH + HalfSilkR2 + 30
                EndWFit = OriginW + HalfSilkR1
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYV2 + 60
                TextStr = "R1"
                DrawDimensH()
            End If
        ElseIf DrawR2 Then
            Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkR2, OriginW, OriginH + HalfSilkR2)
            If DrawDimens And SilkIsTop Then
                StartW = OriginW + HalfSilkR1 + 20
                StartH = OriginH - HalfSilkR2
                EndWFit = StartW
                EndHFit = OriginH + HalfSilkR2
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYV1 + 60
                Offset = 1
                TextStr = "R2"
                DrawDimensV()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws a 50-unit cross at the footprint origin and the courtyard rectangle, then V2 on its
    ''' right and V1 above it when the courtyard layer is on top.
    ''' </summary>
    Public Sub DrawCY()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYV1, CYV2)

        If DrawDimens And CourtyardIsTop Then
            StartW = OriginCYVW + CYV1 + 20
            StartH = OriginCYVH
            EndWFit = StartW
            EndHFit = OriginCYVH + CYV2
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 60
            Offset = 1
            TextStr = "V2"
            DrawDimensV()

            StartW = OriginCYVW
            StartH = OriginCYVH - 20
            EndWFit = OriginCYVW + CYV1
            EndHFit = StartH
            EndWExtend = EndWFit + 40
            AlignTo = OriginCYVH - 60
            TextStr = "V1"
            DrawDimensH()
        End If

    End Sub

End Class
