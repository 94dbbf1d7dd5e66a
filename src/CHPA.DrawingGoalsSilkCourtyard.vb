' Draws the layers of a chip-package footprint onto the shared Graphics `Gr`: land-pattern goal
' outlines, assembly body and pads, silkscreen with a pin-1 dot, and the courtyard with an origin
' cross. Each routine creates its own `Pen` in the shared field `Pn`, draws, and disposes it
' before returning. All routines reuse the shared fields `StartW`, `StartH`, `EndWFit`,
' `EndWExtend`, `EndHFit`, `EndHExtend`, `AlignTo`, `Offset` and `TextStr` as scratch coordinates,
' which are filled in just before each `DrawDimensH` or `DrawDimensV` call. Sizes come from form
' fields and from `ModuleCHPACalc.CHPACalc`, in drawing units where 100 units equal one unit of
' the calculated pad locations. Only `DrawGoalsX` temporarily undoes the scale transform so that
' it can draw one-pixel outlines.
Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"

    'Setup and run

    'Courtyard Parameters

#End Region

#Region "DRAW GOALS"

    ''' <summary>
    ''' Traces the goal outlines for the two end pads and every middle pad of one row pair, as
    ''' bracket-shaped polylines plus a thin rectangle per pad. It works in device units: every size
    ''' is multiplied by `DrawScale` while the transform is divided by it, so positions stay put but
    ''' the 1-width pen is not widened by the scale.
    ''' </summary>
    Public Sub DrawGoalsX()
        Pn = New Pen(grGoal)
        Pn.Width = 1
        Dim Brush As New SolidBrush(grGoal)

        ' Must come before any drawing here and is undone just before the dimension block, which
        ' uses unscaled values.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale) 'Disable any scaling

        'CYV
        Dim Step1, Step2, BodyH, LeadW, LeadSpace, LeadLength, LeadT, LeadI, LeadK, GoalWidth As Integer
        Dim StepDiff, HalfW, LeadnA, LeadH As Integer
        ' Assigning the scaled products to Integer rounds any fraction, so outlines can land a
        ' pixel off. For example, `LeadT` = 0.6 × 33 × 1 = 19.8 becomes 20.
        GoalWidth = OriginW * DrawScale

        Step1 = TermW2 * DrawScale
        Step2 = TermW * DrawScale
        LeadT = 0.6 * TermT * DrawScale

        BodyH = OriginBodyW * DrawScale
        LeadW = LeadSpanW * DrawScale
        LeadLength = OriginLead1AH * DrawScale
        LeadK = drawPitch * DrawScale
        LeadSpace = OriginBodyH * DrawScale
        LeadI = TermT * DrawScale
        HalfW = HalfLeadW * DrawScale
        LeadnA = OriginLeadnAH * DrawScale
        LeadH = LeadSpanH * DrawScale

        ' `StepDiff` shifts the end pads so that the taller end pad (`Step1`) overlaps the
        ' middle-pad height (`Step2`). With only two pads per side, the shift applies only when
        ' `W2nom` exceeds 0.66 × `Pitch`; for example, pitch 0.5 and `W2nom` 0.4 (0.4 > 0.33)
        ' gives `StepDiff = Step1 - Step2`. Every other pin count always shifts.
        If ModuleCHPACalc.CHPACalc.PinsB = 2 Then
            If ModuleCHPACalc.CHPACalc.W2nom > 0.66 * ModuleCHPACalc.CHPACalc.Pitch Then
                StepDiff = Step1 - Step2
            Else
                StepDiff = 0
            End If
        Else
            StepDiff = Step1 - Step2
        End If

        'DRAW
        Dim Pt(7) As Point

        ' `StartW` is the far side of the lead span, and `StartH` begins at the top of the first
        ' middle pad, one pitch below the end pad.
        StartW = BodyH + LeadW
        StartH = LeadLength + LeadK

        'L SHAPE
        Pt(0) = New Point(BodyH + LeadT, StartH)
        ' The eight points run from the first middle pad up to the end pad's lower edge, out to
        ' the body edge, up to `LeadSpace`, across, and back down the other side. That gives seven
        ' segments enclosing the top end of the row.
        StartH = LeadLength - StepDiff + Step1
        Pt(1) = New Point(BodyH + LeadT, StartH)
        Pt(2) = New Point(BodyH, StartH)
        Pt(3) = New Point(BodyH, LeadSpace)
        Pt(4) = New Point(StartW, LeadSpace)
        Pt(5) = New Point(StartW, StartH)
        Pt(6) = New Point(StartW - LeadT, StartH)
        StartH = LeadLength + LeadK
        Pt(7) = New Point(StartW - LeadT, StartH)
        Gr.DrawLines(Pn, Pt)
        ' With `Step1` = 40, `Step2` = 30 and `LeadLength` = 100, `StepDiff` is 10, so the pad
        ' spans 90 to 130, matching the bracket corner drawn at 130.
        StartH = LeadLength - StepDiff 'REPOSITION PAD
        Gr.DrawRectangle(Pn, BodyH, StartH, LeadI, Step1) 'TOP LEFT RECTANGLE
        ' Places the right rectangle so that its outer edge ends at `GoalWidth + HalfW`.
        StartW = GoalWidth + HalfW - LeadI
        Gr.DrawRectangle(Pn, StartW, StartH, LeadI, Step1) 'RIGHT RECTANGLE

        '2ND L SHAPE
        StartW = BodyH + LeadW
        ' Mirrors the first bracket at the bottom end. It starts at the lower edge of the last
        ' middle pad (`LeadnA - LeadK + Step2`), and the end pad starts at `LeadnA` without any
        ' `StepDiff` shift.
        StartH = LeadnA - LeadK + Step2
        Pt(0) = New Point(BodyH + LeadT, StartH)
        StartH = LeadnA
        Pt(1) = New Point(BodyH + LeadT, StartH)
        Pt(2) = New Point(BodyH, StartH)
        Pt(3) = New Point(BodyH, LeadSpace + LeadH)
        Pt(4) = New Point(StartW, LeadSpace + LeadH)
        Pt(5) = New Point(StartW, StartH)
        Pt(6) = New Point(StartW - LeadT, StartH)
        StartH = LeadnA - LeadK + Step2
        Pt(7) = New Point(StartW - LeadT, StartH)
        Gr.DrawLines(Pn, Pt)
        StartH = LeadnA
        Gr.DrawRectangle(Pn, BodyH, StartH, LeadI, Step1) 'BOTTOM LEFT RECTANGLE
        StartW = GoalWidth + HalfW - LeadI
        Gr.DrawRectangle(Pn, StartW, StartH, LeadI, Step1) 'BOTTOM RIGHT RECTANGLE

        'MIDDLE SECTIONS
        Dim Middle As Integer

        ' Counts the middle pads per side between the two end pads. With two or fewer pins the
        ' block and the loop draw nothing.
        Middle = ModuleCHPACalc.CHPACalc.PinsB - 2 '4 PINS USED UP
        If Middle > 0 Then
            ' The first middle pad is drawn here as an open three-segment bracket, so it is taken
            ' off the count the loop handles.
            Middle -= 1
            'LEFT SIDE L SHAPE
            ReDim Pt(3)
            StartW = BodyH + LeadW
            StartH = LeadLength + LeadK
            Pt(0) = New Point(BodyH + LeadT, StartH)
            Pt(1) = New Point(BodyH, StartH)
            Pt(2) = New Point(BodyH, StartH + Step2)
            Pt(3) = New Point(BodyH + LeadT, StartH + Step2)
            Gr.DrawLines(Pn, Pt)
            Gr.DrawRectangle(Pn, BodyH, StartH, LeadI, Step2) 'TOP LEFT RECTANGLE

            'RIGHT SIDE L SHAPE
            Pt(0) = New Point(StartW - LeadT, StartH)
            Pt(1) = New Point(StartW, StartH)
            Pt(2) = New Point(StartW, StartH + Step2)
            Pt(3) = New Point(StartW - LeadT, StartH + Step2)
            Gr.DrawLines(Pn, Pt)
            Gr.DrawRectangle(Pn, StartW - LeadI, StartH, LeadI, Step2) 'TOP RIGHT RECTANGLE
        End If

        ' Moves `StartH` to the lower edge of the first middle pad, where the next connector line
        ' begins.
        StartH += Step2

        While Middle > 0

            ReDim Pt(4)
            StartW = BodyH + LeadW
            Pt(0) = New Point(BodyH + LeadT, StartH)
            ' `Rect` is the top of the next pad: the previous lower edge plus the pitch minus the
            ' pad height. With `StartH` = 130, `LeadK` = 50 and `Step2` = 30, the pad spans 150 to
            ' 180, the connector runs from 130 to 150, and `StartH` then advances to 180.
            Dim Rect As Integer = StartH + (LeadK - Step2)
            Pt(1) = New Point(BodyH + LeadT, Rect)
            Pt(2) = New Point(BodyH, Rect)
            Pt(3) = New Point(BodyH, Rect + Step2)
            Pt(4) = New Point(BodyH + LeadT, Rect + Step2)
            Gr.DrawLines(Pn, Pt)
            Gr.DrawRectangle(Pn, BodyH, Rect, LeadI, Step2) 'LEFT RECTANGLE

            Pt(0) = New Point(StartW - LeadT, StartH)
            Pt(1) = New Point(StartW - LeadT, Rect)
            Pt(2) = New Point(StartW, Rect)
            Pt(3) = New Point(StartW, Rect + Step2)
            Pt(4) = New Point(StartW - LeadT, Rect + Step2)
            Gr.DrawLines(Pn, Pt)
            Gr.DrawRectangle(Pn, StartW - LeadI, Rect, LeadI, Step2) 'RIGHT RECTANGLE

            Middle -= 1
            StartH += LeadK
        End While

        ' Restores the scale so that the dimension leaders below are drawn in ordinary drawing
        ' units.
        Gr.ScaleTransform(DrawScale, DrawScale) 'SET BACK TO SCALE

#Region "DIMENSIONS"

        ' `And` evaluates both flags. The goal pen is disposed here and `Pn` is replaced by a
        ' 5-wide text-colored pen, which the final `Pn.Dispose()` then releases.
        If DrawDimens And GoalIsTop Then
            Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            Dim TextBrush As New SolidBrush(grText)

            ' `TextFont` is a shared field, so the previous font is released before it is
            ' replaced.
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            ' The TOE leader runs level with the middle of the bottom end pad (`OriginLeadnAH +
            ' HalfTermW2`) out past the courtyard. SIDE angles up 40 units and HEEL angles down 70
            ' units, each ending at the same x position.
            StartH = OriginLeadnAH + HalfTermW2
            Gr.DrawLine(Pn, OriginW + HalfLeadSpanW + 10, StartH, OriginCYVW + CYVW + 40, StartH)
            Gr.DrawString("TOE", TextFont, TextBrush, OriginCYVW + CYVW + 60, StartH - 35)
            StartW = OriginW + HalfLeadSpanW - HalfTermT
            StartH = OriginLeadnAH
            ReDim Pt(2)
            Pt(0) = New Point(StartW, StartH - 10)
            Pt(1) = New Point(StartW + 40, StartH - 50)
            Pt(2) = New Point(OriginCYVW + CYVW + 40, StartH - 50)
            Gr.DrawLines(Pn, Pt)
            Gr.DrawString("SIDE", TextFont, TextBrush, OriginCYVW + CYVW + 60, StartH - 85)

            StartW = OriginW + HalfLeadSpanW - TermT - 10
            StartH = OriginLeadnAH + HalfTermW2
            Pt(0) = New Point(StartW, StartH)
            Pt(1) = New Point(StartW - 70, StartH + 70)
            Pt(2) = New Point(OriginCYVW + CYVW + 40, StartH + 70)
            Gr.DrawLines(Pn, Pt)
            Gr.DrawString("HEEL", TextFont, TextBrush, OriginCYVW + CYVW + 60, StartH + 35)

            ' G1 spans from the left pad edge to the right pad's outer edge, 20 units above the
            ' pads; Z1 reverses the start and end points and is aligned 100 units higher.
            StartW = OriginPadnAW
            StartH = OriginH - HalfLeadH - 20
            EndWFit = OriginPad1AW + PadY
            EndWExtend = OriginCYVW - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "G1"
            DrawDimensH()

            StartW = OriginPad1AW
            StartH = OriginH - HalfLeadH - 20
            EndWFit = OriginPadnAW + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 160
            TextStr = "Z1"
            DrawDimensH()

            StartW = OriginCYVW - 400 - BodyZ
            StartH = OriginCYVH + CYVH + 60
            Gr.DrawString("GX = Side Pad to Pad", TextFont, TextBrush, StartW, StartH)

            ' The GY note and the G2/Z2 dimensions appear only when `PinCountW` is positive. G2
            ' uses the inner pad edges (`HalfCH - HalfPadY`) and Z2 the outer ones; with `HalfCH`
            ' = 150 and `HalfPadY` = 30, G2 spans 240 and Z2 spans 360.
            If PinCountW > 0 Then
                StartH += 80
                Gr.DrawString("GY = Corner Pad to Pad", TextFont, TextBrush, StartW, StartH)

                StartW = OriginPad1BW - 20
                StartH = OriginH - HalfCH + HalfPadY
                EndWFit = StartW
                EndHFit = OriginH + HalfCH - HalfPadY
                EndHExtend = OriginCYVH + CYVH + 40
                AlignTo = OriginCYVW - 80
                Offset = 0
                TextStr = "G2"
                DrawDimensV()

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
            ' `TextBrush` exists only inside this block, so it is released here.
            TextBrush.Dispose()
        End If

#End Region

        Pn.Dispose()
        Brush.Dispose()
    End Sub

#End Region

#Region "DRAW ASSEMBLY"

    ''' <summary>
    ''' Draws the assembly body outline, the pads, a filled pin-1 triangle and, when enabled, the
    ''' `L1max`/`L2max` dimensions, all in the current scaled units.
    ''' </summary>
    Public Sub DrawAssy()

        'DRAW ASSEMBLY
        Dim a As Integer

        Pn = New Pen(grAssembly)
        Pn.Width = 20
        Dim Brush As New SolidBrush(grAssembly)
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, LeadSpanW, LeadSpanH)

        ' Pads are drawn only when the lead span is wider than 200 units.
        If LeadSpanW > 200 Then ' THIS IS TO DRAW THE PADS
            ' Pads are indexed from 1. Locations are multiplied by 100 and y is negated because
            ' screen y grows downward; a location of (0.75, 1.2) gives `OriginW + 75`, `OriginH -
            ' 120`.
            For a = 1 To ModuleCHPACalc.CHPACalc.PinsTotal
                StartW = OriginW + CInt(100 * ModuleCHPACalc.CHPACalc.PadLocation(0, a))
                StartH = OriginH + CInt(100 * -ModuleCHPACalc.CHPACalc.PadLocation(1, a))

                ' Each pad is a single stroke whose pen width gives one side and whose line length
                ' gives the other. Rotation 0 uses `PadX`/`PadY` horizontally, and any other
                ' rotation uses `PadX2`/`PadY2` vertically.
                If ModuleCHPACalc.CHPACalc.PadRotation(a) = 0 Then 'ONLY 2 PAD LENGTHS
                    Pn.Width = PadX
                    Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
                Else
                    Pn.Width = PadX2
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY2, StartW, StartH + HalfPadY2)
                End If
            Next
        End If

        'POLARITY TRIANGLE
        Dim Poly(2) As Point
        ' A right triangle with 60-unit legs sits in the body's top corner at lead 1.
        Poly(0) = New Point(OriginLead1AW, OriginBodyH)
        Poly(1) = New Point(OriginLead1AW + 60, OriginBodyH)
        Poly(2) = New Point(OriginLead1AW, OriginBodyH + 60)
        Gr.FillPolygon(Brush, Poly)

#Region "DIMENSIONS"

        'DRAW DIMENSIONS
        If DrawDimens And AssemblyIsTop Then
            ' `L1max` spans the full lead width 20 units below the body, and `L2max` spans the
            ' full height 20 units to its left.
            StartW = OriginW + HalfLeadSpanW
            StartH = OriginH + HalfLeadSpanH + 20
            EndWFit = OriginW - HalfLeadSpanW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "L1max"
            DrawDimensH()

            StartW = OriginW - HalfLeadSpanW - 20
            StartH = OriginH + HalfLeadSpanH
            EndWFit = StartW
            EndHFit = OriginH - HalfLeadSpanH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 130
            Offset = 0
            TextStr = "L2max"
            DrawDimensV()
        End If

#End Region

        Pn.Dispose()
        Brush.Dispose()
    End Sub

#End Region

#Region "DRAW SILKSCREEN"

    ''' <summary>
    ''' Draws the silkscreen outline chosen by `NumberOfSegments` (some shapes also need `DrawR1`),
    ''' the `R1`/`R2` dimensions, and then the post-assembly dot, which is drawn even when
    ''' `DrawSilk` is off.
    ''' </summary>
    Public Sub DrawSilkStd()

        Pn = New Pen(grSilk)
        Pn.Width = 20
        Dim Brush As New SolidBrush(grSilk)

        ' `OutsideD` is the distance from the origin to the outer edge of the end pads in a row.
        ' With pitch 50, 5 pins and `PadX` 30, it is (200 + 30) / 2 = 115.
        Dim OutsideD As Integer = (drawPitch * (ModuleCHPACalc.CHPACalc.PinsA - 1) + PadX) / 2

        'PAD 1 NOTCH
        If DrawSilk Then
            Dim DL1, DL2, DL3, DL4 As Point
            ' Eight segments form four corner brackets. Each runs from 20 units beyond the end of
            ' a pad column to the silk corner, then to 20 units beyond the outermost pad.
            If ModuleCHPACalc.CHPACalc.NumberOfSegments = 8 Then 'FULL PAD OUTLINE
                Dim Lines(2) As Point
                Lines(0) = New Point(OriginW - HalfSilkW, OriginPad1AH - 20)
                Lines(1) = New Point(OriginW - HalfSilkW, OriginH - HalfSilkH)
                Lines(2) = New Point(OriginW - OutsideD - 20, OriginH - HalfSilkH)
                Gr.DrawLines(Pn, Lines)
                Lines(0) = New Point(OriginW + HalfSilkW, OriginPad1AH - 20)
                Lines(1) = New Point(OriginW + HalfSilkW, OriginH - HalfSilkH)
                Lines(2) = New Point(OriginW + OutsideD + 20, OriginH - HalfSilkH)
                Gr.DrawLines(Pn, Lines)

                Lines(0) = New Point(OriginW - HalfSilkW, OriginPadnAH + PadX + 20)
                Lines(1) = New Point(OriginW - HalfSilkW, OriginH + HalfSilkH)
                Lines(2) = New Point(OriginW - OutsideD - 20, OriginH + HalfSilkH)
                Gr.DrawLines(Pn, Lines)
                Lines(0) = New Point(OriginW + HalfSilkW, OriginPadnAH + PadX + 20)
                Lines(1) = New Point(OriginW + HalfSilkW, OriginH + HalfSilkH)
                Lines(2) = New Point(OriginW + OutsideD + 20, OriginH + HalfSilkH)
                Gr.DrawLines(Pn, Lines)

            ElseIf ModuleCHPACalc.CHPACalc.NumberOfSegments = 6 And ModuleCHPACalc.CHPACalc.DrawR1 Then 'WIDER PACKAGES
                Dim Lines(3) As Point
                DL1 = New Point(OriginW - HalfSilkW, OriginPad1AH - 20)
                DL2 = New Point(OriginW - HalfSilkW, OriginH - HalfSilkH)
                DL3 = New Point(OriginW + HalfSilkW, OriginH - HalfSilkH)
                DL4 = New Point(OriginW + HalfSilkW, OriginPad1AH - 20)
                Lines = {DL1, DL2, DL3, DL4}
                Gr.DrawLines(Pn, Lines)
                DL1 = New Point(OriginW - HalfSilkW, OriginPadnAH + PadX + 20)
                DL2 = New Point(OriginW - HalfSilkW, OriginH + HalfSilkH)
                DL3 = New Point(OriginW + HalfSilkW, OriginH + HalfSilkH)
                DL4 = New Point(OriginW + HalfSilkW, OriginPadnAH + PadX + 20)
                Lines = {DL1, DL2, DL3, DL4}
                Gr.DrawLines(Pn, Lines)

            ElseIf ModuleCHPACalc.CHPACalc.NumberOfSegments = 4 Then 'NARROW PACKAGES

                ' Four short horizontal lines sit 30 units outside the top and bottom pads,
                ' running from beyond the outermost pad to the silk edge.
                StartW = OriginW - OutsideD - 30
                StartH = OriginPadnAH + PadX + 30
                Gr.DrawLine(Pn, StartW, OriginPad1AH - 30, OriginW - HalfSilkW, OriginPad1AH - 30)
                Gr.DrawLine(Pn, StartW, StartH, OriginW - HalfSilkW, StartH)
                StartW = OriginW + OutsideD + 30
                Gr.DrawLine(Pn, StartW, OriginPad1AH - 30, OriginW + HalfSilkW, OriginPad1AH - 30)
                Gr.DrawLine(Pn, StartW, StartH, OriginW + HalfSilkW, StartH)

            ElseIf ModuleCHPACalc.CHPACalc.NumberOfSegments = 2 And ModuleCHPACalc.CHPACalc.DrawR1 Then 'DUAL OR TALL WIDER PACKAGES
                ' Only the top and bottom edges of the silk outline are drawn.
                Gr.DrawLine(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, OriginW + HalfSilkW, OriginH - HalfSilkH)
                Gr.DrawLine(Pn, OriginW - HalfSilkW, OriginH + HalfSilkH, OriginW + HalfSilkW, OriginH + HalfSilkH)
            ElseIf ModuleCHPACalc.CHPACalc.NumberOfSegments = 1 Then 'DUAL NARROW PACKAGES
                ' A single vertical centre line.
                Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkH, OriginW, OriginH + HalfSilkH)
            Else
                ' Any other segment count draws the full `SilkW` × `SilkH` rectangle.
                Gr.DrawRectangle(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, SilkW, SilkH) 'ESSENTIALLY A LINE
            End If

#Region "DIMENSIONS"

            'DRAW DIMENSIONS
            If DrawDimens And SilkIsTop Then
                ' Nested inside `DrawSilk`, so silkscreen dimensions are never drawn without the
                ' outline. `R2` is the only vertical dimension here that passes `Offset = 1`.
                StartW = OriginW + HalfSilkW
                StartH = OriginH + HalfSilkH + 20
                EndWFit = OriginW - HalfSilkW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "R1"
                DrawDimensH()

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

#End Region

        End If

        'DOT
        Brush.Dispose()
        ' The 50-unit dot is centred on `PostAssyDotLocation`, scaled by 100 with y negated, which
        ' is why 25 is subtracted from both coordinates.
        Brush = New SolidBrush(grDot)
        StartW = OriginW + CInt(ModuleCHPACalc.CHPACalc.PostAssyDotLocation(0) * 100) - 25
        StartH = OriginH - CInt(ModuleCHPACalc.CHPACalc.PostAssyDotLocation(1) * 100) - 25
        Gr.FillEllipse(Brush, StartW, StartH, 50, 50)

        Brush.Dispose()
        Pn.Dispose()
    End Sub

#End Region

#Region "DRAW COURTYARD"

    ''' <summary>
    ''' Draws a 50-unit cross at the origin and the courtyard rectangle, then, when enabled, the
    ''' `V1` width and `V2` height dimensions taken from the courtyard edges.
    ''' </summary>
    Public Sub DrawCYStd()
        Pn = New Pen(grCourtyard)

        Pn.Width = 5
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)

        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYVW, CYVH)

#Region "DIMENSIONS"

        'DRAW DIMENSIONS
        If DrawDimens And CourtyardIsTop Then
            StartW = OriginCYVW + CYVW
            StartH = OriginCYVH - 20
            EndWFit = OriginCYVW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "V1"
            DrawDimensH()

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

#End Region

        Pn.Dispose()
    End Sub

#End Region

End Class
