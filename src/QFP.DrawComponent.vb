' Draws a quad-lead package outline onto the shared Graphics Gr. It draws four rows of leads, a
' body with a pin-1 mark, an optional centre tab, two side outlines placed left of and below the
' main drawing, and labelled dimensions. All geometry comes from form-level fields (origins, half
' sizes, pin counts, drawPitch), so those must hold current values before the call. DrawPLC,
' DrawCQFP, LeadStyle and CheckBoxTab choose which body and side shapes are drawn. StartW and
' StartH serve both as scratch coordinates and as inputs to DrawDimensV and DrawDimensH, together
' with the fit, extend, AlignTo, Offset and TextStr fields loaded just before each call.
Partial Public Class QFP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Paints in a fixed order: leads, then the branch-specific body and side outlines, then the
    ''' common body and lead dimensions. Later shapes can therefore paint over earlier ones.
    ''' </summary>
    Public Sub DrawCompStd() ' standard three point tabbed QFP
        ' body outline
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New System.Drawing.Pen(grComponentLine)
        Pn.Width = 10
        ' Local brush, replaced when the tab or the side-A leads need another colour and disposed
        ' at the very end of the method.
        Dim gBrushself As New SolidBrush(grComponentTermA)
        Dim i, OffsetOuterLeads, OffsetSide, PinOneLead As Integer
        OffsetSide = OriginCYVH + CYVH + 300
        ' Right edge of the left-hand side outline, 400 units left of OriginCYVW. Every shape in
        ' that outline is placed between this value and BodyZ further left.
        PinOneLead = OriginCYVW - 400
        ' Top edge of the lower side outline, 400 units below OriginCYVH + CYVH.
        OffsetOuterLeads = OriginCYVH + CYVH + 400

        ' Draw the leads
        StartW = OriginLead1BW ' draw outer leads
        For i = 1 To PinCountA
            Gr.FillRectangle(gBrushself, StartW, OriginLead1BH, TermW, LeadL2)
            Gr.FillRectangle(gBrushself, StartW, OriginLeadnBH, TermW, LeadL2)
            StartW += drawPitch
        Next i
        ' Left and right rows step drawPitch downward from OriginLead1AH, with LeadL1 as the lead
        ' length and TermW as its thickness.
        StartH = OriginLead1AH
        For i = 1 To PinCountB ' draw outer leads
            Gr.FillRectangle(gBrushself, OriginLead1AW, StartH, LeadL1, TermW)
            Gr.FillRectangle(gBrushself, OriginLeadnAW, StartH, LeadL1, TermW)
            StartH += drawPitch
        Next i
        ' draw the body itself
        Dim q, r, s As Integer
        If DrawPLC = True Then
            ' Integer plus Double gives a Double, and assigning it to an Integer rounds to
            ' nearest, ties to even. With BodyZ 500, q and r lie 200 and 400 below
            ' OffsetOuterLeads.
            q = OffsetOuterLeads + (0.4 * BodyZ)
            r = OffsetOuterLeads + (0.8 * BodyZ)
            PinOneLead = OriginCYVW - 400
            ' With BodyZ 500, s lies 200 and t 400 left of PinOneLead, so s is the midpoint of the
            ' left outline's width.
            s = PinOneLead - (0.4 * BodyZ)
            Dim t As Integer = PinOneLead - (0.8 * BodyZ)

            ' Additional variables required for PLC component outlines
            Dim ArcWidth As Integer = 0.4 * BodyZ
            Dim StripLength As Integer = 0.6 * BodyZ

            ' Five points make the body rectangle with only the top-left corner cut, 50 along each
            ' edge.
            Dim pt(4) As Point
            pt(0) = New Point(OriginBodyW, OriginBodyH + 50)
            pt(1) = New Point(OriginBodyW + 50, OriginBodyH)
            pt(2) = New Point(OriginBodyW + BodyA, OriginBodyH)
            pt(3) = New Point(OriginBodyW + BodyA, OriginBodyH + BodyB)
            pt(4) = New Point(OriginBodyW, OriginBodyH + BodyB)
            ' Draw the body outline
            Gr.DrawPolygon(Pn, pt)
            ' Draw the horizontal line to align with top and bottom legs
            Gr.DrawLine(Pn, OriginBodyW, OriginBodyH + 50, OriginBodyW + BodyA, OriginBodyH + 50)

            ' Pin 1 location

            If Not QuadCalc.SideAEven Then
                ' draw pin-1 indicator
                Gr.DrawEllipse(Pn, OriginW - 40, OriginBodyH + 80, 80, 80)
            Else
                ' draw pin-1 indicator
                Gr.DrawEllipse(Pn, OriginW - CInt(drawPitch / 2) - 40, OriginBodyH + 80, 80, 80)
            End If

            ' The outline spans t to PinOneLead across and the full body height down, but its top
            ' and bottom edges are only 40 wide around s. Each pair of points is 20 in from a
            ' corner, which gives the pointed ends.
            Dim pt2(7) As Point

            pt2(0) = New Point(s - 20, OriginBodyH)
            pt2(1) = New Point(s + 20, OriginBodyH)

            pt2(2) = New Point(PinOneLead, OriginBodyH + 20)
            pt2(3) = New Point(PinOneLead, OriginBodyH + BodyB - 20)

            pt2(4) = New Point(s + 20, OriginBodyH + BodyB)
            pt2(5) = New Point(s - 20, OriginBodyH + BodyB)

            pt2(6) = New Point(t, OriginBodyH + BodyB - 20)
            pt2(7) = New Point(t, OriginBodyH + 20)

            Gr.DrawPolygon(Pn, pt2)

            ' The pen must be disposed before Pn is reassigned, or the old GDI+ pen is only freed
            ' by finalisation. The width-20 term-colour pen draws the tails.
            Pn.Dispose()
            Pn = New Pen(grComponentTermA)
            Pn.Width = 20 ' Tail and top tail of thing
            Dim pt3(2) As Point
            ' The tail runs from the body top at s up to 10 inside OriginH - HalfL2, then left to
            ' t, where the arc below closes it.
            pt3(0) = New Point(s, OriginBodyH)
            pt3(1) = New Point(s, OriginH - HalfL2 + 10)
            pt3(2) = New Point(t, OriginH - HalfL2 + 10)

            Gr.DrawLines(Pn, pt3)
            ' The arc box is ArcWidth - 20 wide and starts half of ArcWidth left of t, plus 10,
            ' so its centre sits on t. The 90-to-180 sweep draws the left half, from the bottom
            ' through the left to the top, where the tail line ends.
            StartW = t - CInt(0.5 * ArcWidth) + 10
            StartH = OriginH - HalfL2 + 10
            Gr.DrawArc(Pn, StartW, StartH, ArcWidth - 20, TermT - 20, 90, 180)

            ' draw B side non-connectors
            Dim pt4(2) As Point
            ' Mirror of the top tail. The line ends 10 inside OriginH + HalfL2, which is the
            ' bottom edge of the arc box set just below, so the arc starts exactly where the line
            ' ends.
            pt4(0) = New Point(s, OriginBodyH + BodyB)
            pt4(1) = New Point(s, OriginH + HalfL2 - 10)
            pt4(2) = New Point(t, OriginH + HalfL2 - 10)

            Gr.DrawLines(Pn, pt4)
            StartW = t - CInt(0.5 * ArcWidth) + 10
            ' The box is TermT - 20 high, so its bottom sits at OriginH + HalfL2 - 10. For
            ' example, TermT 100 puts the top 90 above OriginH + HalfL2.
            StartH = OriginH + HalfL2 - TermT + 10
            Gr.DrawArc(Pn, StartW, StartH, ArcWidth - 20, TermT - 20, 90, 180)

            StartH = OriginLead1AH
            ' Strips start BodyZ left of PinOneLead and run StripLength right. With BodyZ 500 they
            ' end at PinOneLead - 200, which is s, where the tails drop.
            StartW = PinOneLead - BodyZ

            For i = 1 To PinCountB
                Gr.FillRectangle(gBrushself, StartW, StartH, StripLength, TermW)
                StartH += drawPitch
            Next i

            ' Adding the A side now for vertical legs. 

            Pn.Dispose()
            ' Switches back to the thin outline pen for the lower outline.
            Pn = New Pen(grComponentLine)
            Pn.Width = 10
            Dim pt5(7) As Point

            ' Same shape as pt2 turned on its side. The edges run the body width at
            ' OffsetOuterLeads and at r, and the ends narrow to 40 around q on the body's left and
            ' right edges.
            pt5(0) = New Point(OriginBodyW, q + 20)
            pt5(1) = New Point(OriginBodyW, q - 20)

            pt5(2) = New Point(OriginBodyW + 20, OffsetOuterLeads)
            pt5(3) = New Point(OriginBodyW + BodyA - 20, OffsetOuterLeads)

            pt5(4) = New Point(OriginBodyW + BodyA, q - 20)
            pt5(5) = New Point(OriginBodyW + BodyA, q + 20)

            pt5(6) = New Point(OriginBodyW + BodyA - 20, r)

            pt5(7) = New Point(OriginBodyW + 20, r)


            ' draws A side non-connectors
            Gr.DrawPolygon(Pn, pt5)
            Pn.Dispose()
            Pn = New Pen(grComponentTermA)

            Pn.Width = 20 ' Tail and top tail of thing
            Dim pt6(2) As Point
            ' The tail leaves the body side at q, runs out to 10 inside OriginW - HalfL1, then
            ' drops to r, where the arc picks it up.
            pt6(0) = New Point(OriginBodyW, q)
            pt6(1) = New Point(OriginW - HalfL1 + 10, q)
            pt6(2) = New Point(OriginW - HalfL1 + 10, r)
            Gr.DrawLines(Pn, pt6)
            StartW = OriginW - HalfL1 + 10
            ' The box is ArcWidth - 20 tall and starts half of ArcWidth above r, plus 10, so it is
            ' centred on r. The 0-to-180 sweep draws the lower half, and its 180 end meets the
            ' line at the box's left edge.
            StartH = r - CInt(0.5 * ArcWidth) + 10
            Gr.DrawArc(Pn, StartW, StartH, TermT - 20, ArcWidth - 20, 0, 180)

            ' draw B side non-connectors
            Dim pt7(2) As Point
            pt7(0) = New Point(OriginBodyW + BodyA, q)
            pt7(1) = New Point(OriginW + HalfL1 - 10, q)
            pt7(2) = New Point(OriginW + HalfL1 - 10, r)
            Gr.DrawLines(Pn, pt7)
            ' Mirror of the left arc. The box ends at OriginW + HalfL1 - 10, so the 0 end meets
            ' the line. StartH is kept from the left arc.
            StartW = OriginW + HalfL1 - TermT + 10
            Gr.DrawArc(Pn, StartW, StartH, TermT - 20, ArcWidth - 20, 0, 180)

            StartW = OriginLead1BW
            StartH = OffsetOuterLeads + BodyZ
            For i = 1 To PinCountA
                ' Strips start at q and run 0.6 * BodyZ down, ending at OffsetOuterLeads + BodyZ.
                Gr.FillRectangle(gBrushself, StartW, q, TermW, StripLength)
                StartW += drawPitch
            Next i

            ' Each dimension is requested by loading the shared fields and then calling
            ' DrawDimensV or DrawDimensH. Fields not reassigned keep their last value, so Offset 0
            ' set here also applies to the T1 and S1 calls.
            If DrawDimens = True And ComponentIsTop Then 'add dimensions
                StartW = OriginLead1AW + 30
                StartH = OffsetOuterLeads + BodyZ
                EndWFit = OriginBodyW - 10
                EndHFit = OffsetOuterLeads
                EndHExtend = EndHFit - 40
                AlignTo = OriginLead1AW - 60
                Offset = 0
                TextStr = "H"
                DrawDimensV()

                ' T1 spans TermT, measured leftward from OriginLead1AW + TermT back to
                ' OriginLead1AW, just above the bottom of the lower outline.
                StartW = OriginLead1AW + TermT
                StartH = OffsetOuterLeads + BodyZ - 20
                EndWFit = OriginLead1AW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OffsetOuterLeads + BodyZ + 60
                TextStr = "T1"
                DrawDimensH()

                ' S1 spans LeadSpanW minus TermT at each end.
                StartW = OriginLead1AW + LeadSpanW - TermT
                StartH = OffsetOuterLeads + BodyZ - 20
                EndWFit = OriginLead1AW + TermT
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OffsetOuterLeads + BodyZ + 60
                TextStr = "S1"
                DrawDimensH()

                ' S2 runs between OriginH ± (HalfL2 - TermT) beside the left outline's outer edge.
                StartW = PinOneLead - BodyZ + 30
                StartH = OriginH + HalfL2 - TermT
                EndWFit = StartW
                EndHFit = OriginH - HalfL2 + TermT
                EndWExtend = EndWFit - 40
                AlignTo = PinOneLead - BodyZ - 60
                Offset = 0
                TextStr = "S2"
                DrawDimensV()
            End If
        Else
            ' All four body corners are cut 127 along each edge, giving an eight-point outline.
            If DrawCQFP Then
                Dim pt(7) As Point
                pt(0) = New Point(OriginBodyW + 127, OriginBodyH)
                StartW = OriginBodyW + BodyA
                pt(1) = New Point(StartW - 127, OriginBodyH)
                pt(2) = New Point(StartW, OriginBodyH + 127)
                StartH = OriginBodyH + BodyB
                pt(3) = New Point(StartW, StartH - 127)
                pt(4) = New Point(StartW - 127, StartH)
                pt(5) = New Point(OriginBodyW + 127, StartH)
                pt(6) = New Point(OriginBodyW, StartH - 127)
                pt(7) = New Point(OriginBodyW, OriginBodyH + 127)
                Gr.DrawPolygon(Pn, pt)
                ' A 150-wide rectangle at the first left-row lead height, 50 inside the body's
                ' left edge.
                Gr.DrawRectangle(Pn, OriginBodyW + 50, OriginLead1AH, 150, TermW)
            Else
                Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyA, BodyB)

                ' Pin 1 location
                If QuadCalc.Pin1Location = "T" Then
                    ' The circle is 80 across with its top 80 below the body top. Its centre is
                    ' OriginW, or drawPitch/2 left of OriginW for even side A; drawPitch 65 gives
                    ' CInt(32.5), which is 32.
                    If Not QuadCalc.SideAEven Then
                        ' draw pin-1 indicator
                        Gr.DrawEllipse(Pn, OriginW - 40, OriginBodyH + 80, 80, 80)
                    Else
                        ' draw pin-1 indicator
                        Gr.DrawEllipse(Pn, OriginW - CInt(drawPitch / 2) - 40, OriginBodyH + 80, 80, 80)
                    End If
                Else
                    ' draw pin-1 indicator
                    Gr.DrawEllipse(Pn, OriginBodyW + 80, OriginBodyH + 80, 80, 80)
                End If
            End If
            ' pw, ph, ow and oh are set in both branches below because the tab dimensions read
            ' them afterwards.
            If CheckBoxTab.Checked Then ' draw a tab, everything else is centered on the space between the tabs inner edges
                Dim pw, ph, ow, oh, wi As Integer
                gBrushself.Dispose()
                gBrushself = New SolidBrush(grComponentTermB)

                ' Or evaluates both tests. A zero in either size falls back to the dashed outline
                ' sized from the lead spans.
                If Not (TabLeadW = 0 Or TabLeadH = 0) Then
                    pw = TabLeadW
                    ph = TabLeadH
                    ow = OriginW - HalfTabLeadW
                    oh = OriginH - HalfTabLeadH
                    Gr.FillRectangle(gBrushself, ow, oh, TabLeadW, TabLeadH)
                Else
                    ' For example, LeadSpanW 3000 and TermT 100 give pw = 2400 - 200 = 2200.
                    pw = CInt(0.8 * LeadSpanW - 2 * TermT)
                    ph = CInt(0.8 * LeadSpanH - 2 * TermT)
                    ow = OriginW - CInt(pw / 2)
                    oh = OriginH - CInt(ph / 2)

                    ' The centre dash runs 40 either side of OriginH on both vertical edges.
                    Gr.DrawLine(Pn, ow, OriginH + 40, ow, OriginH - 40)
                    Gr.DrawLine(Pn, ow + pw, OriginH + 40, ow + pw, OriginH - 40)
                    ' Dashes are 80 long with 80 gaps, mirrored above and below the centre. For ph
                    ' 1000 the limit is 300: dashes cover 120–200 and 280–360, and wi stops at
                    ' 440.
                    wi = 120
                    Do Until wi >= (ph / 2 - 200)
                        Gr.DrawLine(Pn, ow, OriginH - wi, ow, OriginH - wi - 80)
                        Gr.DrawLine(Pn, ow, OriginH + wi, ow, OriginH + wi + 80)
                        Gr.DrawLine(Pn, ow + pw, OriginH - wi, ow + pw, OriginH - wi - 80)
                        Gr.DrawLine(Pn, ow + pw, OriginH + wi, ow + pw, OriginH + wi + 80)
                        wi += 160
                    Loop
                    ' Joins the last dash position to the edge. In the ph 1000 case this is 440 to
                    ' 500. When ph/2 is 120 or less, only the centre dash is drawn.
                    If wi < (ph / 2) Then
                        Gr.DrawLine(Pn, ow, OriginH - wi, ow, oh)
                        Gr.DrawLine(Pn, ow, OriginH + wi, ow, oh + ph)
                        Gr.DrawLine(Pn, ow + pw, OriginH - wi, ow + pw, oh)
                        Gr.DrawLine(Pn, ow + pw, OriginH + wi, ow + pw, oh + ph)
                    End If

                    ' Same dash pattern along the top and bottom edges, centred on OriginW and
                    ' using pw.
                    Gr.DrawLine(Pn, OriginW - 40, oh, OriginW + 40, oh)
                    Gr.DrawLine(Pn, OriginW - 40, oh + ph, OriginW + 40, oh + ph)
                    wi = 120
                    Do Until wi >= (pw / 2 - 200)
                        Gr.DrawLine(Pn, OriginW - wi, oh, OriginW - wi - 80, oh)
                        Gr.DrawLine(Pn, OriginW + wi, oh, OriginW + wi + 80, oh)
                        Gr.DrawLine(Pn, OriginW - wi, oh + ph, OriginW - wi - 80, oh + ph)
                        Gr.DrawLine(Pn, OriginW + wi, oh + ph, OriginW + wi + 80, oh + ph)
                        wi += 160
                    Loop
                    If wi < (pw / 2) Then
                        Gr.DrawLine(Pn, OriginW - wi, oh, ow, oh)
                        Gr.DrawLine(Pn, OriginW + wi, oh, ow + pw, oh)
                        Gr.DrawLine(Pn, OriginW - wi, oh + ph, ow, oh + ph)
                        Gr.DrawLine(Pn, OriginW + wi, oh + ph, ow + pw, oh + ph)
                    End If
                End If
                ' dimension the tab if wanted
                If DrawDimens = True And ComponentIsTop Then 'add dimensions
                    StartW = ow
                    StartH = oh - 20
                    EndWFit = ow + pw
                    EndWExtend = EndWFit + 40
                    EndHFit = StartH
                    ' W2 sits 60 above OriginCYVH. L1 later moves to 140 above so the two do not
                    ' share a line.
                    AlignTo = OriginCYVH - 60
                    TextStr = "W2"
                    DrawDimensH()
                    StartW = EndWFit + 20
                    StartH = oh
                    EndWFit = StartW
                    EndHFit = oh + ph
                    EndHExtend = EndHFit + 40
                    AlignTo = OriginCYVW + CYVW + 60
                    Offset = 1
                    TextStr = "T2"
                    DrawDimensV()
                End If
            End If

            ' draw side A leads
            gBrushself.Dispose()
            ' The brush is restored whether or not the tab branch changed it.
            gBrushself = New SolidBrush(grComponentTermA)
            StartW = OriginLead1BW
            For i = 1 To PinCountA
                ' These fill only the half of each side outline farther from the body: the lower
                ' half below and the left half on the left.
                Gr.FillRectangle(gBrushself, StartW, OffsetOuterLeads + HalfBodyZ, TermW, HalfBodyZ)
                StartW += drawPitch
            Next i

            StartH = OriginLead1AH
            For i = 1 To PinCountB ' draw outer leads
                Gr.FillRectangle(gBrushself, PinOneLead - BodyZ, StartH, HalfBodyZ, TermW)
                StartH += drawPitch
            Next i

            ' LeadStyle 0 draws pointed outlines with chamfer lines. Any other value draws plain
            ' rectangles with L-shaped markers.
            If LeadStyle = 0 Then

                '\\\\\\\\\\\\\\\\\\\STANDARD CQFP////////////
                ' draw side B leads
                Pn.Dispose()
                Pn = New Pen(grComponentLine)
                Pn.Width = 10
                ' The top and bottom edges narrow to 40 around the middle of the left outline,
                ' HalfBodyZ in from its left edge.
                Dim p(8) As Point
                StartW = PinOneLead - BodyZ
                p(0) = New Point(StartW + 20, OriginBodyH + 20)
                p(1) = New Point(StartW + HalfBodyZ - 20, OriginBodyH)
                p(2) = New Point(StartW + HalfBodyZ + 20, OriginBodyH)
                p(3) = New Point(PinOneLead, OriginBodyH + 20)
                StartH = OriginBodyH + BodyB
                p(4) = New Point(PinOneLead, StartH - 20)
                p(5) = New Point(PinOneLead, StartH - 20)
                StartW = PinOneLead - BodyZ
                p(6) = New Point(StartW + HalfBodyZ + 20, StartH)
                p(7) = New Point(StartW + HalfBodyZ - 20, StartH)
                p(8) = New Point(StartW + 20, StartH - 20)
                Gr.DrawPolygon(Pn, p)

                ' draw side A leads
                StartH = OffsetOuterLeads + BodyZ
                ' Reuses p for the matching lower outline, narrowed around StartH - HalfBodyZ on
                ' the body's left and right edges.
                p(0) = New Point(OriginBodyW + 20, StartH - 25)
                p(1) = New Point(OriginBodyW, StartH - HalfBodyZ)
                p(2) = New Point(OriginBodyW, StartH - HalfBodyZ - 20)
                p(3) = New Point(OriginBodyW + 20, OffsetOuterLeads)
                StartW = OriginBodyW + BodyA
                p(4) = New Point(StartW - 20, OffsetOuterLeads)
                p(5) = New Point(StartW - 20, OffsetOuterLeads)
                p(6) = New Point(StartW, StartH - HalfBodyZ - 20)
                p(7) = New Point(StartW, StartH - HalfBodyZ)
                p(8) = New Point(StartW - 20, StartH - 25)
                Gr.DrawPolygon(Pn, p)

                ' draw chamfers for them all
                Dim ci As Integer = (OriginLeadnBH + TermT - (OriginH - HalfBodyB)) / 3
                ' ReDim without Preserve clears p to four empty points.
                ReDim p(3)
                StartW = PinOneLead - BodyZ
                p(0) = New Point(StartW + 5, OriginLeadnBH)
                p(1) = New Point(StartW + 5, OriginLeadnBH + TermT)
                StartH = OriginH - HalfBodyB
                p(2) = New Point(StartW + HalfBodyZ, StartH + ci)
                p(3) = New Point(StartW + HalfBodyZ, StartH)
                Gr.DrawLines(Pn, p)
                StartH = OriginH + HalfL2
                p(0) = New Point(StartW + 5, StartH)
                p(1) = New Point(StartW + 5, StartH - TermT)
                StartH = OriginH + HalfBodyB
                p(2) = New Point(StartW + HalfBodyZ, StartH - ci)
                p(3) = New Point(StartW + HalfBodyZ, StartH)
                Gr.DrawLines(Pn, p)

                ' draw side 2 chamfers 
                ci = 0.5 * (LeadL1 - TermT) ' size of chamfer
                StartW = OriginW - HalfL1
                StartH = OffsetOuterLeads + BodyZ
                p(0) = New Point(StartW, OffsetOuterLeads + BodyZ - 5)
                p(1) = New Point(StartW + TermT - 10, OffsetOuterLeads + BodyZ - 5)
                StartW = OriginW - HalfBodyA
                StartH = OffsetOuterLeads + BodyZ - HalfBodyZ
                p(2) = New Point(StartW - ci, StartH)
                p(3) = New Point(StartW, StartH)
                Gr.DrawLines(Pn, p)
                StartW = OriginW + HalfL1
                StartH = OffsetOuterLeads + BodyZ
                p(0) = New Point(StartW, StartH - 5)
                p(1) = New Point(StartW - TermT + 10, StartH - 5)
                StartW = OriginW + HalfBodyA
                ' The right-hand chamfer sits 10 higher than the left one.
                StartH = OffsetOuterLeads + BodyZ - HalfBodyZ - 10
                p(2) = New Point(StartW + ci, StartH)
                p(3) = New Point(StartW, StartH)
                Gr.DrawLines(Pn, p)
            Else


                Pn.Dispose()
                Pn = New Pen(grComponentLine)
                Pn.Width = 10

                ' draw side B leads
                Gr.DrawRectangle(Pn, PinOneLead - BodyZ + 20, OriginBodyH, BodyZ - 20, BodyB)

                ' draw side A leads
                Gr.DrawRectangle(Pn, OriginBodyW, OffsetOuterLeads, BodyA, BodyZ - 20)
                ' draw A and B side non-connectors
                Dim pt4(2) As Point
                ' Each L starts at the lead end, turns 10 outside the body edge, and runs to the
                ' outline's midline at PinOneLead - HalfBodyZ.
                StartH = OriginBodyH - 10
                StartW = PinOneLead - BodyZ + 5
                pt4(0) = New Point(StartW, OriginH - HalfL2)
                pt4(1) = New Point(StartW, StartH)
                pt4(2) = New Point(PinOneLead - HalfBodyZ, StartH)
                Gr.DrawLines(Pn, pt4)
                StartH = OriginBodyH + BodyB + 10
                pt4(0) = New Point(StartW, OriginH + HalfL2)
                pt4(1) = New Point(StartW, StartH)
                pt4(2) = New Point(PinOneLead - HalfBodyZ, StartH)
                Gr.DrawLines(Pn, pt4)

                ' Same L shape for the lower outline, turning 10 outside the body's left and right
                ' edges.
                StartH = OffsetOuterLeads + BodyZ - 5
                StartW = OriginBodyW - 10
                pt4(0) = New Point(OriginW - HalfL1, StartH)
                pt4(1) = New Point(OriginBodyW - 10, StartH)
                pt4(2) = New Point(OriginBodyW - 10, OffsetOuterLeads + HalfBodyZ)
                Gr.DrawLines(Pn, pt4)
                StartW = OriginBodyW + BodyA + 10
                pt4(0) = New Point(OriginW + HalfL1, StartH)
                pt4(1) = New Point(StartW, StartH)
                pt4(2) = New Point(StartW, OffsetOuterLeads + HalfBodyZ)
                Gr.DrawLines(Pn, pt4)
            End If
            If DrawDimens = True And ComponentIsTop Then 'add dimensions

                ' H spans BodyZ from OffsetOuterLeads down. T1 spans TermT up from OriginH +
                ' HalfL2.
                StartW = OriginLead1AW - 20
                StartH = OffsetOuterLeads + BodyZ
                EndWFit = OriginBodyW - 20
                EndHFit = OffsetOuterLeads
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYVW - 60
                Offset = 0
                TextStr = "H"
                DrawDimensV()


                StartW = OriginLead1AW + TermT
                StartH = OffsetOuterLeads + BodyZ + 20
                EndWFit = OriginW + HalfL1 - TermT
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OffsetOuterLeads + BodyZ + 60
                TextStr = "S1"
                DrawDimensH()


                StartW = PinOneLead - BodyZ - 10
                StartH = OriginH + HalfL2 - TermT
                EndWFit = StartW
                EndHFit = OriginH - HalfL2 + TermT
                EndWExtend = EndWFit - 40
                AlignTo = PinOneLead - BodyZ - 60
                Offset = 0
                TextStr = "S2"
                DrawDimensV()

                StartW = PinOneLead - BodyZ - 20
                StartH = OriginH + HalfL2 - TermT
                EndWFit = StartW
                EndHFit = OriginH + HalfL2
                EndHExtend = EndHFit + 40
                AlignTo = PinOneLead - BodyZ - 60
                Offset = 0
                TextStr = "T1"
                DrawDimensV()


            End If
        End If

        ' Generic dimension of body, with pin 1 side being dimensioned
        If DrawDimens = True And ComponentIsTop Then 'add dimensions
            ' B and A are drawn for every branch. B is placed 30 left of PinOneLead with its text
            ' 60 right of it.
            StartW = PinOneLead - 30
            StartH = OriginH + HalfBodyB
            EndWFit = StartW
            EndHFit = OriginH - HalfBodyB
            EndHExtend = EndHFit - 40
            AlignTo = PinOneLead + 60
            Offset = 1
            TextStr = "B"
            DrawDimensV()

            StartW = OriginBodyW
            StartH = OffsetOuterLeads - 20
            EndWFit = OriginBodyW + BodyA
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OffsetOuterLeads - 60
            TextStr = "A"
            DrawDimensH()


            ' dimension other sides leads here
            'for now only side A, this is a standard option

            StartW = OriginLead1BW - 10
            ' L2 runs from OriginH + HalfL2 up to OriginLeadnBH.
            StartH = OriginH + HalfL2
            EndWFit = StartW
            EndHFit = OriginLeadnBH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "L2"
            DrawDimensV()

            StartW = OriginLead1AW
            StartH = OriginLead1AH - 20
            EndWFit = OriginW + HalfL1
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            ' Moves L1 clear of the W2 tab dimension placed at OriginCYVH - 60.
            If CheckBoxTab.Checked Then
                AlignTo = OriginCYVH - 140
            Else
                AlignTo = OriginCYVH - 60
            End If
            TextStr = "L1"
            DrawDimensH()

            ' W1 spans TermW on the first top-row lead, just past its LeadL2 end.
            StartW = OriginLead1BW + TermW
            StartH = OriginLead1BH + LeadL2 + 20
            EndWFit = OriginLead1BW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "W1"
            DrawDimensH()

            ' P spans exactly drawPitch, ending at OriginLeadnBW - HalfTermW.
            StartW = (OriginLeadnBW - HalfTermW) - drawPitch
            StartH = OriginLead1BH + LeadL2 + 20
            EndWFit = OriginLeadnBW - HalfTermW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "P"
            DrawDimensH()
        End If
        ' Pn is not disposed here, since it stays in the field until the next call's first step
        ' replaces it.
        gBrushself.Dispose()
    End Sub
End Class
