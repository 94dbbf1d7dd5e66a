' Draws a surface-mount package footprint preview layer by layer onto the shared Graphics Gr. The
' layers are the component (top view plus a side profile below the courtyard), the goal pads, the
' assembly outline, the silkscreen, the courtyard, the calculated land pattern and a dot grid. The
' layout is a column of PinCount narrow leads on the left and one wide tab (TermW2 or PadX2 tall)
' on the right, centred on OriginH. Every dimension is drawn by loading the shared fields StartW,
' StartH, EndWFit, EndWExtend or EndHExtend, AlignTo, Offset and TextStr, then calling DrawDimensV
' or DrawDimensH. DrawGoals and DrawGrid temporarily undo the Gr scale and must restore it before
' returning.
Option Strict Off
Option Explicit On

Partial Public Class SOT223
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Top view comes first, positioned from OriginBodyW/H and OriginLead1W/H. The side profile
    ''' follows in a band below the courtyard, and the lettered dimensions are added only when both
    ''' DrawDimens and ComponentIsTop are set.
    ''' </summary>
    Public Sub DrawComponent()
        Pn = New System.Drawing.Pen(grComponentLine)
        Pn.Width = 10
        ' The pin-1 circle is added only when there are more than five pins and the body is wider
        ' than 120 units, so that the 40-unit circle at a 20-unit inset fits inside the outline.
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyA, BodyB)
        'line -pin 1
        If DualCalc.Pins > 5 And BodyA > 120 Then Gr.DrawEllipse(Pn, OriginBodyW + 20, OriginBodyH + 20, 40, 40)

        ' This brush is disposed as soon as the terminals are filled, while Pn stays alive for the
        ' side view and is disposed at the end.
        Dim brSolid As New System.Drawing.SolidBrush(grComponentTerminal)
        Dim k, Y, Badd As Integer
        ' Left leads step down from lead 1 by drawPitch each, so lead k's top edge is at
        ' OriginLead1H + (k-1)*drawPitch.
        StartW = OriginLead1W
        StartH = OriginLead1H
        For k = 1 To PinCount
            TextStr = k.ToString("0")
            Gr.FillRectangle(brSolid, StartW, StartH, LeadL, TermW)
            StartH = StartH + drawPitch
        Next k

        'R-side terminal

        StartW = OriginLead1W + LeadSpan - LeadL
        ' The right tab is centred vertically on OriginH. For example, with TermW2 = 330 its top
        ' edge is at OriginH - 165.
        StartH = OriginH - CInt(TermW2 / 2)
        Gr.FillRectangle(brSolid, StartW, StartH, LeadL, TermW2)
        brSolid.Dispose()

        ' Badd is the top of the side-view band, placed 200 units below the courtyard's bottom
        ' edge (OriginCYVH + CYV2) so the profile never overlaps the top view.
        Badd = OriginCYVH + CYV2 + 200
        If LeadStyle = 0 Then
            'gullwing
            Dim ptsChip(8) As System.Drawing.Point
            ' The nine points trace the body's side outline, with corners chamfered by 20 units
            ' and flanks pinched in at mid-height (StartH - HalfBodyZ). Point 0 and point 8 end 25
            ' units above the base, so the closing edge of DrawPolygon forms the bottom.
            StartH = Badd + BodyZ
            ptsChip(0) = New Point(OriginBodyW + 20, StartH - 25)
            ptsChip(1) = New Point(OriginBodyW, StartH - HalfBodyZ)
            ptsChip(2) = New Point(OriginBodyW, StartH - HalfBodyZ - 20)
            ptsChip(3) = New Point(OriginBodyW + 20, Badd)
            StartW = OriginBodyW + BodyA
            ptsChip(4) = New Point(StartW - 20, Badd)
            ptsChip(5) = New Point(StartW - 20, Badd)
            ptsChip(6) = New Point(StartW, StartH - HalfBodyZ - 20)
            ptsChip(7) = New Point(StartW, StartH - HalfBodyZ)
            ptsChip(8) = New Point(StartW - 20, StartH - 25)
            Gr.DrawPolygon(Pn, ptsChip)

            ' Y is how far the bent lead reaches outward from the body edge. Y is an Integer, so
            ' the Double result is rounded. For example, LeadL = 150 and TermT = 80 give Y = 35.
            Y = 0.5 * (LeadL - TermT)
            ' ReDim reallocates the array to four points and discards the polygon data. Only
            ' DrawLines follows, so this is an open path.
            ReDim ptsChip(3)
            StartW = OriginW - HalfL
            StartH = Badd + BodyZ
            ' The left lead runs from its toe at OriginW - HalfL along the foot for TermT - 10
            ' units, then climbs diagonally to mid-body height and meets the body flank at OriginW
            ' - HalfBodyA.
            ptsChip(0) = New Point(StartW, StartH - 5)
            ptsChip(1) = New Point(StartW + TermT - 10, StartH - 5)
            StartW = OriginW - HalfBodyA
            ptsChip(2) = New Point(StartW - Y, StartH - HalfBodyZ - 10)
            ptsChip(3) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, ptsChip)

            StartW = OriginW + HalfL
            ' The right lead mirrors the left one about OriginW. It reuses the same four-point
            ' array and the same StartH.
            ptsChip(0) = New Point(OriginW + HalfL, StartH - 5)
            ptsChip(1) = New Point(OriginW + HalfL - TermT + 10, StartH - 5)
            StartW = OriginW + HalfBodyA
            ptsChip(2) = New Point(StartW + Y, StartH - HalfBodyZ - 10)
            ptsChip(3) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, ptsChip)

        Else    'I-lead
            ' For I-leads the body is a plain rectangle 20 units shorter than BodyZ, which leaves
            ' room for the flat feet drawn under its bottom corners.
            Gr.DrawRectangle(Pn, OriginBodyW, Badd, BodyA, BodyZ - 20)

            Dim ptsChip(2) As System.Drawing.Point
            StartW = OriginBodyW - 10
            StartH = Badd + BodyZ
            ' Each I-lead is an L shape: a foot from the toe (OriginW ± HalfL) in to 10 units
            ' outside the body, then up to mid-body height.
            ptsChip(0) = New Point(OriginW - HalfL, StartH - 5)
            ptsChip(1) = New Point(StartW, StartH - 5)
            ptsChip(2) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, ptsChip)

            StartW = OriginBodyW + BodyA + 10
            ptsChip(0) = New Point(OriginW + HalfL, StartH - 5)
            ptsChip(1) = New Point(StartW, StartH - 5)
            ptsChip(2) = New Point(StartW, StartH - HalfBodyZ - 10)
            Gr.DrawLines(Pn, ptsChip)

        End If  'I-lead

        'Draw Component Dimensions
        If DrawDimens And ComponentIsTop Then
            ' Offset is set at its first use here and stays 0 for the T, S and A calls that
            ' follow. Each later vertical dimension sets it again explicitly.
            StartW = OriginLead1W - 20
            StartH = Badd + BodyZ
            EndWFit = OriginBodyW - 10
            EndHFit = Badd
            EndHExtend = EndHFit - 40
            AlignTo = OriginLead1W - 60
            Offset = 0
            TextStr = "H"
            DrawDimensV()

            ' T and S share the same baseline 20 units below the side view. T measures back to the
            ' lead-1 toe and S spans between the inner ends of the two opposite feet.
            StartW = OriginLead1W + TermT
            StartH = Badd + BodyZ + 20
            EndWFit = OriginLead1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = Badd + BodyZ + 60
            TextStr = "T"
            DrawDimensH()

            StartW = OriginLead1W + TermT
            StartH = Badd + BodyZ + 20
            EndWFit = OriginLead1W + LeadSpan - TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = Badd + BodyZ + 60
            TextStr = "S"
            DrawDimensH()

            StartW = OriginBodyW
            StartH = Badd + HalfBodyZ - 40
            EndWFit = OriginBodyW + BodyA
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = Badd - 60
            TextStr = "A"
            DrawDimensH()

            StartW = OriginBodyW + BodyA + 20
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyB
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 180
            Offset = 1
            TextStr = "B"
            DrawDimensV()

            ' L spans from the left toe to the right tab's outer edge. EndHFit is placed 20 units
            ' above the tab's top, so the second extension line lands on the tab rather than on
            ' lead 1.
            StartW = OriginLead1W
            StartH = OriginLead1H - 20
            EndWFit = OriginLead1W + LeadSpan
            EndWExtend = EndWFit + 40
            EndHFit = OriginH - CInt(TermW2 / 2) - 20
            AlignTo = OriginCYVH - 60
            TextStr = "L"
            DrawDimensH()

            StartW = OriginLead1W - 20
            ' W1 is measured on the last left lead, at OriginLead1H + drawPitch*(PinCount-1), so
            ' the label sits at the bottom of the column.
            StartH = OriginLead1H + drawPitch * (PinCount - 1)
            EndWFit = StartW
            EndHFit = StartH + TermW
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "W1"
            DrawDimensV()

            StartW = OriginLead1W + LeadSpan + 20
            StartH = OriginH - CInt(TermW2 / 2)
            EndWFit = StartW
            EndHFit = OriginH + CInt(TermW2 / 2)
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 60
            Offset = 1
            TextStr = "W2"
            DrawDimensV()

            StartW = OriginLead1W - 20
            ' P runs from the centre of lead 2 back up to the centre of lead 1, giving one pitch.
            ' It extends upward, hence the EndHFit - 40.
            StartH = OriginLead1H + HalfTermW + drawPitch
            EndWFit = StartW
            EndHFit = OriginLead1H + HalfTermW
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "P"
            DrawDimensV()
        End If  'draw dimensions
        Pn.Dispose()
    End Sub
    ''' <summary>
    ''' The goal pads are outlined with a 1-unit pen after the scale is undone, so they stay
    ''' hairline thin at any zoom. Every coordinate is multiplied by DrawScale by hand to keep the
    ''' same positions.
    ''' </summary>
    Public Sub DrawGoals()
        Pn = New System.Drawing.Pen(grGoal)
        Pn.Width = 1
        ' ScaleTransform multiplies onto the current transform, so this cancels the DrawScale zoom
        ' until the matching call below restores it.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        Dim Cx, Cy As Integer
        ' Assigning to Integer rounds each scaled value. At high zoom-out, small sizes can
        ' therefore round to 0 or 1 pixel.
        Dim cW As Integer = OriginBodyW * DrawScale
        Dim cH As Integer = OriginBodyH * DrawScale
        Cx = BodyA * DrawScale
        Cy = BodyB * DrawScale

        Dim lW As Integer = TermT * DrawScale
        Dim lH As Integer = TermW * DrawScale
        Dim Badd As Integer = OriginLead1H * DrawScale
        Dim Bli As Integer = OriginLead1W * DrawScale
        Dim Bls As Integer = LeadSpan * DrawScale
        Dim Blw2 As Integer = TermW2 * DrawScale
        Dim Bdd2 As Integer = OriginH * DrawScale

        'body
        Gr.DrawRectangle(Pn, cW, cH, Cx, Cy)

        'pad-left
        Dim k As Integer
        ' The pitch has to be scaled here too, because StartH is in device pixels while the
        ' transform is undone.
        StartH = Badd
        For k = 1 To PinCount
            TextStr = k.ToString("0")
            Gr.DrawRectangle(Pn, Bli, StartH, lW, lH)
            StartH = StartH + drawPitch * DrawScale
        Next k

        'pad-right
        StartH = Bdd2 - CInt(Blw2 / 2)
        ' The goal tab on the right is aligned to the outer end of the lead span, at Bli + Bls -
        ' lW, so its outer edge matches the lead's outer edge.
        Gr.DrawRectangle(Pn, Bli + Bls - lW, StartH, lW, Blw2)

        ' The scale is restored before the dimension annotations, which are given in unscaled
        ' drawing units like every other layer.
        Gr.ScaleTransform(DrawScale, DrawScale)

        'draw dimensions
        If DrawDimens And GoalIsTop Then
            Pn.Dispose()
            Pn = New System.Drawing.Pen(grText)
            Pn.Width = 5
            ' TextFont is shared, so the previous font is disposed before it is replaced with the
            ' 48-point label font that DrawDimens calls later reuse.
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
            Dim Tb As New System.Drawing.SolidBrush(grText)
            ' The leader line for TOE runs horizontally at the middle of the last pad, across to
            ' 80 units short of the courtyard's left edge. The label itself is placed in the
            ' margin outside the courtyard.
            Gr.DrawLine(Pn, OriginPad1W + 20, OriginPad1H + drawPitch * (PinCount - 1) + HalfPadX, OriginCYVW - 80, OriginPad1H + drawPitch * (PinCount - 1) + HalfPadX)
            Gr.DrawString("TOE", TextFont, Tb, OriginCYVW - 230, OriginPad1H + drawPitch * (PinCount - 1) + HalfPadX - 35)

            Dim ptsChip(2) As System.Drawing.Point
            ' The HEEL leader starts at the inner end of the last pad, angles down to 60 units
            ' below the courtyard and then runs right to the text.
            ptsChip(0) = New Point(OriginPad1W + PadY - 20, OriginPad1H + drawPitch * (PinCount - 1) + HalfPadX)
            ptsChip(1) = New Point(OriginPad1W + PadY + 120, OriginCYVH + CYV2 + 60)
            ptsChip(2) = New Point(OriginPad1W + PadY + 180, OriginCYVH + CYV2 + 60)
            Gr.DrawLines(Pn, ptsChip)
            Gr.DrawString("HEEL", TextFont, Tb, OriginPad1W + PadY + 190, OriginCYVH + CYV2 + 25)

            ReDim ptsChip(2)
            ' The SIDE leader starts at the top of the last pad's lead centre and goes up-left 35
            ' units, then runs left to the label.
            ptsChip(0) = New Point(OriginLead1W + HalfTermT, OriginPad1H + drawPitch * (PinCount - 1))
            ptsChip(1) = New Point(OriginLead1W + HalfTermT - 35, OriginPad1H + drawPitch * (PinCount - 1) - 35)
            ptsChip(2) = New Point(OriginCYVW - 80, OriginPad1H + drawPitch * (PinCount - 1) - 35)
            Gr.DrawLines(Pn, ptsChip)
            Gr.DrawString("SIDE", TextFont, Tb, OriginCYVW - 250, OriginPad1H + drawPitch * (PinCount - 1) + HalfPadX - 120)
            Tb.Dispose()

            ' G is the gap between the inner pad edges, measured from the right tab's inner edge
            ' (OriginW + HalfC - HalfPadY) to the left pads' inner edge.
            StartW = OriginW + HalfC - HalfPadY
            StartH = OriginH - HalfPadX2 - 20
            EndWFit = OriginW - HalfC + HalfPadY
            EndWExtend = OriginCYVW - 40
            EndHFit = OriginPad1H - 20
            AlignTo = OriginCYVH - 60
            TextStr = "G"
            DrawDimensH()

            ' Z is the overall outer-to-outer span: HalfC plus half a pad length on each side.
            StartW = OriginW - HalfC - HalfPadY
            StartH = OriginPad1H - 20
            EndWFit = OriginW + HalfC + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = OriginH - HalfPadX2 - 20
            AlignTo = OriginCYVH - 140
            TextStr = "Z"
            DrawDimensH()

            ' GX is the vertical gap between pad 1's bottom edge and pad 2's top edge.
            StartW = OriginW - HalfC - HalfPadY
            StartH = OriginPad1H + PadX
            EndWFit = StartW
            EndHFit = OriginPad1H + drawPitch
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "GX"
            DrawDimensV()

        End If  'draw dimensions
        Pn.Dispose()
    End Sub

    ''' <summary>
    ''' Pad positions come from DualCalc.PadLocation, indexed as [axis, pin], and are multiplied by
    ''' 100 to get drawing units. Y is subtracted from OriginH because screen Y grows downward. For
    ''' example, PadLocation(1,k) = 2.3 puts the pad centre 230 units above the origin.
    ''' </summary>
    Public Sub DrawAsy()
        Pn = New System.Drawing.Pen(grAssembly)
        Br = New System.Drawing.SolidBrush(grAssembly)

        ' The tab area is filled first, starting PadC to the right of pad 1's left edge, and the
        ' individual pads are filled over it afterwards.
        StartW = OriginPad1W + PadC
        StartH = OriginH - HalfPadX2

        Gr.FillRectangle(Br, StartW, StartH, PadY, PadX2)

        Pn.Width = 20
        ' The body outline here is centred on OriginW rather than starting at OriginBodyW, using
        ' the same BodyA by BodyB size.
        Gr.DrawRectangle(Pn, OriginW - HalfBodyA, OriginBodyH, BodyA, BodyB)

        'Pin1 Dot
        Dim ptsChip(2) As System.Drawing.Point
        Dim k As Integer
        ' The pin-1 mark is a filled right triangle with 100-unit legs in the body's top-left
        ' corner.
        ptsChip(0) = New Point(OriginW - HalfBodyA, OriginBodyH)
        ptsChip(1) = New Point(OriginW - HalfBodyA + 100, OriginBodyH)
        ptsChip(2) = New Point(OriginW - HalfBodyA, OriginBodyH + 100)
        Gr.FillPolygon(Br, ptsChip)

        'pads
        For k = 1 To DualCalc.Pins - 1
            ' Pins 1 to Pins-1 are the narrow pads, centred on their locations. If Pins is 1, the
            ' loop body never runs.
            StartW = OriginW + CInt(100 * DualCalc.PadLocation(0, k))
            StartH = OriginH - CInt(100 * DualCalc.PadLocation(1, k))
            Gr.FillRectangle(Br, StartW - HalfPadY, StartH - HalfPadX, PadY, PadX)
        Next k

        'pad last
        StartW = OriginW + CInt(100 * DualCalc.PadLocation(0, DualCalc.Pins))
        StartH = OriginH - CInt(100 * DualCalc.PadLocation(1, DualCalc.Pins))

        ' The last pin is the wide tab and uses PadX2 for its height instead of PadX.
        Gr.FillRectangle(Br, StartW - HalfPadY, StartH - HalfPadX2, PadY, PadX2)

        'Draw Assembly Dimensions
        If DrawDimens And AssemblyIsTop Then
            StartW = OriginW + HalfBodyA + 20
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyB
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 90
            Offset = 1
            TextStr = "Bmax"
            DrawDimensV()

            StartW = OriginBodyW
            StartH = OriginBodyH - 20
            EndWFit = OriginBodyW + BodyA
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "Amax"
            DrawDimensH()

        End If
    End Sub

    ''' <summary>
    ''' The pin-1 dot is drawn whether or not DrawSilk is set. The outline itself depends on DrawR1
    ''' first and DrawR2 only when R1 is off.
    ''' </summary>
    Public Sub DrawSilkscreen()

        'Pin1 Dot-silkscreen
        Dim brDot As New System.Drawing.SolidBrush(grDot)
        ' The dot is 50 units across, centred at the pads' inner-edge X (OriginW - HalfC) and 75
        ' units above pad 1's top.
        Gr.FillEllipse(brDot, OriginW - HalfC - 25, OriginPad1H - 75, 50, 50)

        Pn = New System.Drawing.Pen(grSilk)
        Pn.Width = 20
        Dim brSilk As New System.Drawing.SolidBrush(grSilk)

        If DrawSilk Then
            'r-1 for pads
            If DrawR1 Then
                ' The R1 outline is a rectangle centred on the origin, SilkR1 wide by SilkR2 tall.
                Gr.DrawRectangle(Pn, OriginW - HalfSilkR1, OriginH - HalfSilkR2, SilkR1, SilkR2)

                If DrawDimens And SilkIsTop Then
                    ' R2 is dimensioned 20 units right of the silk outline, and R1 sits 30 units
                    ' below it. Both text positions are aligned outside the courtyard.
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
                End If  'draw dimensions

                'r-2 for courtyard
            ElseIf DrawR2 Then
                'draw just a simple silkscreen line
                Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkR2, OriginW, OriginH + HalfSilkR2)

                ' The R2 choice draws only a vertical centre line, but still reports its R2 height
                ' from the same SilkR1/SilkR2 geometry.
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
                End If  'draw dimensions
            End If  'draw r-1 or r-2
        End If  'draw silkscreen
    End Sub
    Public Sub DrawCY()
        Pn = New System.Drawing.Pen(grCourtyard)
        Pn.Width = 5

        'center line
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        ' The two strokes form a 50-unit cross marking the footprint origin, drawn before the
        ' courtyard rectangle.
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYV1, CYV2)

        'Draw Courtyard Dimension
        If DrawDimens And CourtyardIsTop Then
            ' V2 is the courtyard height, shown to the right. V1 is the width, shown above. Both
            ' use the courtyard edges directly.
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
        End If  'draw dimensions
    End Sub
    ''' <summary>
    ''' The pad-number font is sized from PadX so the numbers scale with the pads. Pads narrower
    ''' than 5 units are clamped to a 5-point font.
    ''' </summary>
    Public Sub DrawCalculatedLand()
        Br = New System.Drawing.SolidBrush(grLand)
        Pn = New System.Drawing.Pen(grLand)

        Dim DWidth, DHeight As Single
        Dim k, PadDim As Integer
        PadDim = PadX
        If PadDim < 5 Then PadDim = 5
        TextFont = New System.Drawing.Font("System", PadDim, FontStyle.Regular)

        For k = 1 To DualCalc.Pins - 1
            StartW = OriginW + 100 * DualCalc.PadLocation(0, k)
            StartH = OriginH - 100 * DualCalc.PadLocation(1, k)
            ' The pen width equals PadX, and it straddles the centre line. A horizontal stroke
            ' PadY long therefore paints a full PadX-tall pad.
            Pn.Width = PadX
            TextStr = k.ToString("0")
            ' MeasureString gives the label size, and its halves are subtracted below to centre
            ' the number on the pad.
            Dim SizeF As SizeF = Gr.MeasureString(TextStr, TextFont)
            DWidth = SizeF.Width / 2
            DHeight = SizeF.Height / 2

            ' Shape "R" gives a plain rectangle. Any other value gives an obround: two PadX
            ' circles at the pad ends, joined by a stroke between their centres.
            If DualCalc.txtPadShape = "R" Then
                Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
            Else
                Gr.FillEllipse(Br, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
                Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
                Gr.FillEllipse(Br, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
            End If
            ' Each narrow pad is numbered only if both the global DrawPinNumbers flag and its own
            ' DualCalc.DrawPinNumber entry are set. The last pad checks only the global flag.
            If DrawPinNumbers And DualCalc.DrawPinNumber(k) Then Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), StartW - DWidth, StartH - DHeight)
        Next k

        'pad-right
        StartW = OriginW + 100 * DualCalc.PadLocation(0, DualCalc.Pins)
        StartH = OriginH - 100 * DualCalc.PadLocation(1, DualCalc.Pins)
        ' The tab is always filled as a rectangle whatever txtPadShape is, sized PadY by PadX2
        ' around its location.
        Gr.FillRectangle(Br, StartW - HalfPadY, StartH - HalfPadX2, PadY, PadX2)
        If DrawPinNumbers Then
            TextStr = DualCalc.Pins.ToString("0")
            Dim SizeF As SizeF = Gr.MeasureString(TextStr, TextFont)
            DWidth = SizeF.Width / 2
            DHeight = SizeF.Height / 2
            Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), StartW - DWidth, StartH - DHeight)
        End If

        'Draw Land Dimensions
        If DrawDimens And LandIsTop Then
            ' E is one pitch measured between pad-1 and pad-2 centres, 20 units left of the pads.
            ' It extends upward.
            StartW = OriginW - HalfC - HalfPadY - 20
            StartH = OriginPad1H + HalfPadX + drawPitch
            EndWFit = StartW
            EndHFit = OriginPad1H + HalfPadX
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "E"
            DrawDimensV()

            StartW = OriginW - HalfC
            StartH = OriginPad1H - 20
            EndWFit = OriginW + HalfC
            EndWExtend = EndWFit + 40
            EndHFit = OriginH - HalfPadX2 - 20
            AlignTo = OriginCYVH - 60
            TextStr = "C"
            DrawDimensH()

            ' X1 is the pad height on the last narrow pad, and Y is the pad length along its
            ' bottom edge.
            StartW = OriginPad1W - 20
            StartH = OriginPad1H + drawPitch * (PinCount - 1)
            EndWFit = StartW
            EndHFit = StartH + PadX
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "X1"
            DrawDimensV()

            StartW = OriginPad1W + PadY
            StartH = OriginPad1H + drawPitch * (PinCount - 1) + PadX + 20
            EndWFit = OriginPad1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYV2 + 60
            TextStr = "Y"
            DrawDimensH()

            'draw x2 only
            Pn = New System.Drawing.Pen(grText)
            ' The text pen and 48-point font are set again before X2, so that dimension is drawn
            ' in the text style whatever the land pen was.
            Pn.Width = 5
            TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
            StartW = OriginW + HalfC + HalfPadY + 20
            StartH = OriginH - HalfPadX2
            EndWFit = StartW
            EndHFit = OriginH + HalfPadX2
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 60
            Offset = 1
            TextStr = "X2"
            DrawDimensV()
        End If  'draw dimensions
    End Sub
    ''' <summary>
    ''' The grid dots are placed in device pixels after the scale is undone, each one a single
    ''' pixel. They start at the origin and step outward in all four quadrants so a dot always falls
    ''' on the origin.
    ''' </summary>
    Public Sub DrawGrid()
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        Dim W As Integer = PictureBoxViewer.Width
        Dim H As Integer = PictureBoxViewer.Height
        Dim cW As Integer = OriginW * DrawScale
        Dim cH As Integer = OriginH * DrawScale
        Dim Bx As New SolidBrush(grGrid)

        Dim Ig As Single
        ' GDim is 50 pixels expressed in drawing units, rounded to an Integer. For example,
        ' DrawScale = 0.2 gives 250.
        Dim GDim As Integer = 50 / DrawScale
        ' Beyond 2000 units per 50 pixels the grid is skipped. The scale must still be restored
        ' before Exit Sub.
        If GDim > 2000 Then Gr.ScaleTransform(DrawScale, DrawScale) : Exit Sub
        ' The step is the largest of 1000, 500, 200 or 100 that is below GDim, otherwise 50. For
        ' example, GDim = 250 picks 200.
        If GDim > 1000 Then Ig = 1000 Else If GDim > 500 Then Ig = 500 Else If GDim > 200 Then Ig = 200 Else If GDim > 100 Then Ig = 100 Else Ig = 50
        ' The label shows the step divided by 100. The "#.00" format prints 200 as "2.00" and 50
        ' as ".50".
        txtGrid.Text = (Ig / 100).ToString("#.00")
        ' The step is converted to pixels. For example, 200 units at DrawScale 0.2 gives dots
        ' every 40 pixels.
        Ig = Ig * DrawScale
        Dim Gx, GY As Single
        ' The first pass covers rows from the origin row upward. Each row is filled leftward from
        ' cW and then rightward from one step past it, so the origin column is not drawn twice.
        GY = cH
        Do While GY > 0
            Gx = cW
            Do While Gx > 0
                Gr.FillRectangle(Bx, Gx, GY, 1, 1)
                Gx = Gx - Ig
            Loop
            Gx = cW + Ig
            Do While Gx < W
                Gr.FillRectangle(Bx, Gx, GY, 1, 1)
                Gx = Gx + Ig
            Loop
            GY = GY - Ig
        Loop
        ' The second pass covers the rows below the origin, starting one step down so the origin
        ' row is not repeated, until the viewer height H is reached.
        GY = cH + Ig
        Do While GY < H
            Gx = cW
            Do While Gx > 0
                Gr.FillRectangle(Bx, Gx, GY, 1, 1)
                Gx = Gx - Ig
            Loop
            Gx = cW + Ig
            Do While Gx < W
                Gr.FillRectangle(Bx, Gx, GY, 1, 1)
                Gx = Gx + Ig
            Loop
            GY = GY + Ig
        Loop

        ' This undoes the earlier 1/DrawScale so later drawing is back in drawing units.
        Gr.ScaleTransform(DrawScale, DrawScale)
    End Sub
End Class
