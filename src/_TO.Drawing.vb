' Draws one footprint in separate layers onto the shared Graphics Gr: the component outline with a
' side profile and leads, the scaled goal outlines, the assembly outline, the silkscreen marking,
' the courtyard, and the calculated land pattern with pin numbers. Each routine replaces the
' shared pen Pn with its layer colour, reads the shared Origin, Pad, Body, Tab, Term and CY
' geometry fields, and uses StartW and StartH as scratch cursors. Each dimension callout loads
' StartW, StartH, EndWFit, EndHFit, EndWExtend or EndHExtend, AlignTo, Offset and TextStr, then
' calls DrawDimensV or DrawDimensH. A field that a block does not set keeps the value left by the
' block before it, so the order of the blocks matters. PinCount below 4 selects a three-row
' layout; otherwise rows run from 1 to TOCalc.Pins - 1 at drawPitch spacing.
Partial Public Class _TO
    Inherits System.Windows.Forms.Form

    'Component Styles
    Public Sub DrawCompStd()
        ' Dispose the pen left by the previous routine before the shared reference is overwritten,
        ' so its GDI handle is released.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        Dim Br As New SolidBrush(grComponentLine)
        ' These are Integer locals, so assigning a Double such as LeadSpan / 2 or 0.66 * TabT3
        ' rounds to the nearest value with ties to even (2.5 becomes 2); coordinates can therefore
        ' shift by one unit.
        Dim Start1, End1, Mid1, EndO, StartT, Height1, Height3, ModA As Integer
        Dim pointsO(), pointsT(), pointsM() As Point
        Dim M1 As Integer

        ' Left edge of the body: OriginW + LeadSpan/2 - TabT3 - BodyB, which puts the body's right
        ' edge plus TabT3 at OriginW + LeadSpan/2. DrawGoalsStd and DrawAsyStd use the same
        ' formula, so the layers line up.
        Start1 = OriginW + (LeadSpan / 2) - TabT3 - BodyB
        StartT = OriginH - HalfBodyA
        ' Height1 is the top of the tab, which is centred vertically on OriginH.
        Height1 = OriginH - (TabH / 2)
        Mid1 = OriginW + HalfL - TabW
        ' Height3 is the flat run of the tab before its chamfer. ModA is the chamfer depth, a
        ' quarter of BodyZ capped at 127: BodyZ 400 gives 100, and BodyZ 600 gives 150, which is
        ' cut to 127.
        Height3 = 0.66 * TabT3
        ModA = 0.25 * BodyZ
        If ModA > 127 Then ModA = 127

        Gr.DrawRectangle(Pn, Start1, StartT, BodyB, BodyA)

        ReDim pointsO(5)
        ' The chamfered tab outline sticks out right of the body. A tab taller than three times
        ' Height3 uses ModA for its chamfers; otherwise the chamfers scale with TabH so they do
        ' not cross. Example: TabH 300 and TabT3 200 fails 300 > 396, giving x offset 198 and y
        ' offsets of 99.
        If TabH > (0.66 * TabT3) * 3 Then
            pointsO(0) = New Point(Start1 + BodyB, Height1)
            pointsO(1) = New Point(Start1 + BodyB + Height3, Height1)
            pointsO(2) = New Point(Start1 + BodyB + TabT3, Height1 + ModA)
            pointsO(3) = New Point(Start1 + BodyB + TabT3, Height1 + TabH - ModA)
            pointsO(4) = New Point(Start1 + BodyB + Height3, Height1 + TabH)
            pointsO(5) = New Point(Start1 + BodyB, Height1 + TabH)
        Else
            pointsO(0) = New Point(Start1 + BodyB, Height1)
            pointsO(1) = New Point(Start1 + BodyB + CInt(0.66 * TabH), Height1)
            pointsO(2) = New Point(Start1 + BodyB + TabT3, Height1 + CInt(0.33 * TabH))
            pointsO(3) = New Point(Start1 + BodyB + TabT3, Height1 + TabH - CInt(0.33 * TabH))
            pointsO(4) = New Point(Start1 + BodyB + CInt(0.66 * TabH), Height1 + TabH)
            pointsO(5) = New Point(Start1 + BodyB, Height1 + TabH)
        End If

        ' The outline is left open; the body rectangle's right side closes it.
        Gr.DrawLines(Pn, pointsO)

        ' Dashed vertical line at the tab's left edge. A centre dash runs from -40 to +40, then
        ' 80-long dashes repeat every 160 on each side. Example: TabH 1000 (half 500) draws dashes
        ' at 120–200 and 280–360, and the loop stops at M1 = 440 because 440 >= 420.
        StartW = Mid1
        Gr.DrawLine(Pn, StartW, OriginH + 40, StartW, OriginH - 40)
        M1 = 120
        Do Until M1 >= ((TabH / 2) - 80)
            Gr.DrawLine(Pn, StartW, OriginH - M1, StartW, OriginH - M1 - 80)
            Gr.DrawLine(Pn, StartW, OriginH + M1, StartW, OriginH + M1 + 80)
            M1 = M1 + 160
        Loop
        ' The loop leaves at most 80 units to the tab edge; this final dash fills it, for example
        ' 440 up to 500 ends exactly at Height1.
        If M1 < (TabH / 2) Then
            Gr.DrawLine(Pn, StartW, OriginH - M1, StartW, Height1)
            Gr.DrawLine(Pn, StartW, OriginH + M1, StartW, Height1 + TabH)
        End If

        M1 = 120
        StartH = Height1
        ' StartW works out to the midpoint between Mid1 and Mid1 + TabW - TabT3, so the horizontal
        ' dashes are centred on that span and end at its two ends.
        StartW = OriginW + HalfL - TabT3 - ((TabW - TabT3) / 2)
        Gr.DrawLine(Pn, StartW - 40, StartH, StartW + 40, StartH)
        Do Until M1 >= ((TabW - TabT3) / 2) - 80
            Gr.DrawLine(Pn, StartW - M1, StartH, StartW - M1 - 80, StartH)
            Gr.DrawLine(Pn, StartW + M1, StartH, StartW + M1 + 80, StartH)
            M1 = M1 + 160
        Loop
        If M1 < ((TabW - TabT3) / 2) Then
            Gr.DrawLine(Pn, StartW - M1, StartH, Mid1, StartH)
            Gr.DrawLine(Pn, StartW + M1, StartH, Mid1 + TabW - TabT3, StartH)
        End If

        ' The same dash pattern repeats on the tab's bottom edge; StartW still holds the midpoint.
        StartH = Height1 + TabH
        M1 = 120
        Gr.DrawLine(Pn, StartW - 40, StartH, StartW + 40, StartH)
        Do Until M1 >= ((TabW - TabT3) / 2) - 80
            Gr.DrawLine(Pn, StartW - M1, StartH, StartW - M1 - 80, StartH)
            Gr.DrawLine(Pn, StartW + M1, StartH, StartW + M1 + 80, StartH)
            M1 = M1 + 160
        Loop
        If M1 < ((TabW - TabT3) / 2) Then
            Gr.DrawLine(Pn, StartW - M1, StartH, Mid1, StartH)
            Gr.DrawLine(Pn, StartW + M1, StartH, Mid1 + TabW - TabT3, StartH)
        End If


        ' Leads are filled bars running from OriginLead1W to the body's left edge (width EndO,
        ' thickness TermW), each row drawPitch below the last.
        StartW = OriginLead1W
        StartH = OriginLead1H
        EndO = Start1 - OriginLead1W
        Dim I1 As Integer
        ' With fewer than 4 pins the middle row is only a 60-wide stub against the body; otherwise
        ' TOCalc.Pins - 1 full leads are drawn.
        If PinCount < 4 Then
            Gr.FillRectangle(Br, StartW, StartH, EndO, TermW)
            StartH = StartH + drawPitch
            Gr.FillRectangle(Br, Start1 - 60, StartH, 60, TermW)
            StartH = StartH + drawPitch
            Gr.FillRectangle(Br, StartW, StartH, EndO, TermW)
        Else
            For I1 = 1 To TOCalc.Pins - 1
                Gr.FillRectangle(Br, StartW, StartH, EndO, TermW)
                StartH = StartH + drawPitch
            Next
        End If


        Dim Start2 As Integer
        Dim RepAngle As Single

        ' The side profile sits 300 below the bottom of the courtyard.
        Start2 = OriginCYVH + CYV1 + 300
        ' RepAngle scales the fixed chamfer offsets 90, 30 and 60 by BodyZ/BodyB. BodyZ 400 with
        ' BodyB 1000 gives 0.4, so the offsets become 36, 12 and 24. BodyB must be nonzero: a zero
        ' gives an infinite ratio, and CInt then throws an overflow.
        RepAngle = BodyZ / BodyB
        ReDim pointsM(6)
        pointsM(0) = New Point(Start1 + BodyB, Start2 + BodyZ - TabT3)     'end
        pointsM(1) = New Point(Start1 + BodyB - CInt(90 * RepAngle), Start2)
        pointsM(2) = New Point(Start1 + CInt(30 * RepAngle), Start2)
        ' Points 3 and 4 form a 20-high flat on the left face at BodyZ3, where the lead profile
        ' drawn below enters the body.
        pointsM(3) = New Point(Start1, Start2 + BodyZ3 - 10)
        pointsM(4) = New Point(Start1, Start2 + BodyZ3 + 10)
        pointsM(5) = New Point(Start1 + CInt(60 * RepAngle), Start2 + BodyZ)
        pointsM(6) = New Point(Start1 + BodyB, Start2 + BodyZ)
        pointsT = pointsM
        ' DrawPolygon closes the outline from point 6 back to point 0.
        Gr.DrawPolygon(Pn, pointsT)

        ' The tab seen from the side is a TabT3-wide, ModA-tall block at the body's bottom right;
        ' the extra line at Height3 marks where its flat run ends.
        Gr.DrawRectangle(Pn, Start1 + BodyB, Start2 + BodyZ - ModA, TabT3, ModA)

        Gr.DrawLine(Pn, Start1 + BodyB + Height3, Start2 + BodyZ - ModA, Start1 + BodyB + Height3, Start2 + BodyZ) 'TabT3 relief


        End1 = 0.5 * (EndO - TermT)
        ' The 30-wide pen draws the lead profile: along the bottom from the tip at OriginW -
        ' HalfL, up to the BodyZ3 level 40 units before the body, then into it. This width stays
        ' on Pn for the dimension calls that follow.
        Pn.Width = 30
        ReDim pointsM(3)
        pointsM(0) = New Point(OriginW - HalfL, Start2 + BodyZ - 15)
        pointsM(1) = New Point(OriginW - HalfL + TermT - 10, Start2 + BodyZ - 15)
        pointsM(2) = New Point(Start1 - 40, Start2 + BodyZ3)
        pointsM(3) = New Point(Start1, Start2 + BodyZ3)
        pointsT = pointsM
        Gr.DrawLines(Pn, pointsT)


        ' Dimensions

        If DrawDimens And ComponentIsTop Then

            'H
            StartW = OriginLead1W - 20
            ' H is a vertical dimension and sets EndHExtend and Offset. The horizontal blocks that
            ' follow set EndWExtend instead and keep Offset 0 from here.
            StartH = Start2 + BodyZ
            EndWFit = Start1
            EndHFit = Start2
            EndHExtend = EndHFit - 40
            AlignTo = OriginLead1W - 60
            Offset = 0
            TextStr = "H"
            DrawDimensV()

            'T1
            StartW = OriginLead1W + TermT
            StartH = Start2 + BodyZ + 20
            EndWFit = OriginLead1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = Start2 + BodyZ + 60
            TextStr = "T1"
            DrawDimensH()

            'T2
            StartW = OriginW + HalfL
            StartH = Height1 + TabH + 30
            EndWFit = OriginW + HalfL - TabW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYV1 + 60
            TextStr = "T2"
            DrawDimensH()

            'T3
            StartW = OriginLead1W + LeadSpan - TabT3
            StartH = Start2 + BodyZ + 20
            EndWFit = OriginLead1W + LeadSpan
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = Start2 + BodyZ + 60
            TextStr = "T3"
            DrawDimensH()

            'B
            StartW = Start1
            StartH = Start2 - 20
            EndWFit = Start1 + BodyB
            EndWExtend = EndWFit + 40
            EndHFit = Start2 + BodyZ - ModA - 20
            AlignTo = Start2 - 60
            TextStr = "B"
            DrawDimensH()

            'W2
            StartW = OriginW + HalfL + 20
            StartH = Height1 + TabH
            EndWFit = StartW
            EndHFit = Height1
            EndHExtend = OriginCYVH - 60
            AlignTo = OriginCYVW + CYV2 + 60
            ' W2 uses Offset 1; the A block resets Offset to 0.
            Offset = 1
            TextStr = "W2"
            DrawDimensV()

            'A
            StartW = OriginW + HalfL + 20
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyA
            EndHExtend = OriginCYVH + CYV1 + 60
            AlignTo = OriginCYVW + CYV2 + 180
            Offset = 0
            TextStr = "A"
            DrawDimensV()

            'L
            StartW = OriginLead1W + LeadSpan
            StartH = OriginBodyH - 20
            EndWFit = OriginLead1W
            EndWExtend = EndWFit - 40
            EndHFit = OriginLead1H - 20
            AlignTo = OriginCYVH - 60
            TextStr = "L"
            DrawDimensH()

            'W1
            StartW = OriginLead1W - 20
            StartH = OriginLeadnH
            EndWFit = StartW
            EndHFit = OriginLeadnH + TermW
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "W1"
            DrawDimensV()

            'P:  between center of bottom 2 leads
            If PinCount < 4 Then StartW = Start1 - 80 Else StartW = StartW
            StartH = OriginLead1H + HalfTermW + drawPitch
            EndWFit = OriginLead1W - 20
            EndHFit = OriginLead1H + HalfTermW
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "P"
            DrawDimensV()
        End If
    End Sub

    'Goal Styles
    Public Sub DrawGoalsStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)
        Dim Br As New SolidBrush(grGoal)
        Pn.Width = 1
        ' Drawing at 1/DrawScale with every coordinate multiplied by DrawScale lands shapes in the
        ' same place, but in finer integer steps and with a thin pen. Example: DrawScale 10 turns
        ' OriginW 500 into 5000, which maps back to 500.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        Dim StartW_S, StartT_S, EndO_S, EndT_S, StartH_S, LeadSpan_S As Integer

        StartW_S = OriginW * DrawScale
        LeadSpan_S = LeadSpan * DrawScale

        Dim Body1_S, TabT3_S As Integer
        Dim po_S As Integer
        Dim BodyH_S, BodyH3_S As Integer

        TabT3_S = TabT3 * DrawScale
        Body1_S = BodyB * DrawScale
        po_S = OriginH * DrawScale
        BodyH_S = HalfBodyA * DrawScale
        BodyH3_S = BodyA * DrawScale

        Dim Lead1H_S, Lead1W_S, TermT_S, TermW_S As Integer
        Lead1H_S = OriginLead1H * DrawScale
        Lead1W_S = OriginLead1W * DrawScale
        TermT_S = TermT * DrawScale
        TermW_S = TermW * DrawScale

        Dim TabW_S, TabH_S, HalfL_S As Integer
        TabW_S = TabW * DrawScale
        TabH_S = TabH * DrawScale
        HalfL_S = HalfL * DrawScale

        StartT_S = StartW_S + (LeadSpan_S / 2) - TabT3_S - Body1_S
        StartH_S = po_S - BodyH_S
        Gr.DrawRectangle(Pn, StartT_S, StartH_S, Body1_S, BodyH3_S)

        'Top termination
        StartH = Lead1H_S
        Dim I1 As Integer

        ' With fewer than 4 pins, two terminations are drawn 2*drawPitch apart, skipping the
        ' middle row.
        If PinCount < 4 Then
            For I1 = 1 To 2
                Gr.DrawRectangle(Pn, Lead1W_S, StartH, TermT_S, TermW_S)
                StartH = StartH + (2 * drawPitch * DrawScale)
            Next
        Else
            For I1 = 1 To TOCalc.Pins - 1
                Gr.DrawRectangle(Pn, Lead1W_S, StartH, TermT_S, TermW_S)
                StartH = StartH + (drawPitch * DrawScale)
            Next
        End If

        'Tab
        EndO_S = po_S - (TabH_S / 2)
        EndT_S = StartW_S + HalfL_S - TabW_S
        Gr.DrawRectangle(Pn, EndT_S, EndO_S, TabW_S, TabH_S)
        ' This undoes the earlier scale. It must run before the dimensions, which use unscaled
        ' coordinates.
        Gr.ScaleTransform(DrawScale, DrawScale)

        If DrawDimens And GoalIsTop Then
            Dim pointsM(), pointsT() As Point
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            ' The text pen and font are replaced before the callouts, so everything below draws in
            ' grText.
            TextFont = New Font("System", 48, FontStyle.Regular)

            'G
            StartW = OriginW + PadC2 - HalfPadY2
            ' G spans the gap from the inner edge of the pad column at OriginW - PadC1 to the left
            ' edge of pad 2.
            StartH = OriginH - HalfPadX2 - 20
            EndWFit = OriginW - PadC1 + HalfPadY1
            EndWExtend = OriginCYVW - 40
            EndHFit = OriginPad1H - 20
            AlignTo = OriginCYVH - 60
            TextStr = "G"
            DrawDimensH()

            'Z
            StartW = OriginW - PadC1 - HalfPadY1
            ' Z spans the outer extent, from the outer edge of the pad column to the right edge of
            ' pad 2.
            StartH = OriginPad1H - 20
            EndWFit = OriginW + PadC2 + HalfPadY2
            EndWExtend = EndWFit + 40
            EndHFit = OriginH - HalfPadX2 - 20
            AlignTo = OriginCYVH - 140
            TextStr = "Z"
            DrawDimensH()

            ' A TOE label with a leader from the mid-height of the last pad row's left end.
            Gr.DrawLine(Pn, OriginPad1W + 20, OriginPadnH + HalfPadX1, OriginPad1W - 100, OriginPadnH + HalfPadX1)
            Gr.DrawString("TOE", TextFont, New SolidBrush(grText), OriginPad1W - 250, OriginPadnH + HalfPadX1 - 35)

            ReDim pointsM(2)
            ' The SIDE leader bends down and left from the bottom edge of the last pad row.
            pointsM(0) = New Point(OriginPad1W + HalfPadY1, OriginPadnH + PadX1 + 10)
            pointsM(1) = New Point(OriginPad1W + HalfPadY1 - 60, OriginPadnH + PadX1 + 60)
            pointsM(2) = New Point(OriginPad1W - 100, OriginPadnH + PadX1 + 60)
            pointsT = pointsM
            Gr.DrawLines(Pn, pointsT)

            Gr.DrawString("SIDE", TextFont, New SolidBrush(grText), OriginPad1W - 280, OriginPadnH + PadX1 + 23)


            ReDim pointsM(2)
            ' The HEEL leader runs from the pad's right end down to below the courtyard.
            pointsM(0) = New Point(OriginPad1W + PadY1 - 20, OriginPadnH + HalfPadX1)
            pointsM(1) = New Point(OriginPad1W + PadY1 + 200, OriginCYVH + CYV1 + 60)
            pointsM(2) = New Point(OriginPad1W + PadY1 + 240, OriginCYVH + CYV1 + 60)
            pointsT = pointsM
            Gr.DrawLines(Pn, pointsT)
            Gr.DrawString("HEEL", TextFont, New SolidBrush(grText), OriginPad1W + PadY1 + 250, OriginCYVH + CYV1 + 25)

            'GX
            StartW = OriginPad1W - 20
            ' GX starts at the last pad row for fewer than 4 pins, otherwise at the second row,
            ' and runs to the bottom of pad 1.
            If PinCount < 4 Then
                StartH = OriginPadnH
            Else
                StartH = OriginPad1H + drawPitch
            End If
            EndWFit = StartW
            EndHFit = OriginPad1H + PadX1
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "GX"
            DrawDimensV()
        End If
    End Sub

    'Assembly Styles
    Public Sub DrawAsyStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grAssembly)
        Pn.Width = 20
        Dim Br As New SolidBrush(grAssembly)

        ' Assembly pads use the same row rules as the goal terminations: two rows 2*drawPitch
        ' apart, or Pins - 1 rows at drawPitch.
        StartW = OriginPad1W
        StartH = OriginPad1H
        Dim I1 As Integer
        If PinCount < 4 Then
            For I1 = 1 To 2
                Gr.FillRectangle(Br, StartW, StartH, PadY1, PadX1)
                StartH = StartH + (2 * drawPitch)
            Next
        Else
            For I1 = 1 To TOCalc.Pins - 1
                Gr.FillRectangle(Br, StartW, StartH, PadY1, PadX1)
                StartH = StartH + drawPitch
            Next
        End If

        'Pad2
        Gr.DrawRectangle(Pn, OriginW + PadC2 - HalfPadY2, OriginH - HalfPadX2, PadY2, PadX2)

        'Body
        Dim StartT_S, StartH_S As Integer


        ' Same body rectangle as DrawCompStd, so the assembly outline matches the component
        ' outline.
        StartT_S = OriginW + (LeadSpan / 2) - TabT3 - BodyB
        StartH_S = OriginH - HalfBodyA
        Gr.DrawRectangle(Pn, StartT_S, StartH_S, BodyB, BodyA)


        'Dimensions

        If DrawDimens And AssemblyIsTop Then

            'Amax
            StartW = StartT_S + BodyB + 30
            StartH = StartH_S
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyA
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV2 + 120
            Offset = 1
            TextStr = "Amax"
            DrawDimensV()

            'Bmax
            StartW = StartT_S + BodyB
            StartH = StartH_S - 30
            EndWFit = StartT_S
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "Bmax"
            DrawDimensH()
        End If
    End Sub

    'Silk Styles
    Public Sub DrawSilkStd()
        'Draw Dot
        Dim Br As New SolidBrush(grDot)
        ' Dot of diameter 50, centred horizontally on OriginW - PadC1 and ending 25 above
        ' OriginPad1H.
        Gr.FillEllipse(Br, OriginW - PadC1 - 25, OriginPad1H - 75, 50, 50)

        Dim Start2 As Integer

        Br = New SolidBrush(grSilk)
        Start2 = OriginH - HalfBodyA

        If DrawSilk Then
            Dim StartT2 As Integer
            ' Below 1, one silk line is drawn midway between the inner edge of the pad column and
            ' pad 2. Example: OriginW 0, PadC1 300, HalfPadY1 100, PadC2 400, HalfPadY2 150 gives
            ' -200 + 450/2 = 25.
            If TOCalc.G1min < 1 Then
                StartT2 = OriginW - PadC1 + HalfPadY1
                StartT2 = StartT2 + ((OriginW + PadC2 - HalfPadY2 - StartT2) / 2)
                If Pn IsNot Nothing Then Pn.Dispose()
                Pn = New Pen(grSilk)
                Pn.Width = 20
                Gr.DrawLine(Pn, StartT2, Start2, StartT2, Start2 + BodyA)
            Else
                ' Otherwise a bracket open to the right sits 40 past the pad column's inner edge,
                ' spanning the body height BodyA, with arms SilkR2 long.
                StartT2 = OriginW - PadC1 + HalfPadY1 + 40
                If Pn IsNot Nothing Then Pn.Dispose()
                Pn = New Pen(grSilk)
                Pn.Width = 20
                Dim pointsM(), pointsT() As Point
                ReDim pointsM(3)
                pointsM(0) = New Point(StartT2 + SilkR2, Start2)
                pointsM(1) = New Point(StartT2, Start2)                     'end
                pointsM(2) = New Point(StartT2, Start2 + BodyA)
                pointsM(3) = New Point(StartT2 + SilkR2, Start2 + BodyA)
                pointsT = pointsM
                Gr.DrawLines(Pn, pointsT)

                'SilkR2:  pointsM(1) to x(pointsM(0))
                If DrawDimens And SilkIsTop Then
                    StartW = StartT2
                    StartH = Start2 - 30
                    EndWFit = StartT2 + SilkR2
                    EndWExtend = EndWFit + 40
                    EndHFit = StartH
                    AlignTo = OriginCYVH - 60
                    TextStr = "R2"
                    DrawDimensH()
                End If
            End If

            'SilkR1
            If DrawDimens And SilkIsTop Then
                ' R1 measures at StartT2 from whichever branch ran; when DrawSilk is off, only the
                ' dot is drawn.
                StartW = StartT2 - 30
                StartH = Start2
                EndWFit = StartW
                EndHFit = OriginBodyH + BodyA
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW - 80
                Offset = 0
                TextStr = "R1"
                DrawDimensV()
            End If
        End If
    End Sub

    'Courtyard Styles
    Public Sub DrawCYStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5
        ' A 50-wide crosshair marks the origin.
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYV2, CYV1)

        'Dimensions
        If DrawDimens And CourtyardIsTop Then
            'CYV1
            StartW = OriginCYVW + CYV2 + 20
            StartH = OriginCYVH
            EndWFit = StartW
            EndHFit = OriginCYVH + CYV1
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV2 + 60
            Offset = 1
            TextStr = "V1"
            DrawDimensV()

            'CYV2
            StartW = OriginCYVW
            StartH = OriginCYVH - 20
            EndWFit = OriginCYVW + CYV2
            EndHFit = StartH
            EndWExtend = EndWFit + 40
            AlignTo = OriginCYVH - 60
            TextStr = "V2"
            DrawDimensH()
        End If

    End Sub


    'Land Styles  
    Public Sub DrawCalculatedLand()
        ' Br has no Dim here, so this assigns the class-level brush field.
        Br = New SolidBrush(grLand)
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grLand)
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 48, FontStyle.Regular)
        Dim I1 As Integer
        Dim textW, textH As Integer
        Dim textSize As SizeF

        For I1 = 1 To TOCalc.Pins - 1
            ' PadLocation is scaled by 100. Y is subtracted because screen Y grows downward: a
            ' location of (-2.5, 1) lands at OriginW - 250, OriginH - 100.
            StartW = OriginW + (100 * TOCalc.PadLocation(0, I1))
            StartH = OriginH - (100 * TOCalc.PadLocation(1, I1))
            TextStr = I1.ToString("0")
            textSize = Gr.MeasureString(TextStr, TextFont)
            ' Half the measured text size is subtracted so the number is centred on the pad.
            textW = textSize.Width / 2
            textH = textSize.Height / 2

            Gr.FillRectangle(Br, StartW - HalfPadY1, StartH - HalfPadX1, PadY1, PadX1)

            ' Numbers on these pads need both DrawPinNumbers and TOCalc.DrawPinNumber(I1); the
            ' last pin below checks only DrawPinNumbers.
            If DrawPinNumbers And TOCalc.DrawPinNumber(I1) Then Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - textW, StartH - textH)
        Next
        ' The last pin, index TOCalc.Pins, is drawn with the pad 2 size.
        StartW = OriginW + (100 * TOCalc.PadLocation(0, TOCalc.Pins))
        StartH = OriginH - (100 * TOCalc.PadLocation(1, TOCalc.Pins))
        TextStr = TOCalc.Pins.ToString("0")
        textSize = Gr.MeasureString(TextStr, TextFont)
        textW = textSize.Width / 2
        textH = textSize.Height / 2
        Gr.FillRectangle(Br, StartW - HalfPadY2, StartH - HalfPadX2, PadY2, PadX2)

        'Draw Pin Number
        If DrawPinNumbers Then Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - textW, StartH - textH)

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)


        'Dimensions
        If DrawDimens And LandIsTop Then

            'E:  pads length from left pad
            If PinCount < 4 Then StartW = OriginW - 60 Else StartW = OriginPad1W - 20
            ' E measures pitch from pad 1's centre to one drawPitch below. With fewer than 4 pins
            ' StartW moves to OriginW - 60.
            StartH = OriginPad1H + HalfPadX1 + drawPitch
            EndWFit = OriginPad1W - 20
            EndHFit = OriginPad1H + HalfPadX1
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "E"
            DrawDimensV()

            'C1
            StartW = OriginW
            ' C1 and C2 run from the origin to the centres of the pad column and pad 2.
            StartH = OriginH - 45
            EndWFit = OriginW - PadC1
            EndWExtend = EndWFit + 40
            EndHFit = OriginPad1H - 20
            AlignTo = OriginCYVH - 60
            TextStr = "C1"
            DrawDimensH()

            'C2
            StartW = OriginW
            StartH = OriginH - 45
            EndWFit = OriginW + PadC2
            EndWExtend = EndWFit + 40
            EndHFit = OriginH - HalfPadX2 - 20
            AlignTo = OriginCYVH - 60
            TextStr = "C2"
            DrawDimensH()

            'Y1
            StartW = OriginPad1W + PadY1
            StartH = OriginPadnH + PadX1 + 20
            EndWFit = OriginPad1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYV1 + 60
            TextStr = "Y1"
            DrawDimensH()

            'X1
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            StartW = OriginPad1W - 20
            StartH = OriginPadnH
            EndWFit = StartW
            EndHFit = OriginPadnH + PadX1
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "X1"
            DrawDimensV()

            'Y2
            StartW = OriginW + PadC2 + HalfPadY2
            StartH = OriginH + HalfPadX2 + 20
            EndWFit = OriginW + PadC2 - HalfPadY2
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYV1 + 60
            TextStr = "Y2"
            DrawDimensH()

            'X2
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            ' X2 uses Offset 1 and places its text right of the courtyard.
            StartW = OriginW + PadC2 + HalfPadY2 + 20
            StartH = OriginH + HalfPadX2
            EndWFit = StartW
            EndHFit = OriginH - HalfPadX2
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV2 + 60
            Offset = 1
            TextStr = "X2"
            DrawDimensV()
        End If
    End Sub


End Class
