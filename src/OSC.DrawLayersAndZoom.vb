' Draws each layer of a pad-layout view onto the shared Graphics object Gr: goal outlines,
' assembly body, silkscreen, courtyard, the calculated pads with pin numbers, and a dot grid. It
' also turns mouse drags on PictureBoxViewer into zoom steps. Sizes come from OSCCalc values
' multiplied by 100 and are placed relative to form-level origins such as OriginW/OriginH,
' OriginPad1H and OriginCYVW/OriginCYVH. Dimension callouts are passed through form fields: a
' caller sets StartW, StartH, EndWFit, EndWExtend, EndHFit, EndHExtend, AlignTo, Offset and
' TextStr, then calls DrawDimensH or DrawDimensV, which draw the extension lines through
' DrawExtensionH/DrawExtensionV. Those two routines also dispose Pn, so any later drawing must
' create a new pen first. Zooming runs from InitZoom through ScaleZoom (rubber band) to
' FinishZoom, which updates DrawScale and OffsetW/OffsetH, calls ResetOrigin and redraws with
' DrawObject.
Partial Public Class OSC
    Inherits System.Windows.Forms.Form

#Region "DRAW"

    '****************************************************************************************************
    '* Draws Goals                                                                                      *
    '****************************************************************************************************
    Public Sub DrawGoalsJL()
        Dim A As Integer
        Dim B As Integer
        Dim PitchP As Integer
        Dim HalfW As Integer
        Dim HalfH As Integer
        Dim PinNumber As Integer
        Dim LPad1W As Integer
        Dim LPad1H As Integer
        Dim LLead1W As Integer
        Dim LLead1H As Integer
        Dim LTerminalT As Integer
        Dim LTerminalW As Integer
        ' Integer, so 100 × DrawScale is rounded on assignment; for example DrawScale 1.5 gives
        ' 150.
        Dim StepScale As Integer

        'DEFINE BASIC PEN CLASS
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)
        Pn.Width = 1

        ' The transform is divided by DrawScale and every coordinate below is multiplied by
        ' DrawScale, so shapes land where they would without the division while the 1-unit pen
        ' shrinks by the same factor. The transform is multiplied back further down, and other
        ' layers drawn afterwards rely on that.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        StepScale = 100 * DrawScale

        'GET PARAMETERS
        A = StepScale * OSCCalc.Amax   'X Length
        ' OSCCalc sizes are multiplied by 100 to get drawing units; with Amax 5.2 at DrawScale 1,
        ' A is 520 and HalfW is 260.
        B = StepScale * OSCCalc.Bmax   'Y Length
        PitchP = drawPitch * DrawScale  'DUAL Pad vertical pitch
        ' A / 2 is a Double that VB rounds to even when stored in an Integer, so an odd A such as
        ' 25 gives 12 rather than 13.
        HalfW = A / 2   'Find 1/2 length
        HalfH = B / 2   'Find 1/2 height

        LPad1W = (OriginW * DrawScale)
        LPad1H = (OriginH * DrawScale)

        LLead1W = (OriginLead1W * DrawScale)
        LLead1H = (OriginLead1H * DrawScale)

        LTerminalT = TermT * DrawScale
        LTerminalW = TermW * DrawScale

        'START POINTS
        StartW = LPad1W - HalfW
        ' Centres the Amax × Bmax goal rectangle on the origin, scaled to match the divided
        ' transform.
        StartH = LPad1H - HalfH

        Gr.DrawRectangle(Pn, StartW, StartH, A, B)

        ' A is reused here and now holds the outer-to-outer terminal span L1nom; HalfW still holds
        ' half of Amax.
        A = StepScale * OSCCalc.L1nom    'X1 Length for JEDEC DESIGN RULES
        StartW = LLead1W
        StartH = LLead1H
        ' Draws one pair of terminals per row, stepping down by the scaled pitch. For each row the
        ' left terminal starts at StartW, and the right one ends exactly A units from StartW.
        For PinNumber = 1 To PinCount2

            Gr.DrawRectangle(Pn, StartW, StartH, LTerminalT, LTerminalW)
            ' Placing the right terminal at StartW + A − LTerminalT makes its outer edge match
            ' L1nom; for example, with A 600 and LTerminalT 40 it spans 560 to 600.
            Gr.DrawRectangle(Pn, StartW + A - LTerminalT, StartH, LTerminalT, LTerminalW)
            StartH = StartH + PitchP
        Next PinNumber

        ' Undoes the division above; everything after this line uses unscaled coordinates, so
        ' OriginLead1W and the other origins are used without DrawScale.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Callouts and dimensions are drawn only when dimensions are on and the goal layer is the
        ' top layer.
        If DrawDimens And GoalIsTop Then

            'DEFINE BASIC PEN CLASS
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5

            If TextFont IsNot Nothing Then TextFont.Dispose()
            ' The same 48-point font is created in every routine that writes labels, and each
            ' routine disposes the previous font before making a new one.
            TextFont = New Font("System", 48, FontStyle.Regular)   '0.54"
            Dim TextBrush As New SolidBrush(grText)
            StartW = OriginLead1W
            ' Vertical centre of the last row's terminal: first lead position, plus (PinCount2 −
            ' 1) pitches, plus half the terminal height.
            StartH = CInt(OriginLead1H + drawPitch * (PinCount2 - 1) + TermW / 2)
            ' HEEL leader runs straight across from 20 units left of the terminal to 40 units
            ' before the courtyard's left edge, with the word starting 200 units before that end.
            Gr.DrawLine(Pn, StartW - 20, StartH, OriginCYVW - 40, StartH)
            Gr.DrawString("HEEL", TextFont, TextBrush, OriginCYVW - 240, StartH - 35)
            ' TOE leader starts 20 units past the terminal's right edge, drops diagonally by 80
            ' units, then runs to the same end point as the HEEL line, so its label sits just
            ' below HEEL.
            Gr.DrawLines(Pn, {New Point(StartW + TermT + 20, StartH), New Point(StartW + TermT + 80, StartH + 80), New Point(OriginCYVW - 40, StartH + 80)})
            Gr.DrawString("TOE", TextFont, TextBrush, OriginCYVW - 240, StartH + 45)

            ' SIDE leader starts at the middle of the terminal's top edge and rises diagonally by
            ' 60 units before running to the shared end point.
            Gr.DrawLines(Pn, {New Point(StartW + CInt(TermT / 2), StartH - CInt(TermW / 2)), New Point(StartW + CInt(TermT / 2) - 60, StartH - CInt(TermW / 2) - 60), New Point(OriginCYVW - 40, StartH - CInt(TermW / 2) - 60)})
            Gr.DrawString("SIDE", TextFont, TextBrush, OriginCYVW - 240, StartH - CInt(TermW / 2) - 95)

            ' G1 spans the inner pad edges: pads are centred HalfC from the origin and are
            ' HalfPadY half-wide, so the inner edges are at OriginW ± (HalfC − HalfPadY).
            StartW = OriginW + HalfC - HalfPadY
            StartH = OriginPad1H - 10
            EndWFit = OriginW - HalfC + HalfPadY
            EndWExtend = OriginCYVW - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "G1"
            DrawDimensH()

            ' Z1 spans the outer pad edges. Its line is placed 80 units higher than G1 so the two
            ' callouts don't overlap.
            StartW = OriginW - HalfC - HalfPadY
            StartH = OriginPad1H - 10
            EndWFit = OriginW + HalfC + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 140
            TextStr = "Z1"
            DrawDimensH()

            ' GX measures the vertical gap from the bottom of pad 1 (OriginPad1H + PadX) to the
            ' top of the next pad (OriginPad1H + drawPitch), which equals drawPitch − PadX. Offset
            ' 1 puts a label that doesn't fit on the right side.
            StartW = OriginW + HalfC + HalfPadY + 20
            StartH = OriginPad1H + PadX
            EndWFit = StartW
            EndHFit = OriginPad1H + drawPitch
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 1
            TextStr = "GX"
            DrawDimensV()
            TextBrush.Dispose()



        End If

    End Sub

    '****************************************************************************************************
    '* Draws (red) assembly from input CS                                                               *
    '****************************************************************************************************
    Public Sub DrawAssyCS()
        Dim A As Integer
        Dim B As Integer
        Dim HalfW As Integer
        Dim HalfH As Integer

        'DEFINE BASIC PEN CLASS
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grAssembly)
        ' A 20-unit pen outlines the body. The brush below fills the pin-1 marker in the same
        ' colour.
        Pn.Width = 20

        Dim AssyBrush As SolidBrush = New SolidBrush(grAssembly)

        'GET PARAMETERS
        A = 100 * OSCCalc.L1max  'X Length
        ' L1max × L2max give the body size, centred on OriginW/OriginH.
        B = 100 * OSCCalc.L2max   'Y Length
        HalfW = A / 2   'Find 1/2 length
        HalfH = B / 2   'Find 1/2 height

        'START POINTS
        StartW = OriginW - HalfW
        StartH = OriginH - HalfH

        Gr.DrawRectangle(Pn, StartW, StartH, A, B)

        ' The pin-1 marker is a filled right triangle with 100-unit legs, its right angle at
        ' OriginBodyW/OriginBodyH.
        Dim rightAngleTrianglePin1 As Point() = New Point(2) {New Point(OriginBodyW, OriginBodyH), New Point(OriginBodyW + 100, OriginBodyH), New Point(OriginBodyW, OriginBodyH + 100)}
        Gr.FillPolygon(AssyBrush, rightAngleTrianglePin1)

        ' Dimensions are drawn only when they are on and the assembly layer is on top.
        If DrawDimens And AssemblyIsTop Then
            ' StartW is the right edge and EndWFit the left one, so DrawDimensH swaps them for its
            ' fit test. If the label doesn't fit, DrawDimensH puts it left of EndWExtend.
            StartW = OriginW + HalfW
            StartH = OriginH + HalfH + 20
            EndWFit = OriginW - HalfW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "L1max"
            DrawDimensH()

            StartW = OriginW - HalfW - 20
            StartH = OriginH + HalfH
            EndWFit = StartW
            EndHFit = OriginH - HalfH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 130
            ' Offset 0 puts a label that doesn't fit on the left of the dimension line, away from
            ' the body.
            Offset = 0
            TextStr = "L2max"
            DrawDimensV()

        End If
        AssyBrush.Dispose()


    End Sub
    '****************************************************************************************************
    '* Draws Assemblys                                                                                  *
    '****************************************************************************************************
    Public Sub DrawAssyJL()
        Dim A As Integer
        Dim B As Integer
        Dim HalfW As Integer
        Dim HalfH As Integer

        'DEFINE BASIC PEN CLASS
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grAssembly)
        Pn.Width = 20

        Dim AssyBrush As SolidBrush = New SolidBrush(grAssembly)

        'GET PARAMETERS
        A = 100 * OSCCalc.Amax   'X Length
        ' Same layout as DrawAssyCS but sized by Amax × Bmax.
        B = 100 * OSCCalc.Bmax   'Y Length
        HalfW = A / 2   'Find 1/2 length
        HalfH = B / 2   'Find 1/2 height

        'START POINTS
        StartW = OriginW - HalfW
        StartH = OriginH - HalfH

        Gr.DrawRectangle(Pn, StartW, StartH, A, B)
        ' The pin-1 marker here is an outlined 100-unit circle inset 40 units from the body's
        ' top-left corner.
        Gr.DrawEllipse(Pn, StartW + 40, StartH + 40, 100, 100)

        If DrawDimens And AssemblyIsTop Then

            ' Amax goes below the courtyard and Bmax to its left, with the same placement and swap
            ' behaviour as the L1max/L2max pair.
            StartW = OriginW + HalfW
            StartH = OriginH + HalfH + 20
            EndWFit = OriginW - HalfW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "Amax"
            DrawDimensH()

            StartW = OriginW - HalfW - 20
            StartH = OriginH + HalfH
            EndWFit = StartW
            EndHFit = OriginH - HalfH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 130
            Offset = 0
            TextStr = "Bmax"
            DrawDimensV()

        End If
        AssyBrush.Dispose()

    End Sub

    '****************************************************************************************************
    '* Draws SilkStd                                                                                    *
    '****************************************************************************************************
    Public Sub DrawSilkStd()

        Dim PinNumber As Integer
        Dim PitchP As Integer
        'DEFINE BASIC PEN CLASS
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grSilk)
        Pn.Width = 20

        If Br IsNot Nothing Then Br.Dispose()
        Br = New SolidBrush(grDot)
        ' The dot position from OSCCalc is multiplied by 100 and its Y value negated, because
        ' screen Y grows downward. Subtracting 25 centres the 50-unit dot on that point.
        StartW = CInt(OriginW + OSCCalc.PostAssyDotLocation(0) * 100 - 25)
        StartH = CInt(OriginH - OSCCalc.PostAssyDotLocation(1) * 100 - 25)
        Gr.FillEllipse(Br, StartW, StartH, 50, 50)

        ' ShapeType picks the outline style: 0 is a full rectangle, 1 is top and bottom brackets,
        ' 2 is top and bottom lines only, and 3 is top and bottom lines sized from G1min.
        If OSCCalc.DrawR2 Then

            If OSCCalc.ShapeType = 0 Then
                Gr.DrawRectangle(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, SilkW, SilkH)
            ElseIf OSCCalc.ShapeType = 1 Then
                ' The top bracket's legs stop 30 units above the top edge of pad 1, so the
                ' silkscreen keeps clear of the pads.
                Gr.DrawLines(Pn, {New Point(OriginW - HalfSilkW, OriginPad1H - 30), New Point(OriginW - HalfSilkW, OriginH - HalfSilkH), New Point(OriginW + HalfSilkW, OriginH - HalfSilkH), New Point(OriginW + HalfSilkW, OriginPad1H - 30)})


                ' The bottom bracket's legs stop 30 units below the bottom edge of the last pad
                ' (OriginPadnH + PadX).
                Gr.DrawLines(Pn, {New Point(OriginW - HalfSilkW, OriginPadnH + PadX + 30), New Point(OriginW - HalfSilkW, OriginH + HalfSilkH), New Point(OriginW + HalfSilkW, OriginH + HalfSilkH), New Point(OriginW + HalfSilkW, OriginPadnH + PadX + 30)})


            ElseIf OSCCalc.ShapeType = 2 Then
                Gr.DrawLine(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, OriginW + HalfSilkW, OriginH - HalfSilkH)

                Gr.DrawLine(Pn, OriginW - HalfSilkW, OriginH + HalfSilkH, OriginW + HalfSilkW, OriginH + HalfSilkH)

            ElseIf OSCCalc.ShapeType = 3 Then
                'G1min
                StartW = CInt(((100 * OSCCalc.G1min) - 60) / 2)
                ' Each line's half-length is (100 × G1min − 60) / 2, which leaves 30 units of
                ' clearance at each end; G1min 1.6 gives a half-length of 50 and a 100-unit line.
                Gr.DrawLine(Pn, OriginW - StartW, OriginH - HalfSilkH, OriginW + StartW, OriginH - HalfSilkH)

                Gr.DrawLine(Pn, OriginW - StartW, OriginH + HalfSilkH, OriginW + StartW, OriginH + HalfSilkH)


            ElseIf OSCCalc.ShapeType = 4 Then
                Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkH, OriginW, OriginH - HalfSilkH)
            End If

            If DrawDimens And SilkIsTop Then

                ' R2 is dimensioned down the right side of the silkscreen outline, using Offset 1.
                StartW = OriginW + HalfSilkW + 20
                StartH = OriginH - HalfSilkH
                EndWFit = StartW
                EndHFit = OriginH + HalfSilkH
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1
                TextStr = "R2"
                DrawDimensV()

            End If

        End If

        'DEFINE BASIC PEN CLASS
        If Pn IsNot Nothing Then Pn.Dispose()
        ' DrawDimensV may have disposed Pn above, so a new pen is created here before the R1
        ' segments are drawn.
        Pn = New Pen(grDot)
        Pn.Width = 20
        If OSCCalc.DrawR1 Then
            ' Each R1 segment starts 30 units below the bottom edge of a pad.
            StartH = OriginPad1H + PadX + 30
            ' Segment length is the gap between pads minus 30 units of clearance at each end; for
            ' example, pitch 127 and PadX 60 give 7.
            PitchP = drawPitch - PadX - 60
            ' Draws one segment per gap between neighbouring pads on both sides, so a single pin
            ' (PinCount2 = 1) draws none.
            For PinNumber = 1 To PinCount2 - 1
                StartW = OriginW - HalfSilkW
                Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + PitchP)
                StartW = OriginW + HalfSilkW
                Gr.DrawLine(Pn, StartW, StartH, StartW, StartH + PitchP)
                StartH = StartH + drawPitch
            Next PinNumber

            If DrawDimens And SilkIsTop Then
                ' R1 is the horizontal width of the silkscreen outline and is drawn below the
                ' courtyard.
                StartW = OriginW + HalfSilkW
                StartH = OriginH + HalfSilkH + 20
                EndWFit = OriginW - HalfSilkW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "R1"
                DrawDimensH()

            End If

        End If

    End Sub

    '****************************************************************************************************
    '* Draws CyStd                                                                                      *
    '****************************************************************************************************
    Public Sub DrawCYStd()


        'DEFINE BASIC PEN CLASS
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5
        ' A 50-unit crosshair marks the origin.
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)

        ' Courtyard rectangle, positioned by its top-left corner OriginCYVW/OriginCYVH.
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYVW, CYVH)

        If DrawDimens And CourtyardIsTop Then

            ' V1 is the courtyard width, drawn 60 units above it. StartW is the right edge, so
            ' DrawDimensH swaps the ends.
            StartW = OriginCYVW + CYVW
            StartH = OriginCYVH - 20
            EndWFit = OriginCYVW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "V1"
            DrawDimensH()

            ' V2 is the courtyard height, drawn 60 units to its right, with Offset 0 for a label
            ' that doesn't fit.
            StartW = OriginCYVW + CYVW + 20
            StartH = OriginCYVH
            EndWFit = StartW
            EndHFit = OriginCYVH + CYVH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 0
            TextStr = "V2"
            DrawDimensV()

        End If

    End Sub

    '****************************************************************************************************
    '* Draws Land                                                                                       *
    '* Coordinate system relative to the Original                                                        000      *
    '* Relative Coordinates to be FROM I,K > CCW > M,N        TO country                         PIN> 2 1       *
    '*                                                                                            THERMAL> 3 A   *
    '*                                                                                                     4 5   *
    '* Updated: 11/20/2010                                                                                         *
    '****************************************************************************************************
    Public Sub DrawCalculatedLand()
        Dim PinNumber As Integer
        Dim LabelOffsetW As Integer
        Dim LabelOffsetH As Integer
        Dim TextSize As SizeF

        If Br IsNot Nothing Then Br.Dispose()
        ' The brush made here is stored in the shared Br field; the pads themselves are drawn with
        ' the pen below.
        Br = New SolidBrush(grLand)
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 48, FontStyle.Regular)   '0.34"
        Dim TextBrush As New SolidBrush(grText)

        'DEFINE BASIC PEN CLASS
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grLand)

        ' OSCCalc.PadLocation holds each pad centre as (X, Y) indexed from 1 to Pins. Like the
        ' silkscreen dot, the values are multiplied by 100 and Y is negated to match screen
        ' coordinates.
        For PinNumber = 1 To OSCCalc.Pins
            StartW = OriginW + 100 * OSCCalc.PadLocation(0, PinNumber)
            StartH = OriginH + 100 * -OSCCalc.PadLocation(1, PinNumber)
            TextStr = PinNumber.ToString("0")

            ' The text is measured so the label can be centred on the pad by moving it back half
            ' its width and half its height.
            TextSize = Gr.MeasureString(TextStr, TextFont)
            LabelOffsetW = TextSize.Width / 2
            LabelOffsetH = TextSize.Height / 2

            ' Each pad is drawn as a thick line PadX wide and PadY long, which gives a PadY × PadX
            ' block centred on the pad point.
            Pn.Width = PadX
            Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
            ' A pin number is written only when the global switch and that pin's own OSCCalc flag
            ' are both set.
            If DrawPinNumbers And OSCCalc.DrawPinNumber(PinNumber) Then
                Gr.DrawString(TextStr, TextFont, TextBrush, StartW - LabelOffsetW, StartH - LabelOffsetH)
            End If
        Next
        TextBrush.Dispose()
        If DrawDimens And LandIsTop Then

            ' --------------- X1 ---------------
            StartW = OriginPad1W - 20
            ' X1 is the pad height, measured on the left of the last pad from its top edge to its
            ' bottom edge (+PadX).
            StartH = OriginPadnH
            EndWFit = StartW
            EndHFit = StartH + PadX
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "X1"
            DrawDimensV()

            ' --------------- E from Ball Center One to N2 ---------------
            StartW = OriginPadnW + PadY + 20
            ' E is the centre-to-centre pitch between pad 1 and the next pad, measured right of
            ' the last pad's column. StartH is below EndHFit, so DrawDimensV swaps the ends for
            ' its fit test.
            StartH = OriginPad1H + HalfPadX + drawPitch
            EndWFit = StartW
            EndHFit = OriginPad1H + HalfPadX
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 1
            TextStr = "E"
            DrawDimensV()


            ' --------------- C1 ---------------
            StartW = OriginPad1W + HalfPadY
            ' C1 runs between the horizontal centres of pad 1 and pad n (each left edge +
            ' HalfPadY) and is drawn above the courtyard.
            StartH = OriginPad1H - 20
            EndWFit = OriginPadnW + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "C1"
            DrawDimensH()

            ' --------------- Y1 ---------------
            StartW = OriginPad1W
            ' Y1 is the pad width, measured under the last pad, 20 units below its bottom edge.
            StartH = OriginPadnH + PadX + 20
            EndWFit = OriginPad1W + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "Y1"
            DrawDimensH()

        End If
    End Sub

    '****************************************************************************************************
    '* DrawGrid - Draws Scaled Grid                                                                     *
    '* I do not recommend that you do anthing with the Grid scale.  Setting the minimum                 *
    '* to anything other than 50 returns lines that would allow you to place a pad on other             *
    '* than a 0.005" grid. Setting Maximum to ANYTHING other than 5 or less gives you an               *
    '* ERROR and no display.                                                                            *
    '*                                                                                                  *
    '* WindowW & WindowH are gathered in the Stretch procedure                                          *
    '*                                                                                                  *
    '* We want to find the closest grid to zoomed image < 50 that is evenly divisible by 5              *
    '        0.5             1 1.5 2 2.5 3                        5           10                     25 *
    '* !!Added after the fact that the resolution of the grid really sucks when < 2.5                  *
    '*                                                                                                  *
    '* Updated: 10/19/2010                                                                              *
    '****************************************************************************************************
    Public Sub DrawGrid()
        Dim GridScale As Integer
        Dim DisplayW As Integer
        Dim DisplayH As Integer
        Dim GridW As Integer
        Dim GridH As Integer
        Dim WindowW As Integer
        Dim WindowH As Integer
        Dim DotBrush As SolidBrush

        ' The transform is divided so the 1×1 dots stay tiny, and it is multiplied back on both
        ' branches below. The grid positions are therefore multiplied by DrawScale, and the window
        ' size is compared in the same space.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        WindowW = PictureBoxViewer.Width
        WindowH = PictureBoxViewer.Height

        ' DisplayW/DisplayH are the origin in that divided space; every dot is placed a whole
        ' number of steps away from it.
        DisplayW = OriginW * DrawScale
        DisplayH = OriginH * DrawScale
        DotBrush = New SolidBrush(grGrid)

        ' Aims for about 50 units between dots on screen; for example, DrawScale 0.2 gives 250.
        GridScale = 50 / DrawScale

        ' Above 2000 the dots would be too far apart, so none are drawn.
        If GridScale > 2000 Then
            'Draw no dots, only restore the scale
            Gr.ScaleTransform(DrawScale, DrawScale)
        Else
            ' Rounds the spacing down to the nearest of 1000, 500, 200, 100 or 50, so 250 becomes
            ' 200.
            If GridScale > 1000 Then
                GridScale = 1000
            ElseIf GridScale > 500 Then
                GridScale = 500
            ElseIf GridScale > 200 Then
                GridScale = 200
            ElseIf GridScale > 100 Then
                GridScale = 100
            Else
                GridScale = 50
            End If

            ' Shows the spacing divided by 100 with two decimals; 200 shows as "2.00" and 50 shows
            ' as ".50".
            txtGrid.Text = (GridScale / 100).ToString("#.00")

            ' Converts the spacing into the divided coordinate space.
            GridScale = GridScale * DrawScale

            ' Rows at and above the origin: for each one, dots go left from the origin column
            ' while X > 0, then right while X < WindowW.
            GridH = DisplayH

            While GridH > 0
                GridW = DisplayW

                While GridW > 0
                    Gr.FillRectangle(DotBrush, GridW, GridH, 1, 1)

                    GridW = GridW - GridScale
                End While

                ' Starts one step right of the origin so the origin column isn't drawn twice.
                GridW = DisplayW + GridScale

                While GridW < WindowW
                    Gr.FillRectangle(DotBrush, GridW, GridH, 1, 1)

                    GridW = GridW + GridScale
                End While

                GridH = GridH - GridScale
            End While

            ' Rows below the origin, down to WindowH, are filled the same way.
            GridH = DisplayH + GridScale

            While GridH < WindowH
                GridW = DisplayW

                While GridW > 0
                    Gr.FillRectangle(DotBrush, GridW, GridH, 1, 1)

                    GridW = GridW - GridScale
                End While

                GridW = DisplayW + GridScale

                While GridW < WindowW
                    Gr.FillRectangle(DotBrush, GridW, GridH, 1, 1)

                    GridW = GridW + GridScale
                End While

                GridH = GridH + GridScale
            End While

            Gr.ScaleTransform(DrawScale, DrawScale)
        End If
        DotBrush.Dispose()
    End Sub

    '****************************************************************************************************
    '* DrawDimensH - Called by Surrounding code for horizontal                                                                   *
    '* C             To draw a Pointing Arrow to the Right                                                            *
    '*  ^---v         StartW, StartH are point to the origin of the arrows                            *
    '* O                                                                                                *
    '* O                                                                                                *
    '* O             To draw a Pointing Arrow to the Left                                               *
    '* ^---v         EndWFit, EndHFit are point to the origin of the arrows                          *
    '*  C                                                                                               *
    '* O                                                                                                *
    '* O                                                                                                *
    '* O                                                                                                *
    '* ^---v         AlignTo is the Height of the Arrows Line                                                            *
    '* C             TextStr is the Text                                                                *
    '*                                                                                                  *
    '* Updated: 10/19/2010                                                                                                *
    '****************************************************************************************************
    Public Sub DrawDimensH()
        ' Does nothing unless dimensions are on, even though callers already check this.
        If DrawDimens Then

            'Define Variables
            Dim WOrigin, WFit As Integer
            Dim TextW, TextH, TextOffset, HalfWExtension, LineW, SpaceW As Integer
            Dim TextSize As SizeF
            Dim WExtendLabel As Integer
            Dim TextBrush As New SolidBrush(grText)

            'DEFINE BASIC PEN CLASS
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            ' Pn and TextFont are replaced here, so the caller's pen settings are lost. Pn is
            ' disposed at the end.
            TextFont = New Font("System", 48, FontStyle.Regular)

            'INITIALIZE
            WOrigin = StartW
            WFit = EndWFit

            TextSize = Gr.MeasureString(TextStr, TextFont)
            TextW = TextSize.Width
            ' For an 80-unit label: HalfWExtension 35 centres the text, TextOffset 60 leaves a
            ' 20-unit gap each side, and TextH centres the text vertically on AlignTo.
            HalfWExtension = TextW * 0.5 - 5
            TextOffset = TextW * 0.5 + 20
            TextH = AlignTo - CInt(TextSize.Height / 2)

            ' Extension lines use the points as passed, before the swap below. DrawExtensionH draws
            ' with the pen set above.
            DrawExtensionH()
            ' By default the label goes 10 units past EndWExtend.
            WExtendLabel = EndWExtend + 10

            ' When the points are given right to left, they are swapped for the fit test, and a
            ' label that doesn't fit goes to the left of EndWExtend instead.
            If StartW > EndWFit Then
                WOrigin = EndWFit
                WFit = StartW
                WExtendLabel = EndWExtend - TextW - 10
            End If


            'Check for room to draw dimension lines
            LineW = WFit - WOrigin - (TextW + 100)

            ' The line is split around the label only if the span exceeds the label width plus
            ' 100. For example, 100 to 600 with an 80-unit label leaves 320, so there is room: the
            ' lines run 100→290 and 600→410, and the text starts at 315.
            If LineW > 0 Then
                ' The midpoint is the same whichever way round the ends are given, so
                ' StartW/EndWFit can be used directly.
                SpaceW = StartW + CInt(0.5 * (EndWFit - StartW))
                Gr.DrawLine(Pn, WOrigin, AlignTo, SpaceW - TextOffset, AlignTo)
                Gr.DrawLine(Pn, WFit, AlignTo, SpaceW + TextOffset, AlignTo)
                Gr.DrawString(TextStr, TextFont, TextBrush, SpaceW - HalfWExtension, TextH)
            Else
                ' If it doesn't fit, one line runs from StartW past EndWFit to EndWExtend, and the
                ' label sits beside that end.
                Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
                Gr.DrawString(TextStr, TextFont, TextBrush, WExtendLabel, TextH)
            End If
            TextBrush.Dispose()
            Pn.Dispose()
        End If
    End Sub
    '*******************************************************************************************************
    '* DrawDimensDraw Horizontal Extension                                                                 *
    '*******************************************************************************************************
    Public Sub DrawExtensionH()
        'Determine direction of the offset
        Dim ExtOffset As Integer
        ' The extension lines overshoot the dimension line by 20 units on the side away from the
        ' measured points, chosen by comparing AlignTo with StartH only.
        ExtOffset = 20
        If AlignTo < StartH Then
            ExtOffset = -20
        End If
        'Draw Extension and Arrow
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + ExtOffset)
        ' EndHFit is assumed to be on the same side of AlignTo as StartH.
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + ExtOffset)
        ' Each end of the dimension line gets a 20-unit 45° tick centred on AlignTo.
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
    End Sub

    '****************************************************************************************************
    '* Refer to dimensh for details.                                                                    *
    '* Offset by 0= Left 1=Right                                                                        *
    '* Updated: 10/19/2010                                                                              *
    '****************************************************************************************************
    Public Sub DrawDimensV()
        ' Mirrors DrawDimensH with the axes swapped: AlignTo is an X position, and the fit test
        ' uses text height.
        If DrawDimens Then

            'Define Variables
            Dim HOrigin, HFit As Integer
            Dim HalfWExtension, HalfHExtension, HOffsetText, LineH, SpaceH As Integer
            Dim TextW, TextH As Integer
            Dim TextBrush As New SolidBrush(grText)
            Dim TextSize As SizeF

            'DEFINE BASIC PEN CLASS
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)

            'Define Buttons
            TextSize = Gr.MeasureString(TextStr, TextFont)
            TextW = TextSize.Width
            TextH = TextSize.Height
            ' HalfWExtension centres the label horizontally on the vertical line, and HOffsetText
            ' leaves 20 units above and below the text.
            HalfWExtension = 0.5 * TextW - 5
            HalfHExtension = 0.5 * TextH
            HOffsetText = 0.5 * TextH + 20


            DrawExtensionV()

            'Initialize
            HOrigin = StartH
            HFit = EndHFit

            ' The swap only affects the fit test; the midpoint below is symmetrical.
            If StartH > EndHFit Then
                HOrigin = EndHFit
                HFit = StartH
            End If

            'Check for room to draw dimension lines
            LineH = HFit - HOrigin - (TextH + 100)

            ' The line is split around the label only if the span is more than the text height
            ' plus 100.
            If LineH > 0 Then
                ' Midpoint of the two measured heights, where the label is centred.
                SpaceH = StartH + CInt(0.5 * (EndHFit - StartH))
                Gr.DrawLine(Pn, AlignTo, HOrigin, AlignTo, SpaceH - HOffsetText)
                Gr.DrawLine(Pn, AlignTo, HFit, AlignTo, SpaceH + HOffsetText)
                Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - HalfWExtension, SpaceH - HalfHExtension)
            Else
                ' If it doesn't fit, a leader runs down the line to EndHExtend and turns 40 units
                ' sideways. Offset 0 puts the label left, ending 60 units before the line; any
                ' other Offset puts it 60 units to the right.
                If Offset = 0 Then
                    Gr.DrawLines(Pn, {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo - 40, EndHExtend)})
                    Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - 60 - TextW, EndHExtend - HalfHExtension)
                Else
                    Gr.DrawLines(Pn, {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo + 40, EndHExtend)})
                    Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo + 60, EndHExtend - HalfHExtension)
                End If

            End If

            TextBrush.Dispose()
            Pn.Dispose()
        End If

    End Sub

    '*******************************************************************************************************
    '* DrawDimensDraw Vertical Extension                                                                 *
    '*******************************************************************************************************
    Public Sub DrawExtensionV()
        'Determine direction of the offset
        Dim ExtOffset As Integer
        ' The overshoot direction depends on whether AlignTo is left or right of StartW only.
        ExtOffset = 20
        ' Mirror of DrawExtensionH: overshoot and slashes are horizontal-to-vertical swapped.
        If AlignTo < StartW Then
            ExtOffset = -20
        End If
        'draw extension and arrow
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + ExtOffset, StartH)
        ' EndWFit is assumed to be on the same side of AlignTo as StartW.
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + ExtOffset, EndHFit)
        ' 45° ticks where each measured height meets the vertical dimension line.
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
    End Sub
#End Region

#Region "ZOOMING"
    '****************************************************************************************************
    '* Resize Window                                                                                    *
    '* Updated: 10/19/2010                                                                              *
    '****************************************************************************************************
    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Re-homes the view only when the picture box is more than 200 × 200 and resizing is
        ' enabled.
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
            Home()
        End If

    End Sub

    '****************************************************************************************************
    '* InitZoom When the Mouse is clicked first, Zooming flag set, then the Start Location is noted.   *
    '*                                                                                                  *
    '* Updated: 10/19/2010                                                                                                *
    '****************************************************************************************************
    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
        ' A left press starts a drag only if one isn't already running, so a repeated MouseDown
        ' keeps the first corner. Any other button cancels the drag.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If Not Zooming Then
                Zooming = True
                ' MouseMoved stays False until the drag passes the 10-unit threshold in ScaleZoom.
                MouseMoved = False
                StartZoomX = e.X
                StartZoomY = e.Y
            End If
        Else
            Zooming = False
        End If
    End Sub

    '****************************************************************************************************
    '* ScaleZoom Every time the mouse is moved, the screen is erased, Zoom set from Previews Zoom value *
    '* box is drawn, text and origin will never move.                                                  *
    '*                                                                                                  *
    '* Updated: 10/19/2010                                                                              *
    '****************************************************************************************************
    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        ' The pointer position is stored on every move, even when no drag is running.
        MouseX = e.X
        MouseY = e.Y
        If Zooming Then
            ' If the left button is no longer held, the drag is cancelled. This pass still draws
            ' the box, and FinishZoom will then skip the zoom because MouseMoved is False.
            If Not Control.MouseButtons = System.Windows.Forms.MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If

            ' Redrawing the whole object erases the previous rubber band before the new one is
            ' drawn.
            DrawObject()

            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(Color.White)
            Pn.Width = 1

            ' Signed drag size; FinishZoom reads these fields later.
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY

            ' Whatever the drag direction, the box is drawn from its top-left corner with a
            ' positive width and height; dragging up-left from (300,300) to (200,250) draws at
            ' (200,250) size 100×50.
            If SizeX < 0 And SizeY < 0 Then
                Gr.DrawRectangle(Pn, e.X, e.Y, 0 - SizeX, 0 - SizeY)
            ElseIf SizeX < 0 Then
                Gr.DrawRectangle(Pn, e.X, StartZoomY, 0 - SizeX, SizeY)
            ElseIf SizeY < 0 Then
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, 0 - SizeY)
            Else
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If

            ' A drag counts as a zoom only when it is more than 10 units both across and down; a
            ' 50×8 drag does not.
            If SizeX > 10 Or SizeX < -10 Then
                If SizeY > 10 Or SizeY < -10 Then
                    MouseMoved = True
                End If
            End If

            Gr.ScaleTransform(DrawScale, DrawScale)
            Refresh()
        End If
    End Sub

    '****************************************************************************************************
    '* FinishZoom When the Mouse is clicked last, Zooming flag set to false, then the Start Location is noted.     *
    '*                                                                                                  *
    '* Updated: 10/19/2010                                                                              *
    '****************************************************************************************************
    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        Dim RatioW, RatioH As Single
        Dim CenterW, CenterH, HalfW, HalfH As Integer
        ' Zooms only for a drag that is non-zero on both axes and passed the threshold; a plain
        ' click just resets the flags and redraws.
        If Not SizeX = 0 And Not SizeY = 0 And MouseMoved Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            HalfW = WindowW / 2
            HalfH = WindowH / 2

            ' Centre of the dragged box, from the recorded start corner plus half the signed size.
            CenterW = StartZoomX + CInt(SizeX / 2)
            CenterH = StartZoomY + CInt(SizeY / 2)

            ' The shift that moves the box centre to the window centre is divided by the current
            ' DrawScale, before DrawScale is changed below.
            OffsetW = OffsetW + (HalfW - CenterW) / DrawScale
            OffsetH = OffsetH + (HalfH - CenterH) / DrawScale

            ' Each ratio is window size over box size, rounded to a whole number and at least 1. A
            ' 600×500 box in an 800×600 window gives 1 and 1, so the view only recentres.
            RatioW = Math.Max(1, CInt(Math.Abs(WindowW / SizeX)))
            RatioH = Math.Max(1, CInt(Math.Abs(WindowH / SizeY)))

            ' Uses the smaller ratio so the whole box stays in view; an 800×600 window and a
            ' 200×100 box give 4 and 6, so DrawScale is multiplied by 4.
            If RatioW < RatioH Then
                DrawScale = DrawScale * RatioW
            Else
                DrawScale = DrawScale * RatioH
            End If

            ' The origins are recomputed from the new scale and offsets before the redraw below.
            ResetOrigin()
        End If

        ' The flags are always cleared so the next MouseDown starts a new drag.
        Zooming = False
        MouseMoved = False
        DrawObject()
    End Sub

    '****************************************************************************************************
    '* Picturebox_MouseLeave: When the mouse leaves the picturebox view, move the mouse to the center   *
    '*              of the view. This is nessessary to keep the picturebox from scrolling with a 10 x 10 *
    '*              grid is used and allowing the origin to turn outside the picturebox.                *
    '*                                                                                                  *
    '* Created: 5/20/2011                                                                               *
    '****************************************************************************************************
    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxViewer.MouseLeave
        ' This only resets the stored pointer position to the centre of the picture box; the real
        ' cursor stays where it is.
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub

#End Region

End Class
