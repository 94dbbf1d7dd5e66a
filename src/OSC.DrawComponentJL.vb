' Draws a component on the shared Graphics Gr in three places: a body rectangle with a pair of
' lead pads per pin, a chamfered outline 300 units below with bent leads, and a second outline 400
' units left of OriginCYVW with one lead bar per pin. ComboBoxLeadStyle index 2 gives
' half-elliptical feet, and any other index gives quarter-round bends with flat feet. Sizes come
' from OSCCalc values multiplied by 100 and rounded with CInt. Dimensions are drawn by loading the
' shared Start/End/AlignTo/Offset/TextStr fields and then calling DrawDimensV or DrawDimensH, so
' each group of assignments must come before its call.
Option Explicit On

Imports System
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Text

Partial Public Class OSC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Outer x where the right-hand flat foot begins in the non-index-2 lead style.
    ''' </summary>
    Dim OriginLeadnW As Integer

    ''' <summary>
    ''' Added to OriginCYVW to place the W1 dimension line clear of the drawing.
    ''' </summary>
    Dim CYVW As Integer

    Public Sub DrawCompJL()

        ' Pn and Br are shared fields, so the previous objects are disposed before being replaced;
        ' the pen is replaced again below with other colours and widths.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        If Br IsNot Nothing Then Br.Dispose()
        Br = New SolidBrush(grComponentTermA)

        Dim BmmX As Integer
        Dim BmmY As Integer
        Dim LmmX As Integer
        Dim Lmm1X As Integer
        Dim WmmY As Integer
        Dim Lmm1Y As Integer
        Dim Lmm2Y As Integer

        Dim x As Integer
        Dim y As Integer

        Dim Bmm1Y As Integer
        Dim ll As Integer


        '---- global variable demension
        BmmX = CInt(100 * OSCCalc.Amax)
        ' CInt rounds halves to even: Amax 5.0 gives BmmX 500 and ll 250, while a width of 501
        ' also gives ll 250, because 250.5 rounds down.
        ll = CInt(BmmX / 2)

        BmmY = CInt(100 * OSCCalc.Bmax)
        Bmm1Y = CInt(BmmY / 2)

        '--- component center
        x = OriginW - ll
        ' x and y are the top-left corner, which centres the body on OriginW, OriginH.
        y = OriginH - Bmm1Y

        LmmX = CInt(100 * OSCCalc.Tnom)
        Lmm1X = CInt(LmmX / 2)

        WmmY = CInt(100 * OSCCalc.Wnom)
        Dim Wmm1Y As Integer = CInt(WmmY / 2)

        Gr.DrawRectangle(Pn, x, y, BmmX, BmmY)
        ' Bodies wider than 200 get a 100-unit circle inset 40, widths from 121 to 200 get a
        ' 40-unit circle inset 20, and narrower bodies get none.
        If BmmX > 200 Then
            Gr.DrawEllipse(Pn, x + 40, y + 40, 100, 100)
        ElseIf BmmX > 120 Then
            Gr.DrawEllipse(Pn, x + 20, y + 20, 40, 40)
        End If
        '--- lead 1 dimension
        Lmm2Y = CInt(100 * OSCCalc.L1nom)
        ' Each pad is the lead span minus the body width, halved: L1nom 7.0 and BmmX 500 give
        ' Lmm2Y 700 and JmmY 100, so pads cover StartW..StartW+100 and StartW+600..StartW+700.
        Dim JmmY As Integer = CInt((Lmm2Y - BmmX) / 2)
        Lmm1Y = CInt(Lmm2Y / 2)

        '--- drawing lead from start cordination draw for first
        StartW = OriginLead1W
        StartH = OriginLead1H

        Dim i As Integer
        Dim Y6 As Integer
        Dim Y5 As Integer

        Dim X4 As Integer
        Dim X5 As Integer
        Dim X3 As Integer
        Dim X1 As Integer

        Dim Y4 As Integer
        Dim Y3 As Integer

        Dim JJ As Point()

        Dim EndCYVW As Integer
        Dim EndCYVH As Integer
        Dim EndLLH As Integer
        Dim RingW As Integer
        Dim RingH As Integer

        ' Draws one pair of pads per pin, each WmmY tall, moving down by drawPitch for each pin.
        For i = 1 To PinCount2 Step 1
            TextStr = i.ToString("0")
            Gr.FillRectangle(Br, StartW, StartH, JmmY, WmmY)
            Gr.FillRectangle(Br, StartW + Lmm2Y - JmmY, StartH, JmmY, WmmY)
            StartH = StartH + drawPitch
        Next
        ' Index 2 selects half-elliptical feet; every other index takes the Else branch.
        If ComboBoxLeadStyle.SelectedIndex = 2 Then


            '--- draw jelly roll

            Pn.Dispose()
            Pn = New Pen(grComponentLine)
            Pn.Width = 10

            ' Y6 is mid-height and Y3 the bottom, so the outline is 0.8 BodyZ tall; Y4 is a
            ' height, not a coordinate. With BodyZ 500: Y6 = Y5+200, Y3 = Y5+400, Y4 = 200.
            Y5 = OriginCYVH + CYVH + 300
            Y6 = Y5 + CInt(0.4 * BodyZ)
            Y3 = Y5 + CInt(0.8 * BodyZ)
            Y4 = CInt(0.4 * BodyZ)

            ReDim JJ(7)

            ' Eight points give a BmmX-wide outline with its corners cut by 20 units and its side
            ' points at Y6±20.
            JJ(0) = New Point(x, Y6 + 20)
            JJ(1) = New Point(x, Y6 - 20)
            JJ(2) = New Point(x + 20, Y5)
            JJ(3) = New Point(x + BmmX - 20, Y5)
            JJ(4) = New Point(x + BmmX, Y6 - 20)
            JJ(5) = New Point(x + BmmX, Y6 + 20)
            JJ(6) = New Point(x + BmmX - 20, Y3)
            JJ(7) = New Point(x + 20, Y3)

            Gr.DrawPolygon(Pn, JJ)


            ' The same octagon turned upright, with its right edge at X5; X4 is the centre line
            ' drawn below.
            X5 = OriginCYVW - 400
            X4 = X5 - CInt(0.4 * BodyZ)
            X1 = X5 - CInt(0.8 * BodyZ)


            ReDim JJ(7)
            JJ(0) = New Point(X4 - 20, y)
            JJ(1) = New Point(X4 + 20, y)
            JJ(2) = New Point(X5, y + 20)
            JJ(3) = New Point(X5, y + BmmY - 20)
            JJ(4) = New Point(X4 + 20, y + BmmY)
            JJ(5) = New Point(X4 - 20, y + BmmY)
            JJ(6) = New Point(X1, y + BmmY - 20)
            JJ(7) = New Point(X1, y + 20)
            Gr.DrawPolygon(Pn, JJ)
            Gr.DrawLine(Pn, X4, y, X4, y + BmmY)
            '-- draw lead 1


            Pn.Dispose()
            ' Each lead runs from the body side at Y6 out to OriginW - Lmm1Y + 10, then down to
            ' Y3, drawn with a 20-wide terminal-coloured pen.
            Pn = New Pen(grComponentTermA)
            Pn.Width = 20
            ReDim JJ(2)
            JJ(0) = New Point(x, Y6)
            JJ(1) = New Point(OriginW - Lmm1Y + 10, Y6)
            JJ(2) = New Point(OriginW - Lmm1Y + 10, Y3)
            Gr.DrawLines(Pn, JJ)
            StartW = OriginW - Lmm1Y + 10
            ' The box top Y3 - Y4/2 + 10 plus half its height Y4 - 20 puts the ellipse centre at
            ' Y3. GDI+ angles run clockwise with y pointing down, so 0→180 draws the lower half,
            ' hanging from the lead end and extending inward.
            StartH = CInt(Y3 - 0.5 * Y4 + 10)
            Gr.DrawArc(Pn, StartW, StartH, LmmX - 20, Y4 - 20, 0, 180)
            ReDim JJ(2)
            JJ(0) = New Point(x + BmmX, Y6)
            JJ(1) = New Point(OriginW + Lmm1Y - 10, Y6)
            JJ(2) = New Point(OriginW + Lmm1Y - 10, Y3)
            Gr.DrawLines(Pn, JJ)
            ' The box width is LmmX - 20, so its right edge lands on OriginW + Lmm1Y - 10, the
            ' right lead's x.
            StartW = OriginW + Lmm1Y - LmmX + 10
            Gr.DrawArc(Pn, StartW, StartH, LmmX - 20, Y4 - 20, 0, 180)
            '--- draw ower lead


            StartH = OriginLead1H + Wmm1Y
            StartW = X5 - BodyZ
            Pn.Width = WmmY

            For i = 1 To PinCount2 Step 1
                Gr.DrawLine(Pn, StartW, StartH, X4, StartH)
                StartH = StartH + drawPitch
            Next
            '--- drawing dimension
            If DrawDimens And ComponentIsTop Then
                'TOP
                StartW = OriginLead1W + 30
                ' H spans BodyZ from the outline top, reaching 0.2 BodyZ below the outline bottom,
                ' near the lowest point of the feet.
                StartH = Y5 + BodyZ
                EndWFit = x - 10
                EndHFit = Y5
                EndHExtend = EndHFit - 40
                AlignTo = OriginLead1W - 60
                Offset = 0
                TextStr = "H"
                DrawDimensV()


                'BOTTOM
                StartW = OriginLead1W + Lmm2Y - Lmm1X
                StartH = Y5 + BodyZ + 20
                EndWFit = OriginLead1W + Lmm1X
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = Y5 + BodyZ + 60
                TextStr = "TC"
                DrawDimensH()
                'A overall
                StartW = x
                StartH = Y6 - 40
                EndWFit = x + BmmX
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = Y5 - 60
                TextStr = "A"
                DrawDimensH()

                StartW = X4 + 20
                StartH = y
                EndWFit = StartW
                EndHFit = y + BmmY
                EndHExtend = EndHFit + 40
                AlignTo = X5 + 60
                Offset = 1
                TextStr = "B"
                DrawDimensV()

                ' L covers the whole pad span Lmm2Y of the first pin, 20 above it.
                StartW = OriginLead1W
                StartH = OriginLead1H - 20
                EndWFit = OriginLead1W + Lmm2Y
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 60
                TextStr = "L"
                DrawDimensH()

            End If
        Else


            '--- draw jelly roll

            Pn.Dispose()
            Pn = New Pen(grComponentLine)
            Pn.Width = 10

            ' Here Y3 is the top, Y4 the bottom (BodyZ - 20 down) and Y5 the point 20 above
            ' mid-height.
            Y3 = OriginCYVH + CYVH + 300
            Y4 = Y3 + BodyZ - 20
            Y5 = Y3 + CInt(0.5 * BodyZ) - 20
            RingW = 60
            RingH = CInt(RingW / 2)
            ' EndLLH is the top of a 60-unit ring box, so the box bottom falls at Y3 + BodyZ - 10,
            ' the height of the flat feet drawn later.
            EndLLH = Y3 + BodyZ - RingW - 10
            ReDim JJ(7)

            JJ(0) = New Point(x, Y5 + 20)
            JJ(1) = New Point(x, Y5 - 20)
            JJ(2) = New Point(x + 20, Y3)
            JJ(3) = New Point(x + BmmX - 20, Y3)
            JJ(4) = New Point(x + BmmX, Y5 - 20)
            JJ(5) = New Point(x + BmmX, Y5 + 20)
            JJ(6) = New Point(x + BmmX - 20, Y4)
            JJ(7) = New Point(x + 20, Y4)

            Gr.DrawPolygon(Pn, JJ)


            ' EndCYVW is the outline's right edge and EndCYVH its left edge, BodyZ - 20 further
            ' left; x3 lies near the middle.
            EndCYVW = OriginCYVW - 400
            EndCYVH = EndCYVW - BodyZ + 20
            x3 = EndCYVW - CInt(0.5 * BodyZ) + 20

            ReDim JJ(7)
            JJ(0) = New Point(x3 - 20, y)
            JJ(1) = New Point(x3 + 20, y)
            JJ(2) = New Point(EndCYVW, y + 20)
            JJ(3) = New Point(EndCYVW, y + BmmY - 20)
            JJ(4) = New Point(x3 + 20, y + BmmY)
            JJ(5) = New Point(x3 - 20, y + BmmY)
            JJ(6) = New Point(EndCYVH, y + BmmY - 20)
            JJ(7) = New Point(EndCYVH, y + 20)
            Gr.DrawPolygon(Pn, JJ)
            Gr.DrawLine(Pn, x3, y, x3, y + BmmY)
            '-- draw lead 1


            Pn.Dispose()
            Pn = New Pen(grComponentTermA)
            Pn.Width = 20
            ReDim JJ(2)
            JJ(0) = New Point(x, Y5)
            JJ(1) = New Point(OriginW - Lmm1Y + 10, Y5)
            ' The vertical lead stops at the ring box's mid-height. The arc from 90° sweeping 90°
            ' runs from the box bottom to its left point, which sits on this line's x, so the bend
            ' joins the flat foot.
            JJ(2) = New Point(OriginW - Lmm1Y + 10, EndLLH + RingH)
            Gr.DrawLines(Pn, JJ)
            StartW = OriginW - Lmm1Y + 10
            StartH = EndLLH
            Gr.DrawArc(Pn, StartW, StartH, RingW, RingW, 90, 90)
            StartW = OriginLead1W + RingH
            StartH = Y3 + BodyZ - 10
            Gr.DrawLine(Pn, StartW, StartH, OriginLead1W + LmmX, StartH)

            ReDim JJ(2)
            JJ(0) = New Point(x + BmmX, Y5)
            JJ(1) = New Point(OriginW + Lmm1Y - 10, Y5)
            JJ(2) = New Point(OriginW + Lmm1Y - 10, EndLLH + RingH)
            Gr.DrawLines(Pn, JJ)
            StartW = OriginW + Lmm1Y - RingW - 10
            StartH = EndLLH
            ' The 0→90 sweep runs from the box's right point, on the right lead's x, down to its
            ' bottom.
            Gr.DrawArc(Pn, StartW, StartH, RingW, RingW, 0, 90)
            ' The right foot runs from OriginLeadnW to RingH short of OriginLeadnW + LmmX.
            StartW = OriginLeadnW + LmmX - RingH
            StartH = Y3 + BodyZ - 10
            Gr.DrawLine(Pn, OriginLeadnW, StartH, StartW, StartH)
            '--- draw ower lead


            StartH = OriginLead1H + Wmm1Y
            StartW = EndCYVW - BodyZ
            Pn.Width = WmmY

            For i = 1 To PinCount2 Step 1
                Gr.DrawLine(Pn, StartW, StartH, x3, StartH)
                StartH = StartH + drawPitch
            Next
            '--- drawing dimension
            If DrawDimens And ComponentIsTop Then
                'TOP
                StartW = OriginLead1W + 30
                StartH = Y3 + BodyZ
                EndWFit = x - 10
                EndHFit = Y3
                EndHExtend = EndHFit - 40
                AlignTo = OriginLead1W - 60
                Offset = 0
                TextStr = "H"
                DrawDimensV()


                'BOTTOM
                StartW = OriginLead1W + Lmm2Y - Lmm1X
                StartH = Y3 + BodyZ + 20
                EndWFit = OriginLead1W + Lmm1X
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = Y3 + BodyZ + 60
                TextStr = "TC"
                DrawDimensH()
                'A overall
                StartW = x
                StartH = Y5 - 40
                EndWFit = x + BmmX
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = Y3 - 60
                TextStr = "A"
                DrawDimensH()

                StartW = x3 + 20
                StartH = y
                EndWFit = StartW
                EndHFit = y + BmmY
                EndHExtend = EndHFit + 40
                AlignTo = EndCYVW + 60
                Offset = 1
                TextStr = "B"
                DrawDimensV()

                StartW = OriginLead1W
                StartH = OriginLead1H - 20
                EndWFit = OriginLead1W + Lmm2Y
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH - 60
                TextStr = "L"
                DrawDimensH()

            End If
        End If

        ' W1 is measured on the last pin's pad: with PinCount2 4 and drawPitch 127, its top is 381
        ' below the first pad's top, and the line sits 20 right of the pad span.
        If DrawDimens And ComponentIsTop Then
            StartW = OriginLead1W + Lmm2Y + 20
            StartH = OriginLead1H + drawPitch * (PinCount2 - 1)
            EndWFit = StartW
            EndHFit = StartH + WmmY
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 1
            TextStr = "W1"
            DrawDimensV()

            ' P measures one pitch between the centres of the first two pads, 20 left of the pads,
            ' with its extension reaching OriginCYVH + CYVH + 40.
            StartW = OriginLead1W - 20
            StartH = OriginLead1H + Wmm1Y + drawPitch
            EndWFit = StartW
            EndHFit = OriginLead1H + Wmm1Y
            EndHExtend = OriginCYVH + CYVH + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "P"
            DrawDimensV()

        End If

    End Sub
End Class
