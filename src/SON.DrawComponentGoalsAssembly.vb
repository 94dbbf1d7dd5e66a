' Draws a standard leaded part on the shared Graphics Gr in three forms: the component itself in
' side, lead-end and bottom views, a thin goal outline of its terminations with pad labels, and
' the assembly outline. All three methods read geometry from form-level fields (origins, body and
' termination sizes, drawPitch, PinCount2) and the Pullback and Tab check boxes. As they go, they
' replace the shared Pn and Br fields. Each dimension is described by loading StartW, StartH,
' EndWFit, EndWExtend, EndHFit, EndHExtend, AlignTo, Offset and TextStr, then calling DrawDimensH
' or DrawDimensV, so those values must be complete before each call. DrawDimens together with
' ComponentIsTop, GoalIsTop or AssemblyIsTop decides whether a method adds its dimensions.
Partial Public Class SON
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Draws the side view below the CYV area, the lead-end view to its left, and the bottom view
    ''' at the origin, then adds the tab lead and dimensions as options. Only the brush B is local;
    ''' everything else it draws with comes from form fields.
    ''' </summary>
    Public Sub DrawCompStd()
        Dim I, X, Y, BrTopY, BrTopX As Integer
        Dim B As SolidBrush
        Dim TabLead1W, TabLead1H, TopW, TopH As Integer


        ' X and Y are the corner of the filled tab lead, placed HalfTabLeadW and HalfTabLeadH
        ' before the origin.
        X = OriginW - HalfTabLeadW
        Y = OriginH - HalfTabLeadH
        ' The lead-end view is placed 400 units left of the CYV area and the side view 300 units
        ' below it.
        BrTopX = OriginCYVW - 400
        BrTopY = OriginCYVH + CYVH + 300

        'Component Body Drawing - Top Layer
        B = New SolidBrush(grComponentTermA)
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        ' The body is BodyZ - 15 tall, which leaves the bottom 15 units of BodyZ for the lead
        ' lines drawn next.
        Gr.DrawRectangle(Pn, OriginBodyW, BrTopY, BodyW, BodyZ - 15)

        'First Lead Termination Drawing
        Pn = New Pen(grComponentTermA)
        Pn.Width = 15
        ' With pullback, each side gets a line only TermT long at its own lead origin. Without it,
        ' the line runs from 5 past the body edge to the inner end of the termination.
        If CheckBoxPullback.Checked = True Then
            Gr.DrawLine(Pn, OriginLead1W, BrTopY + BodyZ - 5, OriginLead1W + TermT, BrTopY + BodyZ - 5)
            Gr.DrawLine(Pn, OriginLeadnW, BrTopY + BodyZ - 5, OriginLeadnW + TermT, BrTopY + BodyZ - 5)
        Else
            Gr.DrawLine(Pn, OriginBodyW - 5, BrTopY + BodyZ - 5, OriginLead1W + TermT, BrTopY + BodyZ - 5)
            Gr.DrawLine(Pn, OriginLeadnW, BrTopY + BodyZ - 5, OriginBodyW + BodyW + 5, BrTopY + BodyZ - 5)
        End If

        'Component Body Drawing - Lead View
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        ' This view is rotated, so BodyZ runs along X. The rectangle spans from BrTopX - BodyZ +
        ' 15 to BrTopX, and the lead strips below sit in the 15 units to its left.
        Gr.DrawRectangle(Pn, BrTopX - BodyZ + 15, OriginBodyH, BodyZ - 15, BodyH)

        'Lead Termination Drawing
        Pn = New Pen(grComponentTermA)
        Pn.Width = 20
        ' There is one row per pin in PinCount2, stepped by drawPitch. If PinCount2 is below 1, no
        ' rows are drawn.
        StartH = OriginLead1H
        For I = 1 To PinCount2
            If CheckBoxPullback.Checked = True Then
                ' With pullback, the 15-wide strip ends exactly at the body edge.
                Gr.FillRectangle(B, CSng(BrTopX - BodyZ), StartH, 15, TermW)
            Else
                ' Without pullback, the 45-wide strip reaches 30 units into the body outline.
                Gr.FillRectangle(B, CSng(BrTopX - BodyZ), StartH, 45, TermW)
            End If
            StartH = StartH + drawPitch
        Next

        'Component Body Drawing - Bottom Layer
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyW, BodyH)
        ' The 80-unit circle, set 30 in from the first lead origin, marks the end where the first
        ' termination sits.
        Gr.DrawEllipse(Pn, OriginLead1W + 30, OriginBodyH + 30, 80, 80)
        'Lead Termination Drawing

        B = New SolidBrush(grComponentTermB)
        ' StartH is reset because the lead-view loop above left it past the last row.
        StartH = OriginLead1H
        For I = 1 To PinCount2
            If CheckBoxPullback.Checked = True Then
                Gr.FillRectangle(B, OriginLead1W, StartH, CSng(TermT), CSng(TermW))
                Gr.FillRectangle(B, OriginLeadnW, StartH, CSng(TermT), CSng(TermW))
            Else
                ' Each termination is a half-width circle plus a rectangle. The rectangle stops at
                ' the circle's center, so the total length is still TermT. For example, TermT 200
                ' and TermW 60 give a 170-long bar plus a 30 cap, with the round end facing
                ' inward.
                Gr.FillEllipse(B, CSng(OriginLead1W + TermT - TermW), StartH, TermW, TermW)
                Gr.FillRectangle(B, OriginLead1W, StartH, CSng(TermT - HalfTermW), TermW)
                Gr.FillEllipse(B, OriginLeadnW, StartH, TermW, TermW)
                Gr.FillRectangle(B, OriginLeadnW + HalfTermW, StartH, CSng(TermT - HalfTermW), TermW)
            End If
            StartH = StartH + drawPitch
        Next

        'Draw 2nd Lead Termination if Toe Required
        If CheckBoxTab.Checked = True Then

            ' Given tab sizes, the tab is filled with brush B, which at this point holds
            ' grComponentTermB. Otherwise a dashed outline is estimated.
            If TabLeadW <> 0 And TabLeadH <> 0 Then
                Gr.FillRectangle(B, X, Y, TabLeadW, TabLeadH)
                TopW = TabLeadW
                TopH = TabLeadH
                TabLead1W = X
                TabLead1H = Y
            Else
                ' The estimated tab is 80% of the gap between the two rows of terminations and 80%
                ' of the body height. For example, LeadSpanW 5000 and TermT 600 give TopW = 0.8 *
                ' 3800 = 3040.
                TopW = CInt(0.8 * LeadSpanW - 2 * TermT)
                TopH = CInt(0.8 * BodyH)
                ' The outline is centered on the origin. CInt rounds an odd half to even, so a
                ' TopW of 801 gives an offset of 400.
                TabLead1W = OriginW - CInt(TopW / 2)
                TabLead1H = OriginH - CInt(TopH / 2)
                ' Each vertical edge starts with a short tick across the center line, 40 each way.
                ' It reuses the bottom-view pen, width 10 in grComponentLine.
                Gr.DrawLine(Pn, TabLead1W, OriginH + 40, TabLead1W, OriginH - 40)
                Gr.DrawLine(Pn, TabLead1W + TopW, OriginH + 40, TabLead1W + TopW, OriginH - 40)
                ' Dashes are 80 long and repeat every 160, starting 120 from center. They mirror
                ' above and below, stopping once a dash would come within 200 of the half-height.
                I = 120
                While I < (TopH / 2 - 200)
                    Gr.DrawLine(Pn, TabLead1W, OriginH - I, TabLead1W, OriginH - I - 80)
                    Gr.DrawLine(Pn, TabLead1W, OriginH + I, TabLead1W, OriginH + I + 80)
                    Gr.DrawLine(Pn, TabLead1W + TopW, OriginH - I, TabLead1W + TopW, OriginH - I - 80)
                    Gr.DrawLine(Pn, TabLead1W + TopW, OriginH + I, TabLead1W + TopW, OriginH + I + 80)
                    I = I + 160
                End While
                If I < (TopH / 2) Then
                    Gr.DrawLine(Pn, TabLead1W, OriginH - I, TabLead1W, TabLead1H)
                    Gr.DrawLine(Pn, TabLead1W, OriginH + I, TabLead1W, TabLead1H + TopH)
                    Gr.DrawLine(Pn, TabLead1W + TopW, OriginH - I, TabLead1W + TopW, TabLead1H)
                    Gr.DrawLine(Pn, TabLead1W + TopW, OriginH + I, TabLead1W + TopW, TabLead1H + TopH)
                End If
                ' The horizontal edges use the same tick, dash and closing pattern, measured along
                ' TopW from OriginW.
                Gr.DrawLine(Pn, OriginW - 40, TabLead1H, OriginW + 40, TabLead1H)
                Gr.DrawLine(Pn, OriginW - 40, TabLead1H + TopH, OriginW + 40, TabLead1H + TopH)
                I = 120
                While I < (TopW / 2 - 200)
                    Gr.DrawLine(Pn, OriginW - I, TabLead1H, OriginW - I - 80, TabLead1H)
                    Gr.DrawLine(Pn, OriginW + I, TabLead1H, OriginW + I + 80, TabLead1H)
                    Gr.DrawLine(Pn, OriginW - I, TabLead1H + TopH, OriginW - I - 80, TabLead1H + TopH)
                    Gr.DrawLine(Pn, OriginW + I, TabLead1H + TopH, OriginW + I + 80, TabLead1H + TopH)
                    I = I + 160
                End While
                If I < (TopW / 2) Then
                    Gr.DrawLine(Pn, OriginW - I, TabLead1H, TabLead1W, TabLead1H)
                    Gr.DrawLine(Pn, OriginW + I, TabLead1H, TabLead1W + TopW, TabLead1H)
                    Gr.DrawLine(Pn, OriginW - I, TabLead1H + TopH, TabLead1W, TabLead1H + TopH)
                    Gr.DrawLine(Pn, OriginW + I, TabLead1H + TopH, TabLead1W + TopW, TabLead1H + TopH)
                End If
            End If
            ' W2 spans the tab width just below it, and T2 spans its height just to its right.
            ' Both align past the CYV area.
            If DrawDimens = True And ComponentIsTop = True Then
                StartW = TabLead1W
                StartH = TabLead1H + TopH + 20
                EndWFit = TabLead1W + TopW
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "W2"
                DrawDimensH()
                StartW = TabLead1W + TopW + 20
                StartH = TabLead1H
                EndWFit = StartW
                EndHFit = TabLead1H + TopH
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "T2"
                DrawDimensV()
            End If
        End If

        'Draw Component Dimensions
        If DrawDimens = True And ComponentIsTop = True Then
            ' Dimension A runs from the right body edge to the left. With pullback it sits above
            ' the side view and a PULLBACK dimension is added below. Without pullback it covers
            ' the full lead span.
            If CheckBoxPullback.Checked = True Then
                StartW = OriginBodyW + BodyW
                StartH = BrTopY - 20
                EndWFit = OriginBodyW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = BrTopY - 60
                TextStr = "A"
                DrawDimensH()
                StartW = OriginBodyW + BodyW
                StartH = BrTopY + BodyZ
                EndWFit = OriginLeadnW + TermT
                EndWExtend = EndWFit - 40
                EndHFit = StartH + 20
                AlignTo = BrTopY + BodyZ + 60
                TextStr = "PULLBACK"
                DrawDimensH()
            Else
                StartW = OriginLead1W + LeadSpanW
                StartH = BrTopY + BodyZ + 20
                EndWFit = OriginLead1W
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = BrTopY + BodyZ + 60
                TextStr = "A"
                DrawDimensH()
            End If
            ' B is measured on the lead-end view from OriginH + HalfLeadH up to the body top,
            ' offset 20 to the right.
            StartW = BrTopX + 20
            StartH = OriginH + HalfLeadH
            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40
            AlignTo = BrTopX + 60
            Offset = 1
            TextStr = "B"
            DrawDimensV()
            ' H spans the lead-end view from BrTopX back to BrTopX - BodyZ, so it includes the
            ' 15-unit lead strip.
            StartW = BrTopX
            StartH = OriginH - HalfLeadH - 20
            EndWFit = BrTopX - BodyZ
            EndWExtend = EndWFit - 40
            EndHFit = OriginLead1H - 20
            AlignTo = OriginBodyH - 60
            TextStr = "H"
            DrawDimensH()
            ' W1 is the width of the first termination, shown in the lead-end view.
            StartW = BrTopX - BodyZ - 20
            StartH = OriginLead1H
            EndWFit = StartW
            EndHFit = OriginLead1H + TermW
            EndHExtend = EndHFit + 40
            AlignTo = BrTopX - BodyZ - 60
            Offset = 0
            TextStr = "W1"
            DrawDimensV()
            ' S spans the inner ends of the two terminations in the first row. T1, which follows,
            ' spans the first termination's own length, TermT, from the same start point.
            StartW = OriginLead1W + TermT
            StartH = OriginLead1H - 10
            EndWFit = OriginLeadnW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "S"
            DrawDimensH()
            StartW = OriginLead1W + TermT
            StartH = OriginLead1H - 10
            EndWFit = OriginLead1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "T1"
            DrawDimensH()
            ' P runs from the center of the first termination to the center of the next one,
            ' drawPitch away.
            StartW = OriginLead1W - 20
            StartH = OriginLead1H + CInt(TermW / 2)
            EndWFit = StartW
            EndHFit = StartH + drawPitch
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "P"
            DrawDimensV()
        End If

    End Sub

    ''' <summary>
    ''' Draws the goal outline of every termination in fine lines, then adds pad dimensions and the
    ''' periphery or toe/heel/side labels.
    ''' </summary>
    Public Sub DrawGoalsStd()
        Dim I, ScaledW, ScaledH As Integer
        Dim MaxW, MaxH As Integer
        Dim ScaledBodyW, ScaledBodyH, ScaledBodyX, ScaledBodyY, HalfZ As Integer
        Dim ScaledTermA, ScaledTermB, ScaledTermT, ScaledTermW, ScaledTermY As Integer
        Dim DrawPoints(3) As Point

        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        MaxW = PictureBoxViewer.Width
        MaxH = PictureBoxViewer.Height
        ScaledW = CInt(OriginW * DrawScale)
        ScaledH = CInt(OriginH * DrawScale)
        ScaledBodyX = CInt(OriginBodyW * DrawScale)
        ScaledBodyY = CInt(OriginBodyH * DrawScale)
        ScaledBodyW = CInt(BodyW * DrawScale)
        ScaledBodyH = CInt(BodyH * DrawScale)
        Pn = New Pen(grGoal)
        Pn.Width = 1
        ' The scaled variables keep the outline aligned with the unscaled component drawing.
        Gr.DrawRectangle(Pn, ScaledBodyX, ScaledBodyY, ScaledBodyW, ScaledBodyH)
        ScaledTermY = CInt(OriginLead1H * DrawScale)
        ScaledTermA = CInt(OriginLead1W * DrawScale)
        ScaledTermB = CInt(OriginLeadnW * DrawScale)
        ScaledTermT = CInt(TermT * DrawScale)
        ScaledTermW = CInt(TermW * DrawScale)
        HalfZ = CInt(HalfTermW * DrawScale)
        StartH = ScaledTermY
        ' With pullback, each termination is a plain rectangle. Otherwise it is an open polyline
        ' from the arc center to the body edge and back, closed by a half-circle arc.
        For I = 1 To PinCount2
            If CheckBoxPullback.Checked = True Then
                Gr.DrawRectangle(Pn, ScaledTermA, StartH, ScaledTermT, ScaledTermW)
                Gr.DrawRectangle(Pn, ScaledTermB, StartH, ScaledTermT, ScaledTermW)
            Else
                ' The polyline ends at x = A + T - HalfZ, which is the center of the arc box
                ' starting at A + T - W. So the arc's endpoints at 270 and 90 degrees meet it, and
                ' its far point is at A + T.
                DrawPoints(0) = New Point(ScaledTermA + ScaledTermT - HalfZ, CInt(StartH))
                DrawPoints(1) = New Point(ScaledBodyX, CInt(StartH))
                DrawPoints(2) = New Point(ScaledBodyX, CInt(StartH + ScaledTermW))
                DrawPoints(3) = New Point(ScaledTermA + ScaledTermT - HalfZ, CInt(StartH + ScaledTermW))
                Gr.DrawLines(Pn, DrawPoints)
                Gr.DrawArc(Pn, CSng(ScaledTermA + ScaledTermT - ScaledTermW), StartH, ScaledTermW, ScaledTermW, 270, 180)
                ' The right termination mirrors the left one: the arc sweeps from 90 to 270, which
                ' rounds its inner end at ScaledTermB.
                DrawPoints(0) = New Point(ScaledTermB + HalfZ, CInt(StartH))
                DrawPoints(1) = New Point(ScaledBodyX + ScaledBodyW, CInt(StartH))
                DrawPoints(2) = New Point(ScaledBodyX + ScaledBodyW, CInt(StartH + ScaledTermW))
                DrawPoints(3) = New Point(ScaledTermB + HalfZ, CInt(StartH + ScaledTermW))
                Gr.DrawLines(Pn, DrawPoints)
                Gr.DrawArc(Pn, ScaledTermB, StartH, ScaledTermW, ScaledTermW, 90, 180)
            End If
            ' The pitch is rounded at each step, so over many rows it can differ slightly from the
            ' component view's drawPitch steps.
            StartH = StartH + CInt(drawPitch * DrawScale)
        Next

        'Draw 2nd Lead Termination if Toe Required
        If CheckBoxTab.Checked = True Then
            ' ScaledW and ScaledTermA are reused here for the tab's corner X and its scaled
            ' height.
            ScaledTermY = CInt((OriginH - HalfTabLeadH) * DrawScale)
            ScaledW = CInt((OriginW - HalfTabLeadW) * DrawScale)
            ScaledTermW = CInt(TabLeadW * DrawScale)
            ScaledTermA = CInt(TabLeadH * DrawScale)
            Gr.DrawRectangle(Pn, ScaledW, ScaledTermY, ScaledTermW, ScaledTermA)
        End If

        ' Undoes the earlier ScaleTransform, so everything that follows is drawn in unscaled
        ' units.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' The dimensions use a width-5 pen in grText, with the 48-point "System" font stored in
        ' TextFont.
        If DrawDimens = True And GoalIsTop = True Then
            Pn = New Pen(grText)
            Pn.Width = 5
            TextFont = New Font("System", 48, FontStyle.Regular)
            ' G1 is measured between the inner pad edges and Z1 between the outer pad edges,
            ' stacked 60 and 160 above the CYV area. GX spans PadX plus the gap to the next pad
            ' row.
            StartW = OriginPadnW
            StartH = OriginPad1H - 20
            EndWFit = OriginPad1W + PadY
            EndWExtend = OriginCYVW - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "G1"
            DrawDimensH()
            StartW = OriginPad1W
            StartH = OriginPad1H - 10
            EndWFit = OriginPadnW + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 160
            TextStr = "Z1"
            DrawDimensH()
            StartW = OriginW + HalfCW + HalfPadY
            StartH = OriginPad1H + PadX
            EndWFit = StartW
            EndHFit = OriginPad1H + drawPitch
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 1
            TextStr = "GX"
            DrawDimensV()
            ' G for the tab is drawn only when the tab is checked and both tab half-sizes are
            ' positive.
            If CheckBoxTab.Checked = True And HalfTabPadW > 0 And HalfTabPadH > 0 Then
                StartW = OriginW + HalfTabPadW
                StartH = OriginH + HalfTabPadH + 20
                EndWFit = OriginPadnW
                EndWExtend = EndWFit + 40
                EndHFit = OriginPadnH + PadX
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "G"
                DrawDimensH()
            End If
            If CheckBoxPullback.Checked = True Then
                ' This outlines the pad 5 units all round, then runs a leader from its lower-right
                ' corner down below the CYV area and 40 units to the left.
                Gr.DrawRectangle(Pn, OriginPad1W - 5, OriginPadnH - 5, PadY + 10, PadX + 10)
                StartW = OriginPad1W + PadY + 5
                StartH = OriginPadnH + PadX + 5
                ' ReDim without Preserve replaces the array with three empty points, which are
                ' then set in full.
                ReDim DrawPoints(2)
                DrawPoints(0) = New Point(CInt(StartW), CInt(StartH))
                DrawPoints(1) = New Point(CInt(StartW), OriginCYVH + CYVH + 60)
                DrawPoints(2) = New Point(CInt(StartW - 40), OriginCYVH + CYVH + 60)
                Gr.DrawLines(Pn, DrawPoints)
                TextStr = "PERIPHERY"
                ' The text is measured so that it ends 20 units left of the leader's end.
                Dim Size As SizeF = Gr.MeasureString(TextStr, TextFont)
                Dim TextWidth As Integer = CInt(Size.Width)
                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - 40 - TextWidth - 20, OriginCYVH + CYVH + 20)
            Else
                ' The toe leader runs along the row center of the last termination out to 40 units
                ' before the CYV area, with its label to the left of that point.
                Gr.DrawLine(Pn, OriginLead1W - 5, OriginLeadnH + CInt(TermW / 2), OriginCYVW - 40, OriginLeadnH + CInt(TermW / 2))
                Gr.DrawString("TOE", TextFont, New SolidBrush(grText), OriginCYVW - 210, OriginLeadnH - 25)
                ReDim DrawPoints(2)
                ' The heel leader starts 5 past the inner end of the first termination, drops 75
                ' at 45 degrees, then runs out to the same X.
                DrawPoints(0) = New Point(OriginLead1W + TermT + 5, OriginLeadnH + CInt(TermW / 2))
                DrawPoints(1) = New Point(OriginLead1W + TermT + 75, OriginLeadnH + CInt(TermW / 2) + 75)
                DrawPoints(2) = New Point(OriginCYVW - 40, OriginLeadnH + CInt(TermW / 2) + 75)
                Gr.DrawLines(Pn, DrawPoints)
                Gr.DrawString("HEEL", TextFont, New SolidBrush(grText), OriginCYVW - 245, OriginLeadnH + CInt(TermW / 2) + 40)
                ' The side leader starts at the top edge of the row, one half-width in from the
                ' termination start.
                DrawPoints(0) = New Point(OriginLead1W + CInt(TermW / 2), OriginLeadnH)
                DrawPoints(1) = New Point(OriginCYVW, OriginLeadnH - 75)
                DrawPoints(2) = New Point(OriginCYVW - 40, OriginLeadnH - 75)
                Gr.DrawLines(Pn, DrawPoints)
                Gr.DrawString("SIDE", TextFont, New SolidBrush(grText), OriginCYVW - 230, OriginLeadnH - 110)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws the assembly outline with a width-20 pen and, if it is on top, the Amax and Bmax
    ''' dimensions.
    ''' </summary>
    Public Sub DrawAsyStd()
        'Draw Assembly top layer border and fill
        Pn = New Pen(grAssembly)
        Pn.Width = 20
        Br = New SolidBrush(grAssembly)

        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyW, BodyH)
        StartW = OriginPad1W
        StartH = OriginPad1H
        Dim CtrMaxX As Integer = OriginPad1W + HalfPadX
        ' The filled 60-by-60 triangle marks the top-left corner of the body outline.
        Dim P() As Point = {New Point(OriginBodyW, OriginBodyH), _
                            New Point(OriginBodyW + 60, OriginBodyH), _
                            New Point(OriginBodyW, OriginBodyH + 60)}
        Gr.FillPolygon(Br, P)

        ' Draw Assembly Dimensions
        If DrawDimens = True And AssemblyIsTop = True Then
            ' Amax spans the body from right to left, 20 below OriginH + HalfBodyH.
            StartW = OriginBodyW + BodyW
            StartH = OriginH + HalfBodyH + 20
            EndWFit = OriginBodyW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "Amax"
            DrawDimensH()
            ' Bmax runs from OriginH + HalfBodyH up to OriginH - HalfBodyH, 20 left of the body,
            ' and is aligned 130 left of the CYV area.
            StartW = OriginBodyW - 20
            StartH = OriginH + HalfBodyH
            EndWFit = StartW
            EndHFit = OriginH - HalfBodyH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 130
            Offset = 0
            TextStr = "Bmax"
            DrawDimensV()
        End If
    End Sub
End Class
