' Draws three standard views from layout values held elsewhere in the class: the component, the
' goal outlines and the assembly. The component view has side and bottom edge views, coloured
' terminations, an optional tab and lettered dimensions. The goal view has termination and tab
' outlines, pad-gap dimensions and a legend. The assembly view is a body outline with a corner
' marker. The pen field is shared by all three routines, and each swap of colour or width disposes
' the previous pen first. Each dimension is drawn by first setting StartW, StartH, the End fields,
' AlignTo, Offset and TextStr, then calling DrawDimensH or DrawDimensV, so every group of
' assignments must be complete before its call.
Imports System.Math

Partial Public Class QFN
    Inherits System.Windows.Forms.Form

    'Dimensioning variables..................................................................................
    'End of variables definitions............................................................................

    Public Sub DrawCompStd()
        'Dimension the component outline as a rectangle but...
        ' - the end terminations as grey rectangles at left and right edges
        Dim acBrush As New Drawing.SolidBrush(grComponentTermA) 'A-end termination color for outline
        ' The pen is a class-level field that the other routines here also replace, so any
        ' leftover instance is released before a new one is created.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grComponentLine)                           'Draw outline in line color
        Pn.Width = 10
        Dim i, RectH, RectW, TabLeadX, TabLeadY As Integer
        ' RectW is the right edge of the left-hand side view. The side body rectangle spans RectW
        ' - BodyZ + 15 to RectW.
        RectW = OriginCYVW - 400                                ' 400 = Half body width (200) + wall thickness (200)
        ' RectH is the top of the bottom edge view, placed 300 units below OriginCYVH + CYVH.
        RectH = OriginCYVH + CYVH + 300                         ' 300 = Pitch(half - 200) + wall thickness (100)
        ' The tab is centred on OriginW/OriginH, so its top-left corner is the origin minus half
        ' its size.
        TabLeadY = OriginH - HalfTabLeadH                       'Tab origin
        TabLeadX = OriginW - HalfTabLeadW
        Gr.DrawRectangle(Pn, RectW - BodyZ + 15, OriginBodyH, BodyZ - 15, BodyH)    ' Left body edge
        ' StartH and StartW are class fields used here as loop cursors and later overwritten as
        ' dimension inputs.
        StartH = OriginLead1AH                                                      ' Draw left ends     
        For i = 1 To PinCountH                    ' rectangle terminations
            ' With pullback the termination ends are 15-unit strips inside the outline's outer
            ' gap. Otherwise they are 45 wide, reaching 30 units into the side body rectangle.
            If CheckBoxPullback.Checked = True Then     'Check if rectangle or full width terminations
                Gr.FillRectangle(acBrush, CSng(RectW - BodyZ), StartH, CSng(15), TermW)
            Else
                Gr.FillRectangle(acBrush, CSng(RectW - BodyZ), StartH, CSng(45), TermW)
            End If
            ' Each row moves down by drawPitch. For example, 3 pins at a pitch of 500 start at
            ' OriginLead1AH, +500 and +1000.
            StartH = StartH + drawPitch
        Next
        Pn.Dispose()
        Pn = New Pen(grComponentTermA)          'Add indicator lines on terminations
        Pn.Width = 15
        ' Indicator lines sit 5 units into the strip with a 15-wide pen. With pullback they mark
        ' only the TermT span of the first and last leads. Otherwise each runs from a lead's inner
        ' end out 5 units past the body edge.
        StartW = RectW - BodyZ + 5
        If CheckBoxPullback.Checked = True Then
            Gr.DrawLine(Pn, StartW, OriginLead1BH, StartW, OriginLead1BH + TermT)
            Gr.DrawLine(Pn, StartW, OriginLeadnBH, StartW, OriginLeadnBH + TermT)
        Else
            Gr.DrawLine(Pn, StartW, OriginBodyH - 5, StartW, OriginLeadnBH + TermT)
            Gr.DrawLine(Pn, StartW, OriginLead1BH, StartW, OriginBodyH + BodyH + 5)
        End If
        Pn.Dispose()
        Pn = New Pen(grComponentLine)           'Draw bottom body edge
        Pn.Width = 10
        ' The bottom edge view is BodyZ - 15 tall, leaving a 15-unit strip below it, ending at
        ' RectH + BodyZ, for the termination ends.
        Gr.DrawRectangle(Pn, OriginBodyW, RectH, BodyW, BodyZ - 15)
        '
        StartW = OriginLead1BW                  'Draw bottom ends
        ' StartH is the outer edge of the bottom edge view. The termination fills are drawn upward
        ' from it.
        StartH = RectH + BodyZ
        For i = 1 To PinCountW    ' rectangle terminations
            If CheckBoxPullback.Checked = True Then
                Gr.FillRectangle(acBrush, StartW, StartH - 15, CSng(TermW), 15)
            Else
                Gr.FillRectangle(acBrush, StartW, StartH - 45, CSng(TermW), 45)
            End If
            StartW = StartW + drawPitch
        Next
        Pn.Dispose()
        Pn = New Pen(grComponentTermA)          'Add indicator lines on terminations
        Pn.Width = 15
        If CheckBoxPullback.Checked = True Then
            ' Horizontal indicator lines run 5 units above the outer edge, mirroring the side
            ' view's vertical ones.
            Gr.DrawLine(Pn, OriginLead1AW, StartH - 5, OriginLead1AW + TermT, StartH - 5)
            Gr.DrawLine(Pn, OriginLeadnAW, RectH + BodyZ - 5, OriginLeadnAW + TermT, StartH - 5)
        Else
            Gr.DrawLine(Pn, OriginBodyW - 5, StartH - 5, OriginLead1AW + TermT, StartH - 5)
            Gr.DrawLine(Pn, OriginLeadnAW, StartH - 5, OriginBodyW + BodyW + 5, StartH - 5)
        End If
        Pn.Dispose()
        Pn = New Pen(grComponentLine)           'Draw body outline
        Pn.Width = 10
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyW, BodyH)
        ' An 80-unit circle inset 30 units from the body's top-left corner marks that corner.
        Gr.DrawEllipse(Pn, OriginBodyW + 30, OriginBodyH + 30, 80, 80)
        'Now place the terminations
        acBrush.Dispose()
        ' Top-view terminations use the second termination colour, so the first brush is disposed
        ' and replaced.
        acBrush = New Drawing.SolidBrush(grComponentTermB)      'B-end termination color for outline
        StartW = OriginLead1BW                                  'Draw bottom ends
        For i = 1 To PinCountW                                  ' rectangle terminations
            If CheckBoxPullback.Checked = True Then             'Check if rectangle or full width terminations
                Gr.FillRectangle(acBrush, StartW, OriginLeadnBH, TermW, TermT)
                Gr.FillRectangle(acBrush, StartW, OriginLead1BH, TermW, TermT)
            Else
                ' A rounded lead is a TermW-diameter circle plus a rectangle starting HalfTermW
                ' in, of length TermT - HalfTermW. For example, TermW 250 and TermT 400 give a 250
                ' circle and a rectangle from 125 to 400, so the total length is still TermT.
                Gr.FillEllipse(acBrush, StartW, OriginLead1BH, TermW, TermW)
                Gr.FillRectangle(acBrush, StartW, OriginLead1BH + HalfTermW, TermW, TermT - HalfTermW)
                ' The opposite row is mirrored: its circle sits at the far end of the TermT span,
                ' so the rounded ends of the two rows face each other.
                Gr.FillEllipse(acBrush, StartW, OriginLeadnBH + TermT - TermW, TermW, TermW)
                Gr.FillRectangle(acBrush, StartW, OriginLeadnBH, TermW, TermT - HalfTermW)
            End If
            StartW = StartW + drawPitch
        Next
        StartH = OriginLead1AH
        For i = 1 To PinCountH                                  'Draw left ends..............................................
            If CheckBoxPullback.Checked = True Then             'Check if rectangle or full width terminations
                ' The left and right columns swap the axes: TermT runs horizontally and TermW
                ' vertically.
                Gr.FillRectangle(acBrush, OriginLead1AW, StartH, TermT, TermW)
                Gr.FillRectangle(acBrush, OriginLeadnAW, StartH, TermT, TermW)
            Else
                ' The left lead's circle sits at its right end and the right lead's at its left
                ' end, so the rounded ends point toward the body centre.
                Gr.FillEllipse(acBrush, OriginLead1AW + TermT - TermW, StartH, TermW, TermW)
                Gr.FillRectangle(acBrush, OriginLead1AW, StartH, TermT - HalfTermW, TermW)
                Gr.FillEllipse(acBrush, OriginLeadnAW, StartH, TermW, TermW)
                Gr.FillRectangle(acBrush, OriginLeadnAW + HalfTermW, StartH, TermT - HalfTermW, TermW)
            End If
            StartH = StartH + drawPitch
        Next
        If CheckBoxTab.Checked = True Then
            Dim ii, jj, Xa, Ya, counter As Integer
            ' If both tab sizes are non-zero, a filled tab is drawn. If either is zero, a dashed
            ' outline is drawn instead, sized from 80% of each lead span less two termination
            ' lengths. Both branches set Xa, Ya, jj and ii, which the W2/T2 dimensions use.
            If (TabLeadW <> 0 And TabLeadH <> 0) Then               'Filled Tab and leads
                Gr.FillRectangle(acBrush, TabLeadX, TabLeadY, TabLeadW, TabLeadH)
                jj = TabLeadW
                ii = TabLeadH
                Xa = TabLeadX
                Ya = TabLeadY
            Else
                ' For example, LeadSpanW 5000 and TermT 400 give jj = 4000 - 800 = 3200 and Xa =
                ' OriginW - 1600; the Integer assignment rounds fractional results.
                jj = 0.8 * LeadSpanW - 2 * TermT    'Hatched termination
                ii = 0.8 * LeadSpanH - 2 * TermT
                Xa = OriginW - CInt(jj / 2)     'Use factory drawing
                Ya = OriginH - CInt(ii / 2)
                ' The dashed outline reuses the 10-wide body-outline pen set above. Each side
                ' starts with an 80-unit dash centred on the origin.
                Gr.DrawLine(Pn, Xa, OriginH + 40, Xa, OriginH - 40)
                Gr.DrawLine(Pn, Xa + jj, OriginH + 40, Xa + jj, OriginH - 40)
                counter = 120
                ' Dashes are 80 long on a 160 step, starting 120 from the centre. For ii = 1000
                ' (half 500), the loop draws 120–200 and 280–360 and stops at counter 440, because
                ' 440 is not below 300.
                Do While counter < ii / 2 - 200
                    Gr.DrawLine(Pn, Xa, OriginH - counter, Xa, OriginH - counter - 80)
                    Gr.DrawLine(Pn, Xa, OriginH + counter, Xa, OriginH + counter + 80)
                    Gr.DrawLine(Pn, Xa + jj, OriginH - counter, Xa + jj, OriginH - counter - 80)
                    Gr.DrawLine(Pn, Xa + jj, OriginH + counter, Xa + jj, OriginH + counter + 80)
                    counter = counter + 160
                Loop
                ' A final shorter dash runs from the last counter to the corner. For ii = 1000
                ' this is 440 to 500. It is skipped when counter has already reached half the
                ' height.
                If counter < ii / 2 Then
                    Gr.DrawLine(Pn, Xa, OriginH - counter, Xa, Ya)
                    Gr.DrawLine(Pn, Xa, OriginH + counter, Xa, Ya + ii)
                    Gr.DrawLine(Pn, Xa + jj, OriginH - counter, Xa + jj, Ya)
                    Gr.DrawLine(Pn, Xa + jj, OriginH + counter, Xa + jj, Ya + ii)
                End If
                ' The horizontal edges follow the same pattern, using jj in place of ii.
                Gr.DrawLine(Pn, OriginW - 40, Ya, OriginW + 40, Ya)
                Gr.DrawLine(Pn, OriginW - 40, Ya + ii, OriginW + 40, Ya + ii)
                counter = 120
                Do While counter < jj / 2 - 200
                    Gr.DrawLine(Pn, OriginW - counter, Ya, OriginW - counter - 80, Ya)
                    Gr.DrawLine(Pn, OriginW + counter, Ya, OriginW + counter + 80, Ya)
                    Gr.DrawLine(Pn, OriginW - counter, Ya + ii, OriginW - counter - 80, Ya + ii)
                    Gr.DrawLine(Pn, OriginW + counter, Ya + ii, OriginW + counter + 80, Ya + ii)

                    counter = counter + 160
                Loop
                If counter < jj / 2 Then
                    Gr.DrawLine(Pn, OriginW - counter, Ya, Xa, Ya)
                    Gr.DrawLine(Pn, OriginW + counter, Ya, Xa + jj, Ya)
                    Gr.DrawLine(Pn, OriginW - counter, Ya + ii, Xa, Ya + ii)
                    Gr.DrawLine(Pn, OriginW + counter, Ya + ii, Xa + jj, Ya + ii)
                End If
            End If
            ' W2 spans the tab width below it, and T2 spans its height to the right. Both use
            ' whichever tab size was chosen above.
            If DrawDimens = True And ComponentIsTop = True Then
                StartW = Xa
                StartH = Ya + ii + 20 'Offset of (point end of arrow and text)
                EndWFit = Xa + jj
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYVH + CYVH + 60
                TextStr = "W2"
                Call DrawDimensH()
                StartW = Xa + jj + 20
                StartH = Ya
                EndWFit = StartW
                EndHFit = Ya + ii
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYVW + 60
                Offset = 1                  'Right margin = 1, left margin = 0
                TextStr = "T2"
                Call DrawDimensV()
            End If
        End If
        '
        If DrawDimens = True And ComponentIsTop = True Then
            ' A, the body width, is measured from right to left, with its line placed 60 units
            ' above the bottom edge view.
            StartW = OriginBodyW + BodyW
            StartH = RectH - 20 'Offset of (point end of arrow and text)
            EndWFit = OriginBodyW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = RectH - 60
            TextStr = "A"
            Call DrawDimensH()
            ' B, the body height, runs from the body's bottom (OriginH + HalfBodyH) to its top,
            ' beside the side view's right edge.
            StartW = RectW + 20
            StartH = OriginH + HalfBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40
            AlignTo = RectW + 60
            Offset = 1                  'Right margin = 1, left margin = 0
            TextStr = "B"
            Call DrawDimensV()
            '
            StartW = RectW
            StartH = OriginBodyH - 20 'Offset of (point end of arrow and text)
            EndWFit = RectW - BodyZ
            EndWExtend = EndWFit - 40
            EndHFit = OriginLeadnBH - 20
            AlignTo = OriginBodyH - 60
            TextStr = "H"
            DrawDimensH()
            ' W1 measures the termination width of the last left-column lead, to the left of the
            ' side view.
            StartW = RectW - BodyZ - 20
            StartH = OriginLeadnAH
            EndWFit = StartW
            EndHFit = OriginLeadnAH + TermW
            EndHExtend = EndHFit + 40
            AlignTo = RectW - BodyZ - 60
            Offset = 0                  'Right margin = 1, left margin = 0
            TextStr = "W1"
            Call DrawDimensV()
            ' 
            StartW = OriginLead1BW - 20 'Pitch
            StartH = OriginLead1BH  'Lead 1 centre
            EndWFit = StartW
            EndHFit = OriginH + HalfLeadSpanH  'End point
            EndHExtend = EndHFit + 60
            AlignTo = OriginCYVW - 60  'Dimension line to draw on
            Offset = 0                  'Right margin = 1, left margin = 0
            TextStr = "T1"
            Call DrawDimensV()
            ' Pitch needs at least two leads. It is measured between the centres of the last lead
            ' and the one before it, for example from 1375 to 1875 when OriginLeadnBW is 1750,
            ' HalfTermW is 125 and drawPitch is 500.
            If PinCountW > 1 Then
                StartW = (OriginLeadnBW + HalfTermW) - drawPitch 'Pitch
                StartH = RectH + BodyZ + 20
                EndWFit = OriginLeadnBW + HalfTermW
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = RectH + BodyZ + 60
                TextStr = "P"
                Call DrawDimensH()
            End If
            ' The pullback dimension spans from the first left lead's outer end to the body edge,
            ' below the bottom edge view.
            If CheckBoxPullback.Checked = True Then
                StartW = OriginLead1AW
                StartH = RectH + BodyZ + 20 'Offset of (point end of arrow and text)
                EndWFit = OriginBodyW
                EndWExtend = EndWFit - 40
                EndHFit = RectH + BodyZ
                AlignTo = RectH + BodyZ + 60
                TextStr = "PULLBACK"
                Call DrawDimensH()
            End If

            ' S1 spans the inner ends of the left and right leads, from OriginLead1AW + TermT to
            ' OriginLeadnAW. With rectangular terminations the start is lifted 20 units.
            StartW = OriginLead1AW + TermT 'Pitch
            If RadioButtonRect.Checked = True Then
                StartH = OriginLead1AH - 20  'Lead 1 centre  
            Else
                StartH = OriginLead1AH  'Lead 1 centre
            End If
            EndWFit = OriginLeadnAW
            EndWExtend = EndWFit + TermT + 40
            EndHFit = StartH  'End point
            AlignTo = OriginCYVH - 60  'Dimension line to draw on
            TextStr = "S1"
            Call DrawDimensH()
            '
            If RadioButtonRect.Checked = True Then
                StartW = OriginLead1BW - 20 'Pitch
            Else
                StartW = OriginLead1BW 'Pitch
            End If
            StartH = OriginLead1BH  'Lead 1 centre
            EndWFit = StartW
            EndHFit = OriginLeadnBH + TermT  'End point
            EndHExtend = OriginLeadnBH - 60
            AlignTo = OriginCYVW - 60  'Dimension line to draw on
            Offset = 0                 'Right margin = 1, left margin = 0
            TextStr = "S2"
            DrawDimensV()
        End If
        acBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Outlines the terminations and tab with 1-unit lines, then adds the G/Z pad dimensions and a
    ''' legend when the goal view is on top.
    ''' </summary>
    Public Sub DrawGoalsStd()
        ' Draw goals for QFN            ........................................
        Dim TabW, TabH, XPos, YPos As Integer
        Dim ScOriginW, ScOriginH, ScOriginBodyW, ScOriginBodyH, ScBodyW, ScBodyH As Integer
        Dim ScHalfLeadSpanH, ScHalfLeadSpanW, ScOriginLeadnBH, ScOriginLeadnAW As Integer
        Dim ScTermW, ScTermT, ScHalfTermW As Integer
        Dim i, TabLeadY, TabLeadX As Integer
        Dim pt(), poly() As Drawing.Point
        Dim fClear As SizeF
        ' Shrinking the transform while multiplying every coordinate by DrawScale keeps positions
        ' unchanged but makes the 1-unit pen finer. With DrawScale 10, a point at 500 becomes 5000
        ' and lands back at 500, while the pen is 0.1 units wide.
        Gr.ScaleTransform(1.0F / DrawScale, 1.0F / DrawScale)     'Need to set scale factor for line width
        ScOriginW = CInt(OriginW * DrawScale)          'Scale origin to match drawing
        ScOriginH = CInt(OriginH * DrawScale)
        ScOriginBodyW = CInt(OriginBodyW * DrawScale)
        ScOriginBodyH = CInt(OriginBodyH * DrawScale)
        ScBodyW = CInt(BodyW * DrawScale)
        ScBodyH = CInt(BodyH * DrawScale)
        '
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)                            'Pen should be set to 1.0 for accuracy
        Pn.Width = 1

        Gr.DrawRectangle(Pn, ScOriginBodyW, ScOriginBodyH, ScBodyW, ScBodyH) 'Draw body rectangle

        'Now set termination and pad sizes
        XPos = CInt(OriginLead1BW * DrawScale)
        ScHalfLeadSpanH = CInt(HalfLeadSpanH * DrawScale)
        ScOriginLeadnBH = CInt(OriginLeadnBH * DrawScale)
        ScTermW = CInt(TermW * DrawScale)
        ScTermT = CInt(TermT * DrawScale)
        YPos = CInt(OriginLead1BH * DrawScale)
        ScHalfTermW = CInt(HalfTermW * DrawScale)
        'Now draw bottom terminations
        StartW = XPos
        ' StartH is the outer edge of the bottom row, OriginH + HalfLeadSpanH, in scaled units.
        StartH = ScOriginH + ScHalfLeadSpanH
        For i = 1 To PinCountW      '.........................................
            If CheckBoxPullback.Checked = True Then
                Gr.DrawRectangle(Pn, StartW, ScOriginLeadnBH, ScTermW, ScTermT) 'Lead n
                Gr.DrawRectangle(Pn, StartW, YPos, ScTermW, ScTermT) 'Lead 1
            Else
                ' Each rounded lead is an open three-sided polyline closed by a half-circle arc.
                ' The straight end sits on the outer edge.
                ReDim poly(3)
                poly(0) = New Drawing.Point(CInt(StartW), CInt(StartH - ScTermT + ScHalfTermW))
                poly(1) = New Drawing.Point(CInt(StartW), CInt(StartH))
                poly(2) = New Drawing.Point(CInt(StartW + ScTermW), CInt(StartH))
                poly(3) = New Drawing.Point(CInt(StartW + ScTermW), CInt(StartH - ScTermT + ScHalfTermW))
                Gr.DrawLines(Pn, poly)      'Bottom left
                ' With y pointing downward, a sweep from 180 to 360 degrees draws the upper half
                ' of the circle, closing the inner end.
                Gr.DrawArc(Pn, StartW, ScOriginH + ScHalfLeadSpanH - ScTermT, ScTermW, ScTermW, 180, 180)
                'Top left
                poly(0) = New Drawing.Point(CInt(StartW), ScOriginLeadnBH + ScTermT - ScHalfTermW)
                poly(1) = New Drawing.Point(CInt(StartW), ScOriginLeadnBH)
                poly(2) = New Drawing.Point(CInt(StartW + ScTermW), ScOriginLeadnBH)
                poly(3) = New Drawing.Point(CInt(StartW + ScTermW), ScOriginLeadnBH + ScTermT - ScHalfTermW)
                Gr.DrawLines(Pn, poly)
                ' The 0 to 180 sweep draws the lower half, closing the opposite row's inner end.
                Gr.DrawArc(Pn, StartW, ScOriginLeadnBH + ScTermT - ScTermW, ScTermW, ScTermW, 0, 180)
            End If
            'Pitch setting
            StartW = StartW + CInt(drawPitch * DrawScale)               'Increment lead
        Next            '.........................................................
        'Now set termination parameters
        YPos = CInt(OriginLead1AH * DrawScale)
        ScHalfLeadSpanW = CInt(HalfLeadSpanW * DrawScale)
        XPos = CInt(OriginLead1AW * DrawScale)
        ScOriginLeadnAW = CInt(OriginLeadnAW * DrawScale)
        'Now draw left-hand terminations
        StartH = YPos
        ' StartW is the outer right edge, OriginW + HalfLeadSpanW, which the right-column outlines
        ' are built back from.
        StartW = ScOriginW + ScHalfLeadSpanW
        For i = 1 To PinCountH          '......................................
            If CheckBoxPullback.Checked = True Then            '.........................
                Gr.DrawRectangle(Pn, XPos, StartH, ScTermT, ScTermW)
                Gr.DrawRectangle(Pn, ScOriginLeadnAW, StartH, ScTermT, ScTermW)
            Else                    '..............................
                'Bottom lead
                poly(0) = New Drawing.Point(XPos + ScTermT - ScHalfTermW, CInt(StartH))
                poly(1) = New Drawing.Point(XPos, CInt(StartH))
                poly(2) = New Drawing.Point(XPos, CInt(StartH + ScTermW))
                poly(3) = New Drawing.Point(XPos + ScTermT - ScHalfTermW, CInt(StartH + ScTermW))
                Gr.DrawLines(Pn, poly)
                ' A sweep from 270 through 0 to 90 degrees draws the right half, rounding the left
                ' lead's inner end.
                Gr.DrawArc(Pn, XPos + ScTermT - ScTermW, StartH, ScTermW, ScTermW, 270, 180)
                'Top lead
                poly(0) = New Drawing.Point(CInt(StartW - ScTermT + ScHalfTermW), CInt(StartH))
                poly(1) = New Drawing.Point(CInt(StartW), CInt(StartH))
                poly(2) = New Drawing.Point(CInt(StartW), CInt(StartH + ScTermW))
                poly(3) = New Drawing.Point(CInt(StartW - ScTermT + ScHalfTermW), CInt(StartH + ScTermW))
                Gr.DrawLines(Pn, poly)
                ' A sweep from 90 to 270 degrees draws the left half, rounding the right lead's
                ' inner end.
                Gr.DrawArc(Pn, StartW - ScTermT, StartH, ScTermW, ScTermW, 90, 180)
            End If
            ' The scaled pitch is rounded once and added per lead, so the rounding error
            ' accumulates across the row.
            StartH = StartH + CInt(drawPitch * DrawScale)               'Increment lead
        Next      '..................................................................
        '----Now draw tab-------------
        If CheckBoxTab.Checked = True Then
            If CheckBoxTab.Checked = True Then
                TabLeadX = CInt((OriginW - HalfTabLeadW) * DrawScale)
                TabLeadY = CInt((OriginH - HalfTabLeadH) * DrawScale)
                TabW = CInt(TabLeadW * DrawScale)
                TabH = CInt(TabLeadH * DrawScale)
                Gr.DrawRectangle(Pn, TabLeadX, TabLeadY, TabW, TabH) 'Tab with leads
            End If
        End If
        ' ScaleTransform combines with the current transform, so this undoes the earlier shrink.
        ' It must come after all scaled outlines and before the dimensions, which use unscaled
        ' coordinates.
        Gr.ScaleTransform(DrawScale, DrawScale)     'Reset scale factor after line drawing


        '----Dimensioning goals from here.........................................
        If DrawDimens = True And GoalIsTop = True Then
            Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            ' The shared font is disposed before being replaced, as with the pen.
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TxtBr As New Drawing.SolidBrush(grText)
            ' G2 spans the inner pad edges, HalfPadY inside ±HalfCW, so its length is 2*HalfCW -
            ' 2*HalfPadY.
            StartW = OriginPad1BW - 20  'Pitch
            StartH = OriginH - HalfCW + HalfPadY  'Lead 1 centre
            EndWFit = StartW
            EndHFit = OriginH + HalfCW - HalfPadY  'End point
            EndHExtend = OriginCYVH + CYVH + 40
            AlignTo = OriginCYVW - 80  'Dimension line to draw on
            Offset = 0                 'Right margin = 1, left margin = 0
            TextStr = "G2"
            DrawDimensV()
            '
            StartW = OriginPadnAW
            StartH = OriginPad1AH - 20   'Lead 1 centre
            EndWFit = OriginPad1AW + PadY
            EndWExtend = OriginCYVW - 40
            EndHFit = StartH  'End point
            AlignTo = OriginCYVH - 60  'Dimension line to draw on
            TextStr = "G1"
            Call DrawDimensH()
            '
            StartW = OriginPad1BW - 10
            ' Z2 spans the outer pad edges at ±(HalfCW + HalfPadY). Its line is placed 100 units
            ' further out than G2 so the two don't overlap.
            StartH = OriginH - HalfCW - HalfPadY
            EndWFit = StartW
            EndHFit = OriginH + HalfCW + HalfPadY
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 180
            Offset = 0                 'Right margin = 1, left margin = 0
            TextStr = "Z2"
            DrawDimensV()
            '
            StartW = OriginPad1AW
            StartH = OriginPad1AH - 10
            EndWFit = OriginPadnAW + PadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 160
            TextStr = "Z1"
            Call DrawDimensH()
            '
            StartH = OriginCYVH + CYVH + 120
            StartW = OriginCYVW - 400 - BodyZ
            If PinCountW > 1 Then
                Gr.DrawString("GX = Side Pad to Pad", TextFont, TxtBr, StartW, StartH)
                StartH = StartH + 80
            End If
            ' The GY entry is left out when its text box shows "N/A".
            If txtGYmin.Text <> "N/A" Then
                Gr.DrawString("GY = Corner Pad to Pad", TextFont, TxtBr, StartW, StartH)
                StartH = StartH + 80
            End If
            If CheckBoxTab.Checked = True Then
                Gr.DrawString("G = Pad to Tab", TextFont, TxtBr, StartW, StartH)
            End If
            If CheckBoxPullback.Checked = True Then
                ReDim pt(2)
                ' With pullback, the last left pad is boxed 5 units outside its edges, and a
                ' leader runs down to 60 units below the view and then 40 units left.
                Gr.DrawRectangle(Pn, OriginPadnAW - 5, OriginPadnAH - 5, PadY + 10, PadX + 10)
                StartW = OriginPadnAW + PadY + 5
                StartH = OriginPadnAH + PadX + 5
                pt(0) = New Drawing.Point(CInt(StartW), CInt(StartH))
                pt(1) = New Drawing.Point(CInt(StartW), OriginCYVH + CYVH + 60)
                pt(2) = New Drawing.Point(CInt(StartW - 40), OriginCYVH + CYVH + 60)
                Gr.DrawLines(Pn, pt)
                TextStr = "PERIPHERY"
                fClear = Gr.MeasureString(TextStr, TextFont)
                ' The measured text width is rounded to an Integer so the label can end 60 units
                ' left of the leader's bend.
                Dim sLength As Integer = fClear.Width
                Gr.DrawString(TextStr, TextFont, TxtBr, (StartW - sLength - 60), OriginCYVH + CYVH + 20)
            Else
                ReDim pt(2)
                ' Without pullback, three leaders run from the last bottom pad to labels right of
                ' the view: TOE at 20 beyond the outer edge, HEEL at the inner end TermT in, and
                ' SIDE at mid-length.
                pt(0) = New Drawing.Point(OriginPadnBW + HalfPadX, OriginH + HalfLeadSpanH + 20)
                pt(1) = New Drawing.Point(OriginPadnBW + HalfPadX + 90, OriginH + HalfLeadSpanH + 110)
                pt(2) = New Drawing.Point(OriginCYVW + CYVW + 40, OriginH + HalfLeadSpanH + 110)
                Gr.DrawLines(Pn, pt)
                Gr.DrawString("TOE", TextFont, TxtBr, OriginCYVW + CYVW + 60, OriginH + HalfLeadSpanH + 75)
                pt(0) = New Drawing.Point(OriginPadnBW + HalfPadX, OriginH + HalfLeadSpanH - TermT)
                pt(1) = New Drawing.Point(OriginPadnBW + HalfPadX + 90, OriginH + HalfLeadSpanH - TermT - 90)
                pt(2) = New Drawing.Point(OriginCYVW + CYVW + 40, OriginH + HalfLeadSpanH - TermT - 90)
                Gr.DrawLines(Pn, pt)
                Gr.DrawString("HEEL", TextFont, TxtBr, OriginCYVW + CYVW + 60, OriginH + HalfLeadSpanH - TermT - 120)
                Gr.DrawLine(Pn, OriginPadnBW + PadX + 10, OriginH + HalfLeadSpanH - HalfTermT, OriginCYVW + CYVW + 40, OriginH + HalfLeadSpanH - HalfTermT)
                Gr.DrawString("SIDE", TextFont, TxtBr, OriginCYVW + CYVW + 60, OriginH + HalfLeadSpanH - HalfTermT - 35)
            End If
            TxtBr.Dispose()
        End If 'as above
    End Sub
    ''' <summary>
    ''' Draws the assembly outline with a filled corner triangle, and adds the overall Amax/Bmax
    ''' dimensions when the assembly view is on top.
    ''' </summary>
    Public Sub DrawAsyStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grAssembly)        'Draw assembly outline
        Pn.Width = 20
        Dim grBrush As New SolidBrush(grAssembly)
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyW, BodyH)
        ' The marker is a right triangle with 60-unit legs in the body's top-left corner.
        Dim apex(2) As Drawing.Point    'Draw indicator on first terminal, top left
        apex(0) = New Point(OriginBodyW, OriginBodyH)
        apex(1) = New Point(OriginBodyW + 60, OriginBodyH)
        apex(2) = New Point(OriginBodyW, OriginBodyH + 60)
        Gr.FillPolygon(grBrush, apex)
        grBrush.Dispose()
        '.Draw dimensions mainly for information
        If DrawDimens = True And AssemblyIsTop = True Then
            ' Amax spans the body width below the view, and Bmax spans its height 130 units left
            ' of OriginCYVW.
            StartW = OriginBodyW + BodyW
            StartH = OriginBodyH + BodyH + 20 'Offset of (point end of arrow and text)
            EndWFit = OriginBodyW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "Amax"
            Call DrawDimensH()
            StartW = OriginBodyW - 20
            StartH = OriginBodyH + BodyH  'Lead 1 centre origin is left end
            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 130  'Dimension line to draw on
            Offset = 0                 'Right margin = 1, left margin = 0
            TextStr = "Bmax"
            Call DrawDimensV()
        End If
    End Sub
End Class
