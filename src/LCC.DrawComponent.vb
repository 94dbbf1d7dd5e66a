' Draws a standard component outline onto Gr with the shared pen Pn. The plan view has a pin-1
' circle, a chamfered polarity corner, terminals along both A rows and both B sides, and two side
' views built from BodyZ with filled terminals. All positions come from form-level origins,
' drawPitch, TermW, TermT and HalfTermW, and StartW/StartH act as a moving cursor that each loop
' advances by one pitch. When DrawDimens and ComponentIsTop are both true, each dimension loads
' the shared start, fit, extension, alignment and label fields and then calls DrawDimensH or
' DrawDimensV, so every group of assignments must come before its call.
Partial Public Class LCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gr, the origin fields, the pin counts, drawPitch, the terminal sizes and QuadCalc must
    ''' already be set. Each call creates its own terminal brush and replaces Pn with a new pen in
    ''' grComponentLine.
    ''' </summary>
    Sub DrawCompStd()
        Dim brush1 As SolidBrush = New SolidBrush(grComponentTerminal)
        Pn = New System.Drawing.Pen(grComponentLine)
        Pn.Width = 10             ' MILS (.253mm)

        ' The circle is 80 across and is offset by 40, its radius, so its centre sits on OriginW.
        ' When side A has an even count it sits half a pitch back, between the two middle pins.
        ' Any other Pin1Location places it near the body corner instead.
        If QuadCalc.Pin1Location = "T" Then
            If QuadCalc.SideAEven Then
                Gr.DrawEllipse(Pn, (OriginW - CInt(drawPitch / 2)) - 40, OriginBodyH + 80, 80, 80)
            Else
                Gr.DrawEllipse(Pn, OriginW - 40, OriginBodyH + 80, 80, 80)
            End If
        Else
            Gr.DrawEllipse(Pn, OriginBodyW + 50, OriginBodyH + 50, 80, 80)
        End If

        'Draw Polarity Lines

        Dim i As Integer

        ' MarkOffset first gives the 40-unit chamfer of the polarity corner. The A-side loop later
        ' reuses it as the middle-terminal extension.
        Dim MarkOffset As Integer = 40

        With Gr
            ' This runs along OriginBodyW from the first B lead to MarkOffset short of the corner,
            ' cuts diagonally to OriginBodyH, and continues to the first A terminal.
            .DrawLines(Pn, New Point() {New Point(OriginBodyW, OriginLead1AH),
              New Point(OriginBodyW, OriginBodyH + MarkOffset),
              New Point(OriginBodyW + MarkOffset, OriginBodyH),
              New Point(OriginLead1BW, OriginBodyH)})
            ' The opposite corner is drawn square, starting TermW past the last B lead so it
            ' clears that terminal.
            .DrawLines(Pn, New Point() {New Point(OriginBodyW, OriginLeadnAH + TermW),
              New Point(OriginBodyW, OriginH + HalfLeadSpanH),
              New Point(OriginLead1BW, OriginH + HalfLeadSpanH)})
        End With

        'Draw C Terminal (Side A)
        StartW = OriginLead1BW

        ' Each pass draws the terminal at StartW on both A rows, then steps StartW by one pitch.
        For i = 1 To PinCountW
            StartH = OriginBodyH - HalfTermW
            ' Subtracting HalfTermW centres the TermW square of the half-circle on the body edge.
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 0, 180)

            ' This is set on every pass, but only the middle terminal uses it. The value is 81
            ' when pin 1 is marked at the top, otherwise 0, so the middle terminal then looks like
            ' the rest.
            If RadioButtonPin1Top.Checked Then MarkOffset = 81 Else MarkOffset = 0

            If QuadCalc.SideAEven Then
                ' In VB "/" is floating-point division, so with PinCountW = 6 the middle terminal
                ' is i = 3. For an odd count such as 5, (5 + 1) / 2 also gives 3.
                If i = PinCountW / 2 Then
                    'Middle Terminal
                    With Gr
                        ' This draws a U of width TermW and depth TermT + MarkOffset, then
                        ' continues along the edge to StartW + drawPitch, where the next terminal
                        ' begins.
                        .DrawLines(Pn, New Point() {New Point(StartW, OriginBodyH),
                      New Point(StartW, OriginBodyH + TermT + MarkOffset),
                      New Point(StartW + TermW, OriginBodyH + TermT + MarkOffset),
                      New Point(StartW + TermW, OriginBodyH),
                      New Point(StartW + drawPitch, OriginBodyH)})
                    End With
                Else
                    'non-Middle Terminal
                    With Gr
                        .DrawLines(Pn, New Point() {New Point(StartW, OriginBodyH),
                      New Point(StartW, OriginBodyH + TermT),
                      New Point(StartW + TermW, OriginBodyH + TermT),
                      New Point(StartW + TermW, OriginBodyH),
                      New Point(StartW + drawPitch, OriginBodyH)})
                    End With
                End If
            Else
                If i = (PinCountW + 1) / 2 Then
                    'Middle Terminal
                    With Gr
                        .DrawLines(Pn, New Point() {New Point(StartW, OriginBodyH),
                      New Point(StartW, OriginBodyH + TermT + MarkOffset),
                      New Point(StartW + TermW, OriginBodyH + TermT + MarkOffset),
                      New Point(StartW + TermW, OriginBodyH),
                      New Point(StartW + drawPitch, OriginBodyH)})
                    End With
                Else
                    'non-Middle Terminal
                    With Gr
                        .DrawLines(Pn, New Point() {New Point(StartW, OriginBodyH),
                  New Point(StartW, OriginBodyH + TermT),
                  New Point(StartW + TermW, OriginBodyH + TermT),
                  New Point(StartW + TermW, OriginBodyH),
                  New Point(StartW + drawPitch, OriginBodyH)})
                    End With
                End If
            End If

            'Draw 1st Terminal
            StartH = OriginH + HalfLeadSpanH - HalfTermW
            ' The far A row uses the other half of the arc and a U built with minus TermT, so it
            ' faces the opposite way. It never gets the middle extension.
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 180, 180)
            With Gr
                .DrawLines(Pn, New Point() {New Point(StartW, OriginH + HalfLeadSpanH),
                                      New Point(StartW, OriginH + HalfLeadSpanH - TermT),
                                      New Point(StartW + TermW, OriginH + HalfLeadSpanH - TermT),
                                      New Point(StartW + TermW, OriginH + HalfLeadSpanH),
                                      New Point(StartW + drawPitch, OriginH + HalfLeadSpanH)})
            End With
            ' For example, with drawPitch 50 and a first StartW of 100, the terminals start at
            ' 100, 150, 200 and so on.
            StartW = StartW + drawPitch

        Next i

        'draw B terminal (side B)
        With Gr
            ' These polylines close the corners on the OriginW + HalfLeadSpanW side. Each starts
            ' at an end B lead and meets the A row at OriginLeadnBW + TermW, the far edge of the
            ' last A terminal.
            .DrawLines(Pn, New Point() {New Point(OriginW + HalfLeadSpanW, OriginLead1AH),
              New Point(OriginW + HalfLeadSpanW, OriginBodyH),
              New Point(OriginLeadnBW + TermW, OriginBodyH)})
            .DrawLines(Pn, New Point() {New Point(OriginW + HalfLeadSpanW, OriginLeadnAH + TermW),
              New Point(OriginW + HalfLeadSpanW, OriginH + HalfLeadSpanH),
              New Point(OriginLeadnBW + TermW, OriginH + HalfLeadSpanH)})

        End With

        StartH = OriginLead1AH

        ' This is the A loop turned sideways. Each pass draws matching terminals on both B sides
        ' at StartH, with arcs starting at 270 and 90 and a U of depth TermT, then steps StartH by
        ' one pitch.
        For i = 1 To PinCountH
            StartW = OriginBodyW - HalfTermW
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 270, 180)
            With Gr
                .DrawLines(Pn, New Point() {New Point(OriginBodyW, StartH),
                              New Point(OriginBodyW + TermT, StartH),
                              New Point(OriginBodyW + TermT, StartH + TermW),
                              New Point(OriginBodyW, StartH + TermW),
                              New Point(OriginBodyW, StartH + drawPitch)})
            End With

            StartW = OriginW + HalfLeadSpanW - HalfTermW
            Gr.DrawArc(Pn, StartW, StartH, TermW, TermW, 90, 180)
            With Gr
                .DrawLines(Pn, New Point() {New Point(OriginW + HalfLeadSpanW, StartH),
                              New Point(OriginW + HalfLeadSpanW - TermT, StartH),
                              New Point(OriginW + HalfLeadSpanW - TermT, StartH + TermW),
                              New Point(OriginW + HalfLeadSpanW, StartH + TermW),
                              New Point(OriginW + HalfLeadSpanW, StartH + drawPitch)})
            End With
            StartH = StartH + drawPitch

        Next i

        'Draw Orientation Marker
        Dim MarkerCenterH As Integer = OriginCYVW - 400     'Center of Marker
        ' The first side view is centred 400 before OriginCYVW. The second lies 300 past
        ' OriginCYVH + CYVH.
        Dim MarkerCenterW As Integer = OriginCYVH + CYVH + 300

        'Draw Marker Texture
        Gr.DrawRectangle(Pn, MarkerCenterH - BodyZ, OriginBodyH, BodyZ, LeadSpanH)  'Body outline
        Gr.DrawLine(Pn, MarkerCenterH - 30, OriginBodyH, MarkerCenterH - 30, OriginBodyH + LeadSpanH)   'marker texture
        Gr.DrawLine(Pn, MarkerCenterH - BodyZ, OriginBodyH + 40, MarkerCenterH, OriginBodyH + 40)

        Pn.Width = 10    'reset pen width to default (.253 mm)

        'draw H Terminals

        StartH = OriginLead1AH
        For i = 1 To PinCountH
            Gr.FillRectangle(brush1, MarkerCenterH - BodyZ, StartH, BodyZ - 30, TermW)
            StartH = StartH + drawPitch
        Next i

        'Draw Orientation Marker
        Gr.DrawRectangle(Pn, OriginBodyW, MarkerCenterW, LeadSpanW, BodyZ)    'Body outline
        Gr.DrawLine(Pn, OriginBodyW, MarkerCenterW + 30, OriginW + HalfLeadW, MarkerCenterW + 30)    'marker texture

        ' Draw W Terminals

        StartW = OriginLead1BW
        For i = 1 To PinCountW
            ' Each fill starts at the texture line, 30 past MarkerCenterW, and covers the
            ' remaining BodyZ - 30 of the outline.
            Gr.FillRectangle(brush1, StartW, MarkerCenterW + 30, TermW, BodyZ - 30)
            StartW = StartW + drawPitch
        Next i

        ' In each dimension block, any field the block does not assign keeps the value left by the
        ' block before it.
        If DrawDimens And ComponentIsTop Then

            StartW = OriginBodyW + LeadSpanW
            StartH = MarkerCenterW - 20

            EndWFit = OriginBodyW
            ' The extension line reaches 40 beyond the fit point. AlignTo sits 40 past the start
            ' line, which places the L1 text.
            EndWExtend = EndWFit - 40
            EndHFit = StartH

            AlignTo = MarkerCenterW - 60
            TextStr = "L1"

            DrawDimensH()

            StartW = MarkerCenterH + 20
            StartH = OriginH + HalfLeadH

            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40

            AlignTo = MarkerCenterH + 60
            ' Offset is assigned only before DrawDimensV calls: 1 for L2 and 0 for W, S2 and T.
            Offset = 1
            TextStr = "L2"

            DrawDimensV()


            StartW = MarkerCenterH
            StartH = OriginH - HalfLeadH - 20

            EndWFit = MarkerCenterH - BodyZ
            EndWExtend = EndWFit - 40
            EndHFit = StartH

            AlignTo = OriginH - HalfLeadH - 60
            TextStr = "H"

            DrawDimensH()


            StartW = MarkerCenterH - BodyZ - 20
            StartH = OriginLeadnAH

            EndWFit = StartW
            EndHFit = OriginLeadnAH + TermW
            EndHExtend = EndHFit + 40

            AlignTo = MarkerCenterH - BodyZ - 60
            Offset = 0
            TextStr = "W"

            DrawDimensV()


            StartW = OriginLead1BW - 20
            StartH = OriginLead1BH

            EndWFit = StartW
            EndHFit = OriginLeadnBH + TermT
            ' S2 extends 40 back from its fit point, while T below extends 40 forward. Both are
            ' aligned at OriginCYVW - 60.
            EndHExtend = EndHFit - 40

            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "S2"

            DrawDimensV()

            StartW = OriginLead1BW
            StartH = OriginLead1BH

            EndWFit = StartW
            EndHFit = OriginH + HalfLeadH
            EndHExtend = EndHFit + 40

            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "T"

            DrawDimensV()


            StartW = OriginLeadnBW + HalfTermW
            StartH = MarkerCenterW + BodyZ + 20

            ' P spans exactly one drawPitch, measured between the centres of the last A terminal
            ' and the one before it.
            EndWFit = OriginLeadnBW + HalfTermW - drawPitch
            EndWExtend = EndWFit - 40
            EndHFit = StartH

            AlignTo = MarkerCenterW + BodyZ + 70
            TextStr = "P"

            DrawDimensH()


            ' S1 runs from OriginLead1AW + TermT to OriginLeadnAW. Its extension goes 40 past the
            ' end point, and its text sits 60 before OriginCYVH.
            StartW = OriginLead1AW + TermT
            StartH = OriginLead1AH - 20

            EndWFit = OriginLeadnAW
            EndWExtend = EndWFit + 40
            EndHFit = StartH

            AlignTo = OriginCYVH - 60
            TextStr = "S1"

            DrawDimensH()

        End If

        ' brush1 is created on each call, so it is released here once every fill and dimension is
        ' done.
        brush1.Dispose()

    End Sub

End Class
