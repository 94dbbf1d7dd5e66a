' Renders three layers of a quad-package footprint preview onto the shared Graphics Gr: goal
' outlines with terminal rectangles, the assembly body with its pads, and the silkscreen outline
' with a placement dot. Each drawing method disposes the shared pen Pn and replaces it with one in
' its own layer colour. Each method then picks the body shape from DrawCQFP, then DrawPLC, and
' falls back to a plain rectangle. Dimensions are passed to DrawDimensV and DrawDimensH through
' the StartW, StartH, EndWFit, EndHFit, EndWExtend, EndHExtend, AlignTo, Offset and TextStr
' fields, and only when DrawDimens and that layer's IsTop flag are both True.
Imports ELMEDEX.ModuleQuadCalc

Partial Public Class QFP
    Inherits System.Windows.Forms.Form

#Region "MISC Declarations"
    ''' <summary>
    ''' Layer colours; each drawing method builds its pen and brushes from one of these, and grText
    ''' is used for the goal dimension callouts.
    ''' </summary>
    Dim grSilk As Color
    Dim grDot As Color
    Dim grGoal As Color
    Dim grAssembly As Color
    Dim grText As Color

    ''' <summary>
    ''' Each IsTop flag is combined with DrawDimens by one drawing method, so only the layer whose
    ''' flag is True adds its dimensions.
    ''' </summary>
    Dim GoalIsTop As Boolean
    Dim AssemblyIsTop As Boolean
    Dim SilkIsTop As Boolean
    Dim DrawDimens As Boolean
    Dim DrawSilk As Boolean

    ''' <summary>
    ''' Body width and height in drawing units; the assembly outline uses them as the width and
    ''' height of the rectangle anchored at OriginBodyW, OriginBodyH.
    ''' </summary>
    Dim BodyA As Integer
    Dim BodyB As Integer
    Dim HalfBodyB As Integer

    Dim HalfL1 As Integer
    Dim HalfL2 As Integer

    ''' <summary>
    ''' Absolute drawing positions of the body corner and of the first and last lead rows; the goal
    ''' terminals start their pitch stepping from these.
    ''' </summary>
    Dim OriginBodyW As Integer
    Dim OriginBodyH As Integer
    Dim OriginLead1AH As Integer
    Dim OriginLead1AW As Integer
    Dim OriginLead1BW As Integer
    Dim OriginLeadnBH As Integer

    ''' <summary>
    ''' PinCountA sets how many terminal pairs go along the top and bottom edges, PinCountB along
    ''' the left and right edges; drawPitch is the step between neighbours.
    ''' </summary>
    Dim PinCountA As Integer
    Dim PinCountB As Integer
    Dim drawPitch As Single

    Dim TabLeadH As Integer
    Dim TabLeadW As Integer
    Dim HalfTabLeadW As Integer
    Dim HalfTabLeadH As Integer

    Dim TermT As Integer
    Dim TermW As Integer
    Dim PadY As Integer
    Dim PadX As Integer
    Dim HalfTabPadW As Integer
    Dim HalfTabPadH As Integer

    ''' <summary>
    ''' CYVW and CYVH are added to OriginCYVW and OriginCYVH to place callout text and dimension
    ''' alignment lines just past that extent.
    ''' </summary>
    Dim CYVH As Integer
    Dim CYVW As Integer
    Dim SilkR2 As Integer
    Dim SilkR1 As Integer

    Dim HalfPadX As Integer
    Dim HalfPadY As Integer
    Dim HalfC1 As Integer
    Dim HalfSilkR2 As Integer
    Dim HalfSilkR1 As Integer
    Dim HalfTermT As Integer
    ''' <summary>
    ''' Only DrawGoalsStd multiplies by DrawScale; the assembly and silk layers use the unscaled
    ''' integer fields directly.
    ''' </summary>
    Dim DrawScale As Single

    Dim OriginW As Integer
    Dim OriginH As Integer
    Dim OriginCYVW As Integer
    Dim OriginCYVH As Integer
    Dim OriginPad1AW As Integer
    Dim OriginPad1AH As Integer
    Dim OriginPadnAW As Integer
    Dim OriginPad1BW As Integer
    Dim OriginPadnBW As Integer

    ''' <summary>
    ''' Gr must be set before any drawing method runs. Pn is replaced by each method, so it holds
    ''' the pen of whichever layer drew last.
    ''' </summary>
    Dim Gr As Graphics
    Dim Pn As Pen
    ''' <summary>
    ''' Scratch fields shared by the pad loops and every dimension call; DrawDimensV and DrawDimensH
    ''' take no arguments, so these fields are how values reach them.
    ''' </summary>
    Dim StartW As Single
    Dim StartH As Single
    Dim EndWFit As Integer
    Dim EndWExtend As Integer
    Dim EndHFit As Integer
    Dim EndHExtend As Integer
    Dim AlignTo As Integer
    Dim Offset As Integer
    Dim TextStr As String
    Dim TextFont As Font

#End Region

    ''' <summary>
    ''' Draws the goal layer: body outline, a terminal rectangle at both ends of every lead row, an
    ''' optional tab, then labelled heel, toe and gap dimensions.
    ''' </summary>
    Public Sub DrawGoalsStd()

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grGoal)
        Pn.Width = 1
        Dim Br As New SolidBrush(grGoal)
        ' Coordinates below are multiplied by DrawScale while this transform divides by it, so
        ' shapes land near their unscaled positions, rounded to whole numbers in the scaled space,
        ' and the 1-unit pen is scaled down by the same factor.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim PinOneLocation As String
        Dim PinOppositeLocation As String

        PinOneLocation = "HEEL"
        PinOppositeLocation = "TOE"

        Dim xBodyA As Integer
        Dim xBodyB As Integer
        Dim xPitchSinglePin As Single
        Dim xOriginW As Integer
        Dim xOriginH As Integer

        Dim xHalfL2 As Integer
        Dim xTermT As Integer
        Dim xTermW As Integer
        Dim xLead1AH As Integer
        Dim xLead1AW As Integer
        Dim xHalfL1 As Integer
        Dim xHalfTabLeadW As Integer
        Dim xHalfTabLeadH As Integer
        Dim xTabLeadW As Integer
        Dim xTabLeadH As Integer
        Dim xLead1BW As Integer
        Dim xLeadnBH As Integer

        'Convert
        xBodyA = OriginBodyW * DrawScale
        xBodyB = OriginBodyH * DrawScale

        ' Each Single product is rounded when stored in an Integer, e.g. DrawScale 0.1 and
        ' OriginBodyW 1234 give xBodyA 123, which the transform places at 1230.
        x = BodyA * DrawScale
        y = BodyB * DrawScale

        xOriginW = OriginW * DrawScale

        xPitchSinglePin = drawPitch * DrawScale

        xOriginH = OriginH * DrawScale

        xHalfL2 = HalfL2 * DrawScale
        xTermT = TermT * DrawScale
        xTermW = TermW * DrawScale
        xLeadnBH = OriginLeadnBH * DrawScale
        xLead1AW = OriginLead1AW * DrawScale
        xHalfL1 = HalfL1 * DrawScale
        xHalfTabLeadH = HalfTabLeadH * DrawScale
        xHalfTabLeadW = HalfTabLeadW * DrawScale
        xTabLeadW = TabLeadW * DrawScale
        xTabLeadH = TabLeadH * DrawScale
        xLead1BW = OriginLead1BW * DrawScale

        xLead1AH = OriginLead1AH * DrawScale

        ' Draw Demarcation CQFP Body
        If DrawCQFP = True Then

            ' Octagon with every corner cut by c, e.g. x = 1000 and c = 127 make the top edge run
            ' from xBodyA + 127 to xBodyA + 873.
            Dim Sides As Point() = {New Point, New Point, New Point, New Point, New Point, New Point, New Point, New Point}
            Dim c As Integer = 127 * DrawScale

            Sides(0) = New Point(xBodyA + c, xBodyB)                 ' Top Segments to the left
            Sides(1) = New Point(xBodyA + x - c, xBodyB)             ' Top Segments to the right
            Sides(2) = New Point(xBodyA + x, xBodyB + c)         ' Corner lead  to upper right
            Sides(3) = New Point(xBodyA + x, xBodyB + y - c)         ' Corner lead to lower left
            Sides(4) = New Point(xBodyA + x - c, xBodyB + y)     ' Bottom Segments to the left
            Sides(5) = New Point(xBodyA + c, xBodyB + y)         ' Bottom Segments to the right
            Sides(6) = New Point(xBodyA, xBodyB + (y - c))           ' Corner lead to upper left
            Sides(7) = New Point(xBodyA, xBodyB + (c))           ' Corner lead to lower left

            Gr.DrawPolygon(Pn, Sides)

            'Draw PLC Body
        ElseIf DrawPLC = True Then

            ' Pentagon with only the top-left corner cut by c; d is both the circle diameter and
            ' its drop below the body top, and since c is half of d, a circle starting at xOriginW
            ' - c is centred on xOriginW.
            Dim c As Integer = 40 * DrawScale
            Dim d As Integer = 80 * DrawScale
            Dim Sides As Point() = {New Point, New Point, New Point, New Point, New Point}
            Sides(0) = New Point(xBodyA, xBodyB + c)                 ' Top Segments to the left
            Sides(1) = New Point(xBodyA + c, xBodyB)             ' Top Segments to the right
            Sides(2) = New Point(xBodyA + x, xBodyB)             ' Corner lead  to upper right
            Sides(3) = New Point(xBodyA + x, xBodyB + y)         ' Corner lead to lower left
            Sides(4) = New Point(xBodyA, xBodyB + y)             ' Corner lead to upper left

            Gr.DrawPolygon(Pn, Sides)
            ' Draw Pin 1 circle
            If QuadCalc.SideAEven = True Then
                ' When QuadCalc.SideAEven is True, the marker centre moves half a pitch left of
                ' xOriginW.
                Gr.DrawEllipse(Pn, xOriginW - CInt(xPitchSinglePin / 2) - c, xBodyB + d, d, d)
            Else
                Gr.DrawEllipse(Pn, xOriginW - c, xBodyB + d, d, d)
            End If

            ' The PLC body swaps the heel and toe labels drawn by the dimension callouts below.
            PinOneLocation = "TOE"
            PinOppositeLocation = "HEEL"

            ' Draw Rectangular Body
        Else
            Gr.DrawRectangle(Pn, xBodyA, xBodyB, x, y)
        End If

        ' Draw Bottom Side Terminal
        StartW = xLead1BW
        ' Each pass draws one terminal whose outer edge is at xOriginH + xHalfL2 and one at
        ' xLeadnBH, then advances StartW by the Single pitch, so rounding does not build up along
        ' the row.
        For z = 1 To PinCountA
            Gr.DrawRectangle(Pn, StartW, xOriginH + xHalfL2 - xTermT, xTermW, xTermT)
            Gr.DrawRectangle(Pn, StartW, xLeadnBH, xTermW, xTermT)
            StartW = StartW + xPitchSinglePin
        Next

        ' Draw Left Side Terminal
        StartH = xLead1AH
        ' Same stepping down the left and right rows, with width and height swapped so the
        ' terminals stand vertically; the right one ends at xOriginW + xHalfL1.
        For z = 1 To PinCountB
            Gr.DrawRectangle(Pn, xLead1AW, StartH, xTermT, xTermW)
            Gr.DrawRectangle(Pn, xOriginW + xHalfL1 - xTermT, StartH, xTermT, xTermW)
            StartH = StartH + xPitchSinglePin
        Next

        ' Draw Flag
        If CheckBoxTab.Checked = True Then
            ' The tab rectangle is centred on xOriginW, xOriginH by subtracting its half sizes.
            If CheckBoxTab.Checked = True Then

                Dim y1 As Integer
                Dim x1 As Integer

                x1 = xOriginW - xHalfTabLeadW
                y1 = xOriginH - xHalfTabLeadH

                Gr.DrawRectangle(Pn, x1, y1, xTabLeadW, xTabLeadH)
            End If
        End If

        ' Multiplying by DrawScale undoes the earlier 1 / DrawScale, so the dimensions below and
        ' any later layer draw in the original transform.
        Gr.ScaleTransform(DrawScale, DrawScale)
        Br.Dispose()

        '*-----------------------------------D-I-M-E-N-S-I-O-N-I-N-G----------------------------------;
        If DrawDimens And GoalIsTop = True Then
            ' Dimension the Land
            Pn.Dispose()
            ' Callouts use a 5-wide pen and a new 48-point font; the previous TextFont is disposed
            ' first so repeated redraws do not keep old fonts.
            Pn = New System.Drawing.Pen(Me.grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
            Dim TxtBr As New SolidBrush(Me.grText)
            Dim Line As Point() = {New Point, New Point, New Point}
            ' Each leader starts 20 units off a terminal edge, runs 90 across and 90 out, then
            ' goes horizontal to 40 past OriginCYVW + CYVW, where its label is written; the outer
            ' edge gets PinOppositeLocation, the inner edge PinOneLocation, and the middle line is
            ' labelled SIDE.
            Line(0) = New Point(OriginPadnBW + HalfPadX, (OriginH + HalfL2) + 20)
            Line(1) = New Point(OriginPadnBW + HalfPadX + 90, (OriginH + HalfL2) + 110)
            Line(2) = New Point(OriginCYVW + CYVW + 40, OriginH + HalfL2 + 110)
            Gr.DrawLines(Pn, Line)
            Gr.DrawString(PinOppositeLocation, TextFont, TxtBr, (OriginCYVW + CYVW + 60), (OriginH + HalfL2) + 75)

            Line(0) = New Point(OriginPadnBW + HalfPadX, (OriginH + HalfL2 - TermT) - 20)
            Line(1) = New Point(OriginPadnBW + HalfPadX + 90, (OriginH + HalfL2 - TermT) - 110)
            Line(2) = New Point(OriginCYVW + CYVW + 40, OriginH + HalfL2 - TermT - 110)
            Gr.DrawLines(Pn, Line)
            Gr.DrawString(PinOneLocation, TextFont, TxtBr, (OriginCYVW + CYVW + 60), (OriginH + HalfL2 - TermT - 140))
            Gr.DrawLine(Pn, OriginPadnBW + PadX + 10, (OriginH + HalfL2 - HalfTermT), OriginCYVW + CYVW + 40, (OriginH + HalfL2 - HalfTermT))
            Gr.DrawString("SIDE", TextFont, TxtBr, (OriginCYVW + CYVW + 60), (OriginH + HalfL2 - HalfTermT - 35))

            'G2   ' Corner  Lead
            StartW = OriginPad1BW - 10
            ' G2 spans the inner edges of the corner pads, OriginH ± (HalfC1 - HalfPadY), e.g.
            ' HalfC1 500 and HalfPadY 100 give a length of 800. Offset is reset to 0 here, and G1
            ' keeps that value.
            StartH = OriginH - HalfC1 + HalfPadY
            EndWFit = StartW
            EndHFit = OriginH + HalfC1 - HalfPadY
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "G2"
            DrawDimensV()

            'G1 ' side Lead
            StartW = OriginPad1AW + PadY
            ' G1 starts PadY right of OriginPad1AW and ends at OriginPadnAW, while Z1 starts at
            ' OriginPad1AW and ends PadY beyond OriginPadnAW, so Z1 is longer than G1 by 2 * PadY.
            StartH = OriginPad1AH - 10
            EndWFit = OriginPadnAW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "G1"
            DrawDimensH()

            'Z2  ' Corner Lead
            StartW = OriginPad1BW - 10
            ' Z2 spans the outer corner pad edges, OriginH ± (HalfC1 + HalfPadY); with the numbers
            ' above it measures 1200, and its AlignTo sits 120 further out than G2's so the two do
            ' not overlap.
            StartH = OriginH - HalfC1 - HalfPadY
            EndWFit = StartW
            EndHFit = OriginH + HalfC1 + HalfPadY
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 180
            Offset = 0
            TextStr = "Z2"
            DrawDimensV()

            ' Z1 ' Side Lead
            StartW = OriginPad1AW
            StartH = OriginPad1AH - 10
            EndWFit = OriginPadnAW + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 160
            TextStr = "Z1"
            DrawDimensH()

            ' The legend lines are stacked 80 units apart below OriginCYVH + CYVH, and the tab
            ' line is added only when the tab box is checked.
            StartW = OriginCYVW
            StartH = OriginCYVH + CYVH + 60
            Gr.DrawString("GX = Side Pad to Pad", TextFont, TxtBr, StartW, StartH)
            StartH = StartH + 80
            Gr.DrawString("GY = Corner Pad to Pad", TextFont, TxtBr, StartW, StartH)
            StartH = StartH + 80
            If CheckBoxTab.Checked = True Then
                Gr.DrawString("G = Pad to Tab", TextFont, TxtBr, StartW, StartH)
            End If
            TxtBr.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Draws the assembly layer at unscaled coordinates: the body outline with a pin-one mark,
    ''' every pad from QuadCalc's location table, then the Amax and Bmax dimensions.
    ''' </summary>
    Public Sub DrawAsyStd()

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grAssembly)
        Pn.Width = 20
        Dim b As New SolidBrush(Me.grAssembly)
        Dim z As Integer


        ' Draw Demarcation CQFP Body
        If DrawCQFP = True Then

            ' Same octagon as the goal layer with the fixed 127 cut, plus a 150-wide locator
            ' rectangle, TermW high, at the first lead row on the body's left edge.
            Dim Sides As Point() = {New Point, New Point, New Point, New Point, New Point, New Point, New Point, New Point}
            Const c As Integer = 127

            Sides(0) = New Point(OriginBodyW + c, OriginBodyH)                 ' Top Segments to the left
            Sides(1) = New Point(OriginBodyW + BodyA - c, OriginBodyH)             ' Top Segments to the right
            Sides(2) = New Point(OriginBodyW + BodyA, OriginBodyH + c)         ' Corner lead  to upper right
            Sides(3) = New Point(OriginBodyW + BodyA, OriginBodyH + BodyB - c)         ' Corner lead to lower left
            Sides(4) = New Point(OriginBodyW + BodyA - c, OriginBodyH + BodyB)     ' Bottom Segments to the left
            Sides(5) = New Point(OriginBodyW + c, OriginBodyH + BodyB)         ' Bottom Segments to the right
            Sides(6) = New Point(OriginBodyW, OriginBodyH + (BodyB - c))           ' Corner lead to upper left
            Sides(7) = New Point(OriginBodyW, OriginBodyH + (c))           ' Corner lead to lower left

            Gr.DrawPolygon(Pn, Sides)
            Gr.DrawRectangle(Pn, OriginBodyW, OriginLead1AH, 150, TermW) 'pin one locator Body
            'Draw PLC Body
        ElseIf DrawPLC = True Then

            ' The chamfer here is a fixed 50, and the line across at the chamfer depth marks the
            ' pin-one end; the 100-wide circle is centred on OriginW, or half a pitch left when
            ' SideAEven is True.
            Dim Sides As Point() = {New Point, New Point, New Point, New Point, New Point}
            Sides(0) = New Point(OriginBodyW, OriginBodyH + 50)                 ' Top Segments to the left
            Sides(1) = New Point(OriginBodyW + 50, OriginBodyH)             ' Top Segments to the right
            Sides(2) = New Point(OriginBodyW + BodyA, OriginBodyH)             ' Corner lead  to upper right
            Sides(3) = New Point(OriginBodyW + BodyA, OriginBodyH + BodyB)         ' Corner lead to lower left
            Sides(4) = New Point(OriginBodyW, OriginBodyH + BodyB)             ' Corner lead to upper left
            Gr.DrawPolygon(Pn, Sides)
            Gr.DrawLine(Pn, OriginBodyW, OriginBodyH + 50, OriginBodyW + BodyA, OriginBodyH + 50) 'pin one locator Body

            ' Draw Pin 1 circle
            If QuadCalc.SideAEven = True Then

                Gr.DrawEllipse(Pn, OriginW - CInt(drawPitch / 2) - 50, OriginBodyH + 80, 100, 100)
            Else
                Gr.DrawEllipse(Pn, OriginW - 50, OriginBodyH + 80, 100, 100)
            End If


            ' Draw Rectangular Body
        Else
            '####   Assembly Outline   ####'
            Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyA, BodyB)
            ' Draw Circle for Pin 1 Indicator Rectangular Body
            If QuadCalc.Pin1Location = "T" Then

                ' With Pin1Location "T", the 80-wide circle is centred on OriginW (or half a pitch
                ' left); any other location puts it 80 in from the body's top-left corner.
                If QuadCalc.SideAEven = True Then

                    Gr.DrawEllipse(Pn, OriginW - CInt(drawPitch / 2) - 40, OriginBodyH + 80, 80, 80)
                Else
                    Gr.DrawEllipse(Pn, OriginW - 40, OriginBodyH + 80, 80, 80)
                End If

            Else
                Gr.DrawEllipse(Pn, OriginBodyW + 80, OriginBodyH + 80, 80, 80)
            End If

        End If
        '*-----------------------------------P-A-D-S----------------------------------------------*

        ' Draw Bottom Side PADS
        For z = 1 To QuadCalc.PinsTotal

            ' PadLocation values are multiplied by 100 and rounded, e.g. 1.25 gives 125; the Y
            ' value is subtracted because screen Y grows downward.
            StartW = OriginW + CInt(100 * QuadCalc.PadLocation(0, z))
            StartH = OriginH - CInt(100 * QuadCalc.PadLocation(1, z))

            ' A line drawn with pen width PadX over length PadY paints a PadX by PadY pad;
            ' rotation 0 lays the length horizontally, any other rotation vertically.
            Pn.Width = PadX

            ' Shape "R" draws the pad as one wide line, giving a rectangle with square ends.
            If QuadCalc.txtPadShape = "R" Then
                If QuadCalc.PadRotation(z) = 0 Then
                    Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
                Else
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY, StartW, StartH + HalfPadY)
                End If
            Else

                If QuadCalc.PadRotation(z) = 0 Then
                    ' Other shapes draw a filled circle of diameter PadX at each end and a line
                    ' between their centres. PadY 200 and PadX 60 give circles spanning -100..-40
                    ' and 40..100 joined by a line from -70 to 70, so the pad stays 200 long.
                    Gr.FillEllipse(b, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
                    Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
                    Gr.FillEllipse(b, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
                Else
                    Gr.FillEllipse(b, StartW - HalfPadX, StartH - HalfPadY, PadX, PadX)
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY + HalfPadX, StartW, StartH + HalfPadY - HalfPadX)
                    Gr.FillEllipse(b, StartW - HalfPadX, StartH + HalfPadY - PadX, PadX, PadX)
                End If
            End If
        Next

        '*-----------------------------------D-I-M-E-N-S-I-O-N-I-N-G----------------------------------;
        b.Dispose()
        ' Pn still has width PadX from the pad loop when the dimension calls run.
        If DrawDimens And AssemblyIsTop = True Then

            '##Assembly B 
            StartW = OriginBodyW - 20
            ' Bmax runs from the lower body edge up to the upper one, and EndHExtend is 40 above
            ' its end. Offset 1 set here is kept for Amax.
            StartH = OriginH + HalfBodyB
            EndWFit = StartW
            EndHFit = OriginH - HalfBodyB
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 120
            Offset = 1
            TextStr = "Bmax"
            DrawDimensV()

            '##Assembly A
            StartW = OriginBodyW
            ' Amax lies 20 below the body bottom and is aligned 60 beyond OriginCYVH + CYVH.
            StartH = OriginBodyH + BodyB + 20
            EndWFit = OriginBodyW + BodyA
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "Amax"
            DrawDimensH()
        End If
    End Sub

    ''' <summary>
    ''' Draws the placement dot, then, only when DrawSilk is True, the silk outline centred on
    ''' OriginW, OriginH with size SilkR1 by SilkR2, a pin-one mark, and the R1 and R2 dimensions.
    ''' </summary>
    Public Sub DrawSilkStd()

        Dim Br As New SolidBrush(Me.grDot)
        ' The dot is placed even when DrawSilk is False; subtracting 25 centres the 50-wide circle
        ' on the scaled QuadCalc.PostAssyDotLocation point.
        StartW = OriginW + CInt(QuadCalc.PostAssyDotLocation(0) * 100) - 25
        StartH = OriginH - CInt(QuadCalc.PostAssyDotLocation(1) * 100) - 25
        Gr.FillEllipse(Br, StartW, StartH, 50, 50)
        Br.Dispose()

        If DrawSilk = True Then
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New System.Drawing.Pen(Me.grSilk)
            Pn.Width = 20
            Dim b As New SolidBrush(Me.grSilk)
            ' Draw Demarcation CQFP Body
            If DrawCQFP = True Then

                ' The octagon's corners are cut by a fixed 100; the locator rectangle is 150 wide
                ' and PadX high at the first pad row.
                Dim Sides As Point() = {New Point, New Point, New Point, New Point, New Point, New Point, New Point, New Point}
                Sides(0) = New Point(OriginW - HalfSilkR1 + 100, OriginH - HalfSilkR2)                 ' Top Segments to the left
                Sides(1) = New Point(OriginW + HalfSilkR1 - 100, OriginH - HalfSilkR2)             ' Top Segments to the right
                Sides(2) = New Point(OriginW + HalfSilkR1, OriginH - HalfSilkR2 + 100)         ' Corner lead  to upper right
                Sides(3) = New Point(OriginW + HalfSilkR1, OriginH + HalfSilkR2 - 100)         ' Corner lead to lower left
                Sides(4) = New Point(OriginW + HalfSilkR1 - 100, OriginH + HalfSilkR2)     ' Bottom Segments to the left
                Sides(5) = New Point(OriginW - HalfSilkR1 + 100, OriginH + HalfSilkR2)     ' Bottom Segments to the right
                Sides(6) = New Point(OriginW - HalfSilkR1, OriginH + HalfSilkR2 - 100)   ' Corner lead to upper left
                Sides(7) = New Point(OriginW - HalfSilkR1, OriginH - HalfSilkR2 + 100)   ' Corner lead to lower left

                Gr.DrawPolygon(Pn, Sides)
                Gr.DrawRectangle(Pn, CInt(OriginW - HalfSilkR1), OriginPad1AH, 150, PadX) 'pin one locator Body
                'Draw PLC Body
            ElseIf DrawPLC = True Then

                ' Only the top-left corner is cut, by 100. The line across at that depth and the
                ' filled dot 140 below the top mark the pin-one end.
                Dim Sides As Point() = {New Point, New Point, New Point, New Point, New Point}
                Sides(0) = New Point(OriginW - HalfSilkR1, OriginH - HalfSilkR2 + 100)             ' Corner lead to upper left
                Sides(1) = New Point(OriginW - HalfSilkR1 + 100, OriginH - HalfSilkR2)             ' Top Segments to the left
                Sides(2) = New Point(OriginW + HalfSilkR1, OriginH - HalfSilkR2)                 ' Top Segments to the right
                Sides(3) = New Point(OriginW + HalfSilkR1, OriginH + HalfSilkR2)             ' Corner lead  to upper right
                Sides(4) = New Point(OriginW - HalfSilkR1, OriginH + HalfSilkR2)             ' Corner lead to upper left

                Gr.DrawPolygon(Pn, Sides)
                Gr.DrawLine(Pn, OriginW - HalfSilkR1, OriginH - HalfSilkR2 + 100, OriginW + HalfSilkR1, OriginH - HalfSilkR2 + 100) 'pin one locator Body
                ' Draw Pin 1 circle

                If QuadCalc.SideAEven = True Then
                    ' The dot is centred on OriginW, or half a pitch left when SideAEven is True.
                    Gr.FillEllipse(b, OriginW - CInt(drawPitch / 2) - 50, OriginH - HalfSilkR2 + 140, 100, 100)
                Else
                    Gr.FillEllipse(b, OriginW - 50, OriginH - HalfSilkR2 + 140, 100, 100)
                End If

                ' Draw Rectangular Body
            Else

                ' With a thermal tab, the outline is split so it stays clear of the tab pad.
                ' DrawR1 chooses whether the kept pieces run horizontally (False) or vertically
                ' (True).
                If QuadCalc.ThermalTab = True Then
                    If DrawR1 = False Then
                        ' Two segments keep only the top and bottom lines; any other count draws
                        ' two brackets whose sides stop 30 short of the tab pad's half height.
                        If QuadCalc.NumberOfSegments = 2 Then
                            ' Draw Legs      
                            StartW = OriginW - HalfSilkR1
                            StartH = OriginH - HalfSilkR2
                            Gr.DrawLine(Pn, StartW, StartH, StartW + SilkR1, StartH)
                            StartH = OriginH + HalfSilkR2
                            Gr.DrawLine(Pn, StartW, StartH, StartW + SilkR1, StartH)
                        Else
                            StartW = OriginW - HalfSilkR1
                            StartH = OriginH - HalfSilkR2
                            Dim Line As Point() = {New Point, New Point, New Point, New Point}
                            Line(0) = New Point(CInt(StartW), OriginH - HalfTabPadH - 30)
                            Line(1) = New Point(CInt(StartW), CInt(StartH))
                            Line(2) = New Point(CInt(StartW + SilkR1), CInt((StartH)))
                            Line(3) = New Point(CInt(StartW + SilkR1), OriginH - HalfTabPadH - 30)
                            Gr.DrawLines(Pn, Line)
                            StartH = OriginH + HalfSilkR2
                            Line(0) = New Point(CInt(StartW), OriginH + HalfTabPadH + 30)
                            Line(1) = New Point(CInt(StartW), CInt(StartH))
                            Line(2) = New Point(CInt(StartW + SilkR1), CInt((StartH)))
                            Line(3) = New Point(CInt(StartW + SilkR1), OriginH + HalfTabPadH + 30)
                            Gr.DrawLines(Pn, Line)
                        End If
                    Else
                        ' Two segments keep only the left and right lines; six draw side brackets
                        ' whose arms stop 30 outside the tab pad's half width; any other count
                        ' draws the full rectangle.
                        If QuadCalc.NumberOfSegments = 2 Then
                            ' Draw Legs      
                            StartW = OriginW - HalfSilkR1
                            StartH = OriginH - HalfSilkR2
                            Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + SilkR2)
                            StartW = OriginW + HalfSilkR1
                            Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + SilkR2)

                        ElseIf QuadCalc.NumberOfSegments = 6 Then
                            StartW = OriginW - HalfSilkR1
                            StartH = OriginH - HalfSilkR2
                            Dim Line As Point() = {New Point, New Point, New Point, New Point}
                            Line(0) = New Point(OriginW - HalfTabPadW - 30, CInt(StartH))
                            Line(1) = New Point(CInt(StartW), CInt(StartH))
                            Line(2) = New Point(CInt(StartW), CInt((StartH + SilkR2)))
                            Line(3) = New Point(OriginW - HalfTabPadW - 30, CInt(StartH + SilkR2))
                            Gr.DrawLines(Pn, Line)
                            StartW = OriginW + HalfSilkR1
                            Line(0) = New Point(OriginW + HalfTabPadW + 30, CInt(StartH))
                            Line(1) = New Point(CInt(StartW), CInt(StartH))
                            Line(2) = New Point(CInt(StartW), CInt((StartH + SilkR2)))
                            Line(3) = New Point(OriginW + HalfTabPadW + 30, CInt(StartH + SilkR2))
                            Gr.DrawLines(Pn, Line)
                        Else
                            StartW = OriginW - HalfSilkR1
                            StartH = OriginH - HalfSilkR2
                            Gr.DrawRectangle(Pn, StartW, StartH, SilkR1, SilkR2)
                        End If
                    End If
                Else
                    ' Without a thermal tab the full rectangle is drawn.
                    StartW = OriginW - HalfSilkR1
                    StartH = OriginH - HalfSilkR2
                    Gr.DrawRectangle(Pn, StartW, StartH, SilkR1, SilkR2)
                End If
                ' Pin 1 starts
                StartW = OriginW - HalfSilkR1
                StartH = OriginH - HalfSilkR2

                ' With Pin1Location "T", the filled dot hangs 50 below the top edge at the centre;
                ' otherwise SSPolarity "D" puts the dot 50 in from the top-left corner, "T" fills
                ' a corner triangle with 100-unit legs, and any other value adds no mark.
                If QuadCalc.Pin1Location = "T" Then

                    If QuadCalc.SideAEven = True Then
                        Gr.FillEllipse(b, OriginW - CInt(drawPitch / 2) - 50, StartH + 50, 100, 100)
                    Else
                        Gr.FillEllipse(b, OriginW - 50, StartH + 50, 100, 100)
                    End If

                Else
                    If QuadCalc.SSPolarity = "D" Then
                        Gr.FillEllipse(b, StartW + 50, StartH + 50, 100, 100)
                    ElseIf QuadCalc.SSPolarity = "T" Then
                        StartW = OriginW - HalfSilkR1
                        StartH = OriginH - HalfSilkR2
                        Dim Line As Point() = {New Point, New Point, New Point}
                        Line(0) = New Point(CInt(StartW), CInt((StartH)))
                        Line(1) = New Point(CInt(StartW + 100), CInt((StartH)))
                        Line(2) = New Point(CInt(StartW), CInt(StartH + 100))
                        Gr.FillPolygon(b, Line)
                    End If
                End If
            End If


            b.Dispose()
            ' Both silk dimensions sit 20 outside the outline: R2 along the left edge and R1 along
            ' the bottom. R1 keeps the Offset of 1 set for R2.
            If DrawDimens And SilkIsTop = True Then
                ' Dimension the Land

                ' Silk R2
                StartW = OriginW - HalfSilkR1 - 20
                StartH = OriginH - HalfSilkR2
                EndWFit = StartW
                EndHFit = OriginH + HalfSilkR2
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW - 60
                Offset = 1
                TextStr = "R2"
                DrawDimensV()
                ' Silk R1
                StartW = OriginW - HalfSilkR1
                StartH = OriginH + HalfSilkR2 + 20
                EndWFit = OriginW + HalfSilkR1
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "R1"
                DrawDimensH()

            End If
        End If
    End Sub
End Class
