' Draws a dual-row component in three layers onto the Graphics held in Gr, all in integer drawing
' units. DrawCompStd draws the component: a top view with body, terminal pairs and an optional
' centre tab, then a side view starting 300 units below OriginCYVH + CYV2. DrawGoals outlines the
' land pattern pads under a temporary scale transform. DrawAsy draws the assembly body and pads
' placed from DualCalc pad locations. All three read geometry fields that none of them assign, and
' each replaces the shared pen Pn, disposing the old one first. Every dimension is drawn by
' loading the shared Start/End/AlignTo/Offset/TextStr fields and then calling DrawDimensH or
' DrawDimensV.
Partial Public Class SO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Layer colours: component outline, component terminal fill, goal pad outline, assembly, and
    ''' dimension text.
    ''' </summary>
    Private grComponentLine, grComponentTerminal, grGoal, grAssembly, grText As Color
    ''' <summary>
    ''' Each flag gates dimension drawing for one layer, and only takes effect together with
    ''' DrawDimens.
    ''' </summary>
    Private ComponentIsTop, GoalIsTop, AssemblyIsTop As Boolean
    ''' <summary>
    ''' Body, lead and tab geometry plus the top-left origins of the body and first lead. None of
    ''' these are assigned in this file, so they must be filled in before any Draw routine runs.
    ''' </summary>
    Private BodyA, HalfBodyA, BodyB, BodyZ, HalfBodyZ, BodyZ3, HalfL, LeadL, TabLeadH, TabLeadW, HalfTabLeadW, HalfTabLeadH, OriginBodyW, OriginBodyH, OriginLead1H, OriginLead1W, PinCount2 As Integer
    ''' <summary>
    ''' Row-to-row step for terminals. It is Single, so pin rows can land on fractional positions.
    ''' </summary>
    Private drawPitch As Single
    Private PinCount, TermT, TermW, LeadSpan, PadY, PadX, CYV2, CYV1, HalfPadX, HalfPadY, HalfTabPadW, HalfTabPadH, HalfC, HalfTermW As Integer
    Private DrawScale As Single
    Private OriginW, OriginH, OriginCYVW, OriginCYVH, OriginPad1W, OriginPad1H, OriginPadnW, OriginPadnH As Integer
    Private DrawDimens As Boolean
    Private PadC, HalfTermT, OriginLeadnW, OriginLeadnH As Integer
    Private Gr As Graphics
    Private Pn As Pen
    Private Br As SolidBrush
    ''' <summary>
    ''' Scratch fields shared with DrawDimensH and DrawDimensV. Any field a section does not set
    ''' keeps the value from the previous dimension.
    ''' </summary>
    Private StartW, StartH As Single, EndWFit, EndWExtend, EndHFit, EndHExtend, AlignTo, Offset As Integer
    Private TextStr As String
    Private TextFont As Font


    '================================================================
    'Draw a Standard Package with Terminals Only
    '================================================================
    Public Sub DrawCompStd()

        ' SFCPForSideCut and SFTerminalAbove are the top-left corner of a tab centred on
        ' OriginW/OriginH. AlignOffset walks outward from the centre while the dashed tab outline
        ' is drawn.
        Dim SFCPForSideCut, SFTerminalAbove, SFSTerminalForSideCut, AlignOffset As Integer
        Dim TabW, TabH, TabLeft, TabTop As Integer
        Dim j As Integer
        Dim TermBr As SolidBrush
        Dim DrawP() As Point
        Dim DrawPf1, DrawPf2, DrawPf3, DrawPf4, DrawPf5, DrawPf6, DrawPf7, DrawPf8 As Point

        SFCPForSideCut = OriginW - HalfTabLeadW
        SFTerminalAbove = OriginH - HalfTabLeadH

        ' The old pen is disposed before replacement because every routine in this file reassigns
        ' the shared Pn.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        TermBr = New SolidBrush(grComponentTerminal)

        'Body
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyA, BodyB)

        'Lead Style
        If DrawSOD = True Then
            ' The body marker depends on body width. For SOD, a width above 250 gets a 70-wide
            ' filled strip, 151 to 250 gets a 35-wide strip, and smaller bodies get none.
            If BodyA > 250 Then
                Gr.FillRectangle(TermBr, OriginBodyW, OriginBodyH, 70, BodyB)
            ElseIf BodyA > 150 Then
                Gr.FillRectangle(TermBr, OriginBodyW, OriginBodyH, 35, BodyB)
            End If
        Else
            ' Otherwise the marker is a circle: 100 across, inset 40, above 200; 40 across, inset
            ' 20, for 121 to 200; none at 120 or less.
            If BodyA > 200 Then
                Gr.DrawEllipse(Pn, OriginBodyW + 40, OriginBodyH + 40, 100, 100)
            ElseIf BodyA > 120 Then
                Gr.DrawEllipse(Pn, OriginBodyW + 20, OriginBodyH + 20, 40, 40)
            End If
        End If

        'Start Draw Terminals
        StartW = OriginLead1W
        StartH = OriginLead1H

        ' Each row fills a left and a right terminal, each LeadL wide and TermW tall. The right
        ' one ends exactly at StartW + LeadSpan. With drawPitch 127 and three rows, the rows start
        ' at OriginLead1H, +127 and +254.
        For j = 1 To PinCount2 Step 1 'PinCount
            TextStr = CStr(j)
            Gr.FillRectangle(TermBr, StartW, StartH, LeadL, TermW)
            Gr.FillRectangle(TermBr, StartW + LeadSpan - LeadL, StartH, LeadL, TermW)
            StartH = StartH + drawPitch
        Next j

        ' The tab is only considered when SOD, SOJ and CFP are all False and the tab box is
        ' checked.
        If DrawSOD = False And DrawSOJ = False And DrawCFP = False Then
            'Start Draw Tabs
            If CheckBoxTab.Checked = True Then
                ' With both tab lead sizes non-zero, a solid tab of that size is filled, centred
                ' on the origin. Otherwise a dashed outline at 80% of the body is drawn.
                If TabLeadW <> 0 And TabLeadH <> 0 Then
                    Gr.FillRectangle(TermBr, SFCPForSideCut, SFTerminalAbove, TabLeadW, TabLeadH)
                    TabW = TabLeadW
                    TabH = TabLeadH
                    TabLeft = SFCPForSideCut
                    TabTop = SFTerminalAbove
                Else
                    '2001.10.20
                    TabW = CInt(0.8 * BodyA)
                    ' Example: BodyA 1000 and BodyB 1000 give an 800 x 800 tab with TabLeft =
                    ' OriginW - 400 and TabTop = OriginH - 400.
                    TabH = CInt(0.8 * BodyB)
                    TabLeft = CInt(OriginW - TabW / 2)
                    TabTop = CInt(OriginH - TabH / 2)

                    ' A short mark spans ±40 about the centre line. Dashes of 80 with 80-unit gaps
                    ' then start at offset 120 on both sides.
                    Gr.DrawLine(Pn, TabLeft, OriginH + 40, TabLeft, OriginH - 40)
                    Gr.DrawLine(Pn, TabLeft + TabW, OriginH + 40, TabLeft + TabW, OriginH - 40)

                    AlignOffset = 120
                    ' The loop stops 200 short of the edge so the final segment can be drawn to
                    ' the exact corner. For a half-height of 400, one dash covers 120–200 and the
                    ' remaining piece covers 280–400.
                    While AlignOffset < TabH / 2 - 200
                        Gr.DrawLine(Pn, TabLeft, OriginH - AlignOffset, TabLeft, OriginH - AlignOffset - 80)
                        Gr.DrawLine(Pn, TabLeft, OriginH + AlignOffset, TabLeft, OriginH + AlignOffset + 80)
                        Gr.DrawLine(Pn, TabLeft + TabW, OriginH - AlignOffset, TabLeft + TabW, OriginH - AlignOffset - 80)
                        Gr.DrawLine(Pn, TabLeft + TabW, OriginH + AlignOffset, TabLeft + TabW, OriginH + AlignOffset + 80)
                        AlignOffset = AlignOffset + 160
                    End While

                    ' This closes the outline to TabTop or TabTop + TabH from wherever the dash
                    ' pattern stopped, so corners are always reached.
                    If AlignOffset < TabH / 2 Then
                        Gr.DrawLine(Pn, TabLeft, OriginH - AlignOffset, TabLeft, TabTop)
                        Gr.DrawLine(Pn, TabLeft, OriginH + AlignOffset, TabLeft, TabTop + TabH)
                        Gr.DrawLine(Pn, TabLeft + TabW, OriginH - AlignOffset, TabLeft + TabW, TabTop)
                        Gr.DrawLine(Pn, TabLeft + TabW, OriginH + AlignOffset, TabLeft + TabW, TabTop + TabH)
                    End If

                    Gr.DrawLine(Pn, OriginW - 40, TabTop, OriginW + 40, TabTop)
                    Gr.DrawLine(Pn, OriginW - 40, TabTop + TabH, OriginW + 40, TabTop + TabH)

                    AlignOffset = 120
                    ' The same dash pattern runs horizontally along the top and bottom edges,
                    ' measured from OriginW.
                    While AlignOffset < TabW / 2 - 200
                        Gr.DrawLine(Pn, OriginW - AlignOffset, TabTop, OriginW - AlignOffset - 80, TabTop)
                        Gr.DrawLine(Pn, OriginW + AlignOffset, TabTop, OriginW + AlignOffset + 80, TabTop)
                        Gr.DrawLine(Pn, OriginW - AlignOffset, TabTop + TabH, OriginW - AlignOffset - 80, TabTop + TabH)
                        Gr.DrawLine(Pn, OriginW + AlignOffset, TabTop + TabH, OriginW + AlignOffset + 80, TabTop + TabH)
                        AlignOffset = AlignOffset + 160
                    End While

                    If AlignOffset < TabW / 2 Then
                        Gr.DrawLine(Pn, OriginW - AlignOffset, TabTop, TabLeft, TabTop)
                        Gr.DrawLine(Pn, OriginW + AlignOffset, TabTop, TabLeft + TabW, TabTop)
                        Gr.DrawLine(Pn, OriginW - AlignOffset, TabTop + TabH, TabLeft, TabTop + TabH)
                        Gr.DrawLine(Pn, OriginW + AlignOffset, TabTop + TabH, TabLeft + TabW, TabTop + TabH)
                    End If
                    'End 2001.10.20
                End If

                ' W2 sits 20 below the tab and T2 sits 20 left of it. Both use the tab box
                ' actually drawn, whether solid or dashed.
                If DrawDimens = True And ComponentIsTop = True Then
                    'Tab W2
                    StartW = TabLeft
                    StartH = TabTop + TabH + 20
                    EndWFit = TabLeft + TabW
                    EndWExtend = EndWFit + 40
                    EndHFit = StartH
                    AlignTo = OriginCYVH + CYV2 + 60
                    TextStr = "W2"
                    DrawDimensH()

                    'Tab T2
                    StartW = TabLeft - 20
                    StartH = TabTop
                    EndWFit = StartW
                    EndHFit = TabTop + TabH
                    EndHExtend = OriginCYVH + CYV2 + 60
                    AlignTo = OriginCYVW - 80
                    Offset = 0
                    TextStr = "T2"
                    DrawDimensV()
                End If
            End If
        End If

        ' The terminal brush is disposed here. A new pen at width 10 in the line colour is used
        ' for the side-view body.
        TermBr.Dispose()
        Pn.Dispose()
        Pn = New Pen(grComponentLine)
        Pn.Width = 10

        'Draw Chip
        SFSTerminalForSideCut = OriginCYVH + CYV2 + 300
        If DrawSOJ = True Then
            Dim DrawLocate, DrawUp, DrawDown, DrawHalfLUp As Integer

            ' The SOJ body is an octagon with 20-unit chamfers. Its widest point is at 40% of
            ' BodyZ and its bottom is at 80%. Example: BodyZ 250 gives DrawUp = top + 100,
            ' DrawDown = top + 200 and DrawHalfLUp = 100.
            DrawLocate = OriginCYVH + CYV2 + 300
            DrawUp = CInt(DrawLocate + 0.4 * BodyZ)
            DrawDown = CInt(DrawLocate + 0.8 * BodyZ)
            DrawHalfLUp = CInt(0.4 * BodyZ)

            'draw body
            ReDim DrawP(0 To 7)
            DrawPf1 = New Point(OriginBodyW, DrawUp + 20)
            DrawP(0) = DrawPf1
            DrawPf2 = New Point(OriginBodyW, DrawUp - 20)
            DrawP(1) = DrawPf2
            DrawPf3 = New Point(OriginBodyW + 20, DrawLocate)
            DrawP(2) = DrawPf3
            DrawPf4 = New Point(OriginBodyW + BodyA - 20, DrawLocate)
            DrawP(3) = DrawPf4
            DrawPf5 = New Point(OriginBodyW + BodyA, DrawUp - 20)
            DrawP(4) = DrawPf5
            DrawPf6 = New Point(OriginBodyW + BodyA, DrawUp + 20)
            DrawP(5) = DrawPf6
            DrawPf7 = New Point(OriginBodyW + BodyA - 20, DrawDown)
            DrawP(6) = DrawPf7
            DrawPf8 = New Point(OriginBodyW + 20, DrawDown)
            DrawP(7) = DrawPf8
            Gr.DrawPolygon(Pn, DrawP)

            ' Leads are stroked with a 20-wide pen in the terminal colour, so the remaining
            ' side-view shapes appear as solid bars.
            Pn.Dispose()
            Pn = New Pen(grComponentTerminal)
            Pn.Width = 20

            'draw heel 
            ReDim DrawP(0 To 2)

            DrawPf1 = New Point(OriginBodyW, DrawUp)
            DrawP(0) = DrawPf1
            DrawPf2 = New Point(OriginW - HalfL + 10, DrawUp)
            DrawP(1) = DrawPf2
            DrawPf3 = New Point(OriginW - HalfL + 10, DrawDown)
            DrawP(2) = DrawPf3
            Gr.DrawLines(Pn, DrawP)

            'draw rounded corner
            StartW = OriginW - HalfL + 10
            ' The arc's box is centred vertically on DrawDown. With DrawHalfLUp 100 it spans
            ' DrawDown - 40 to DrawDown + 40. Sweeping 0 to 180 degrees draws the lower half,
            ' curling the lead back under the body.
            StartH = CInt(DrawDown - 0.5 * DrawHalfLUp + 10)
            Gr.DrawArc(Pn, StartW, StartH, TermT - 20, DrawHalfLUp - 20, 0, 180)

            'draw toe 
            ReDim DrawP(0 To 2)

            DrawPf1 = New Point(OriginBodyW + BodyA, DrawUp)
            DrawP(0) = DrawPf1
            DrawPf2 = New Point(OriginW + HalfL - 10, DrawUp)
            DrawP(1) = DrawPf2
            DrawPf3 = New Point(OriginW + HalfL - 10, DrawDown)
            DrawP(2) = DrawPf3
            Gr.DrawLines(Pn, DrawP)

            'draw rounded corner
            StartW = OriginW + HalfL - TermT + 10
            Gr.DrawArc(Pn, StartW, StartH, TermT - 20, DrawHalfLUp - 20, 0, 180)

            'dimension at bottom
            If DrawDimens = True And ComponentIsTop = True Then
                ' The SOJ view adds its own H and S dimensions on the opposite side of the
                ' terminals from those in the common block below.
                StartW = OriginLead1W + 30
                StartH = SFSTerminalForSideCut + BodyZ
                EndWFit = OriginBodyW - 10
                EndHFit = SFSTerminalForSideCut
                EndHExtend = EndHFit - 40
                AlignTo = OriginLead1W - 60 'lead1 is same as leadn 
                Offset = 0
                TextStr = "H"
                DrawDimensV()

                StartW = OriginLead1W + LeadSpan - TermT
                StartH = SFSTerminalForSideCut + BodyZ - 20
                EndWFit = OriginLead1W + TermT
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = SFSTerminalForSideCut + BodyZ + 60
                TextStr = "S"
                DrawDimensH()
            End If
        Else
            ' LeadStyle 0 draws a chamfered body with gull-wing leads. Any other value draws a
            ' plain rectangle with L-shaped leads.
            If Me.LeadStyle = 0 Then
                'Draw Gull Wing Terminals
                ReDim DrawP(0 To 8)

                ' The body polygon's bottom sits 20 above top + BodyZ and its sides meet at half
                ' height, leaving room for the feet below.
                StartH = SFSTerminalForSideCut + BodyZ
                DrawPf1 = New Point(OriginBodyW + 20, StartH - 20)
                DrawP(0) = DrawPf1
                DrawPf2 = New Point(OriginBodyW, StartH - HalfBodyZ)
                DrawP(1) = DrawPf2
                DrawPf3 = New Point(OriginBodyW, StartH - HalfBodyZ - 20)
                DrawP(2) = DrawPf3
                DrawPf4 = New Point(OriginBodyW + 20, SFSTerminalForSideCut)
                DrawP(3) = DrawPf4
                StartW = OriginBodyW + BodyA
                DrawPf5 = New Point(StartW - 20, SFSTerminalForSideCut)
                DrawP(4) = DrawPf5
                DrawPf6 = New Point(StartW - 20, SFSTerminalForSideCut)
                DrawP(5) = DrawPf6
                DrawPf7 = New Point(StartW, StartH - HalfBodyZ - 20)
                DrawP(6) = DrawPf7
                DrawPf8 = New Point(StartW, StartH - HalfBodyZ)
                DrawP(7) = DrawPf8
                DrawPf1 = New Point(StartW - 20, StartH - 20)
                DrawP(8) = DrawPf1

                Gr.DrawPolygon(Pn, DrawP)

                'Draw Heel and Toe
                Pn.Dispose()
                Pn = New Pen(grComponentTerminal)
                Pn.Width = 20

                Dim DrawLeadBRy As Integer
                ' Horizontal run of the sloped lead section. Example: LeadL 150 and TermT 50 give
                ' 50.
                DrawLeadBRy = CInt(0.5 * (LeadL - TermT))

                ReDim DrawP(0 To 3)

                ' Each lead is a foot of length TermT - 10 at the bottom (5 above top + BodyZ),
                ' then a slope up to half height, then a short run into the body edge.
                StartH = SFSTerminalForSideCut + BodyZ - 5
                DrawPf1 = New Point(OriginW - HalfL, StartH)
                DrawP(0) = DrawPf1
                DrawPf2 = New Point(OriginW - HalfL + TermT - 10, StartH)
                DrawP(1) = DrawPf2

                StartH = SFSTerminalForSideCut + BodyZ - HalfBodyZ - 10
                DrawPf3 = New Point(OriginBodyW - DrawLeadBRy, StartH)
                DrawP(2) = DrawPf3
                DrawPf4 = New Point(OriginBodyW, StartH)
                DrawP(3) = DrawPf4
                Gr.DrawLines(Pn, DrawP)

                StartH = SFSTerminalForSideCut + BodyZ - 5
                DrawPf1 = New Point(OriginW + HalfL, StartH)
                DrawP(0) = DrawPf1
                DrawPf2 = New Point(OriginW + HalfL - TermT + 10, StartH)
                DrawP(1) = DrawPf2

                StartH = SFSTerminalForSideCut + BodyZ - HalfBodyZ - 10
                ' The right lead's inner end is measured from OriginW + HalfBodyA rather than from
                ' OriginBodyW + BodyA.
                StartW = OriginW + HalfBodyA
                DrawPf3 = New Point(StartW + DrawLeadBRy, StartH)
                DrawP(2) = DrawPf3
                DrawPf4 = New Point(StartW, StartH)
                DrawP(3) = DrawPf4
                Gr.DrawLines(Pn, DrawP)
            Else
                'draw normal terminal
                Gr.DrawRectangle(Pn, OriginBodyW, SFSTerminalForSideCut, BodyA, BodyZ - 20)

                Pn.Dispose()
                Pn = New Pen(grComponentTerminal)
                Pn.Width = 20
                ReDim DrawP(0 To 2)

                'draw lefthand side
                StartH = SFSTerminalForSideCut + BodyZ - 5
                DrawPf1 = New Point(OriginW - HalfL, StartH)
                DrawP(0) = DrawPf1
                DrawPf2 = New Point(OriginBodyW - 10, StartH)
                DrawP(1) = DrawPf2
                DrawPf3 = New Point(OriginBodyW - 10, SFSTerminalForSideCut + HalfBodyZ - 10)
                DrawP(2) = DrawPf3
                Gr.DrawLines(Pn, DrawP)

                StartH = SFSTerminalForSideCut + BodyZ - 5
                StartW = OriginBodyW + BodyA + 10
                DrawPf1 = New Point(OriginW + HalfL, StartH)
                DrawP(0) = DrawPf1
                DrawPf2 = New Point(StartW, StartH)
                DrawP(1) = DrawPf2
                DrawPf3 = New Point(StartW, SFSTerminalForSideCut + HalfBodyZ - 10)
                DrawP(2) = DrawPf3
                Gr.DrawLines(Pn, DrawP)
            End If
        End If

        'Draw component dimensions
        If DrawDimens = True And ComponentIsTop = True Then
            'Draw  H dimensions
            StartW = OriginLead1W - 20
            ' H spans the full side-view height, from top + BodyZ up to the top line.
            StartH = SFSTerminalForSideCut + BodyZ
            EndWFit = OriginBodyW - 10
            EndHFit = SFSTerminalForSideCut
            EndHExtend = EndHFit - 40
            AlignTo = OriginLead1W - 60
            Offset = 0
            TextStr = "H"
            DrawDimensV()

            'Draw S dimensions 
            StartW = OriginLead1W + TermT
            ' S is the inner gap between the two terminals: from OriginLead1W + TermT to
            ' OriginLead1W + LeadSpan - TermT.
            StartH = SFSTerminalForSideCut + BodyZ + 20
            EndWFit = OriginLead1W + LeadSpan - TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = SFSTerminalForSideCut + BodyZ + 60
            TextStr = "S"
            DrawDimensH()

            'Draw A dimensions 
            StartW = OriginBodyW
            ' BodyZ3 sets the height of the A dimension inside the side view, and its label is
            ' aligned 60 above the side view.
            StartH = SFSTerminalForSideCut + BodyZ3 - 40
            EndWFit = OriginBodyW + BodyA
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = SFSTerminalForSideCut - 60
            TextStr = "A"
            DrawDimensH()

            'Draw B dimensions
            StartW = OriginBodyW - 10
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyB
            EndHExtend = EndHFit + 40
            ' Without SOD, SOJ or CFP the label moves further left, to -180, clearing the T2 tab
            ' dimension aligned at OriginCYVW - 80.
            If DrawSOD = True Or DrawSOJ = True Or DrawCFP = True Then
                AlignTo = OriginCYVW - 60
            Else
                AlignTo = OriginCYVW - 180
            End If
            Offset = 0
            TextStr = "B"
            DrawDimensV()

            'Draw L dimensions
            StartW = OriginLead1W
            StartH = OriginLead1H - 20
            EndWFit = OriginLead1W + LeadSpan
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "L"
            DrawDimensH()

            'Draw T1 dimensions
            StartW = OriginLead1W + TermT
            StartH = SFSTerminalForSideCut + BodyZ + 20
            EndWFit = OriginLead1W
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = SFSTerminalForSideCut + BodyZ + 60
            TextStr = "T1"
            DrawDimensH()

            'Draw W1 dimensions
            StartW = OriginLead1W + LeadSpan + 20
            ' W1 measures the last pin row, PinCount2 - 1 pitches below the first row.
            StartH = OriginLead1H + drawPitch * (PinCount2 - 1)
            EndWFit = StartW
            EndHFit = StartH + TermW
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYV1 + 60
            Offset = 1
            TextStr = "W1"
            DrawDimensV()

            'Draw P dimensions 
            If PinCount > 2 Then
                StartW = OriginLead1W + LeadSpan + 20
                StartH = OriginLead1H + HalfTermW + drawPitch
                EndWFit = StartW
                EndHFit = OriginLead1H + HalfTermW
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYVW + CYV1 + 60
                Offset = 1
                TextStr = "P"
                DrawDimensV()
            End If
        End If
    End Sub
    '================================================================

    '================================================================
    'Draw Goal Land Pattern
    '================================================================
    Public Sub DrawGoals()
        Dim j As Integer
        Dim ScOriginBodyW, ScOriginBodyH, ScBodyA, ScBodyB As Integer
        Dim ScOriginLead1W, ScOriginLead1H, ScTermT, ScTermW, ScLeadSpan As Integer
        Dim ScOriginW, ScHalfTabLeadW, ScOriginH, ScHalfTabLeadH, ScTabLeadW, ScTabLeadH As Integer
        Dim SFCPForSideCut, SFTerminalAbove As Integer
        Dim DrawPt() As Point
        Dim DrawPt1, DrawPt2, DrawPt3 As Point
        Dim DrawP() As Point
        Dim DrawPf1, DrawPf2, DrawPf3 As Point

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)
        Pn.Width = 1
        ' Scaling by 1/DrawScale while multiplying every coordinate by DrawScale keeps shapes in
        ' place but makes the width-1 pen DrawScale times thinner. DrawScale must be non-zero.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)  '2000.08.17

        'Body
        ScOriginBodyW = OriginBodyW * DrawScale
        ScOriginBodyH = OriginBodyH * DrawScale
        ScBodyA = BodyA * DrawScale
        ScBodyB = BodyB * DrawScale

        ScOriginLead1W = OriginLead1W * DrawScale
        ScOriginLead1H = OriginLead1H * DrawScale
        ScTermT = TermT * DrawScale
        ScTermW = TermW * DrawScale
        ScLeadSpan = LeadSpan * DrawScale

        ScOriginW = OriginW * DrawScale
        ScHalfTabLeadW = HalfTabLeadW * DrawScale
        ScOriginH = OriginH * DrawScale
        ScHalfTabLeadH = HalfTabLeadH * DrawScale
        ScTabLeadW = TabLeadW * DrawScale
        ScTabLeadH = TabLeadH * DrawScale

        Gr.DrawRectangle(Pn, ScOriginBodyW, ScOriginBodyH, ScBodyA, ScBodyB)

        StartW = ScOriginLead1W
        StartH = ScOriginLead1H
        For j = 1 To PinCount2 Step 1 'PinCount
            TextStr = CStr(j)
            ' Goal pads are outlined at the same positions as the component terminals but only
            ' TermT long, not LeadL.
            Gr.DrawRectangle(Pn, StartW, StartH, ScTermT, ScTermW)
            Gr.DrawRectangle(Pn, StartW + ScLeadSpan - ScTermT, StartH, ScTermT, ScTermW)
            StartH = StartH + drawPitch * DrawScale
        Next j

        'Start Draw Tab Goal Land
        If CheckBoxTab.Checked = True Then
            SFCPForSideCut = ScOriginW - ScHalfTabLeadW
            SFTerminalAbove = ScOriginH - ScHalfTabLeadH
            Gr.DrawRectangle(Pn, SFCPForSideCut, SFTerminalAbove, ScTabLeadW, ScTabLeadH)
        End If
        ' The scale is undone before dimensions, so the dimension routines work in normal units.
        ' Any early exit between these two calls would leave Gr scaled.
        Gr.ScaleTransform(DrawScale, DrawScale) '2000.08.17

        'Start Draw Goal Dimension
        If DrawDimens = True And GoalIsTop = True Then

            Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            ' The previous font is disposed before replacement because TextFont is a shared field.
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TextBr As New SolidBrush(grText)

            StartW = OriginLead1W
            ' Leaders start at the vertical centre of the last pin's left terminal.
            StartH = OriginLead1H + drawPitch * (PinCount2 - 1) + CInt(TermW / 2)
            ' The straight leader is labelled TOE, and the angled one below it is labelled HEEL.
            ' For SOJ the two labels swap.
            Gr.DrawLine(Pn, StartW - 20, StartH, OriginCYVW - 40, StartH)
            ReDim DrawPt(0 To 2)
            DrawPt1 = New Point(StartW + TermT + 20, StartH)
            DrawPt(0) = DrawPt1
            DrawPt2 = New Point(StartW + TermT + 80, StartH + 80)
            DrawPt(1) = DrawPt2
            DrawPt3 = New Point(OriginCYVW - 40, StartH + 80)
            DrawPt(2) = DrawPt3
            Gr.DrawLines(Pn, DrawPt)

            If DrawSOJ = True Then
                Gr.DrawString("HEEL", TextFont, TextBr, OriginCYVW - 240, StartH - 35)
                Gr.DrawString("TOE", TextFont, TextBr, OriginCYVW - 270, StartH + 45)
            Else
                Gr.DrawString("TOE", TextFont, TextBr, OriginCYVW - 230, StartH - 35)
                Gr.DrawString("HEEL", TextFont, TextBr, OriginCYVW - 250, StartH + 45)
            End If

            ReDim DrawP(0 To 2)

            ' The SIDE leader starts at the top-middle of the last left terminal and runs up-left
            ' 60 before heading to the label.
            DrawPf1 = New Point(StartW + CInt(0.5 * TermT), StartH - CInt(0.5 * TermW))
            DrawP(0) = DrawPf1
            DrawPf2 = New Point(StartW + CInt(0.5 * TermT) - 60, StartH - CInt(0.5 * TermW) - 60)
            DrawP(1) = DrawPf2
            DrawPf3 = New Point(OriginCYVW - 40, StartH - CInt(0.5 * TermW) - 60)
            DrawP(2) = DrawPf3
            Gr.DrawLines(Pn, DrawP)
            Gr.DrawString("SIDE", TextFont, TextBr, OriginCYVW - 240, StartH - CInt(0.5 * TermW) - 95)
            TextBr.Dispose()

            'Goals G1
            StartW = OriginW + HalfC - HalfPadY
            StartH = OriginPad1H - 10
            EndWFit = OriginW - HalfC + HalfPadY
            EndWExtend = OriginCYVW - 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "G1"
            DrawDimensH()

            'Goals Z1
            StartW = OriginW - HalfC - HalfPadY
            StartH = OriginPad1H - 10
            EndWFit = OriginW + HalfC + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 140
            TextStr = "Z1"
            DrawDimensH()

            'Goals GX
            If PinCount > 2 Then
                ' GX is the gap between adjacent pads: pitch minus PadX, e.g. 127 - 60 = 67.
                StartW = OriginW + HalfC + HalfPadY
                StartH = OriginPad1H + PadX
                EndWFit = StartW
                EndHFit = OriginPad1H + drawPitch
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYVW + CYV1 + 60
                Offset = 1
                TextStr = "GX"
                DrawDimensV()

                'Draw Goals G dimensions
                If CheckBoxTab.Checked = True And HalfTabPadW > 0 And HalfTabPadH > 0 Then
                    StartW = OriginW + HalfTabPadW
                    StartH = OriginH + HalfTabPadH + 20
                    EndWFit = OriginPadnW + PadX
                    EndWExtend = OriginCYVW + CYV1 + 40
                    EndHFit = OriginPadnH
                    AlignTo = OriginCYVH + CYV2 + 60
                    TextStr = "G"
                    DrawDimensH()
                End If
            End If
        End If
    End Sub
    '================================================================

    '================================================================
    'DrawComponents on Assembly Layer
    '================================================================
    Public Sub DrawAsy()
        Dim j As Integer
        Dim DrawP() As Point
        Dim DrawPf1, DrawPf2, DrawPf3 As Point

        If Pn IsNot Nothing Then Pn.Dispose()
        If Br IsNot Nothing Then Br.Dispose()
        Pn = New Pen(grAssembly)
        Br = New SolidBrush(grAssembly)

        Pn.Width = 20

        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyA, BodyB)

        ' The pin-1 marker is chosen in order: a SOD strip, then an SOJ circle offset from pad 1,
        ' then by DualCalc.Amax. Above 3 gives a circle, above 1.5 gives a filled 60-unit corner
        ' triangle, otherwise there is no marker.
        If DrawSOD = True Then
            Gr.FillRectangle(Br, OriginBodyW, OriginBodyH, 100, BodyB)

        ElseIf DrawSOJ = True Then
            Gr.DrawEllipse(Pn, OriginPad1W + PadY + 40, OriginBodyH + 40, 100, 100)

        Else
            If DualCalc.Amax > 3 Then
                Gr.DrawEllipse(Pn, OriginBodyW + 40, OriginBodyH + 40, 100, 100)
            ElseIf DualCalc.Amax > 1.5 Then
                ReDim DrawP(0 To 2)
                DrawPf1 = New Point(OriginBodyW, OriginBodyH)
                DrawP(0) = DrawPf1
                DrawPf2 = New Point(OriginBodyW + 60, OriginBodyH)
                DrawP(1) = DrawPf2
                DrawPf3 = New Point(OriginBodyW, OriginBodyH + 60)
                DrawP(2) = DrawPf3

                Gr.FillPolygon(Br, DrawP)
            End If
        End If

        'Start drawing the terminal
        For j = 1 To DualCalc.Pins Step 1
            'Calc the terminal center
            StartW = OriginW + CInt(100 * DualCalc.PadLocation(0, j))
            StartH = OriginH - CInt(100 * DualCalc.PadLocation(1, j))

            ' The pen width becomes the pad height, so a horizontal line of length PadY paints a
            ' PadY x PadX pad. The width stays at PadX after the loop.
            Pn.Width = PadX

            ' Pad shape "R" is a plain bar. Any other value becomes an obround: two PadX circles
            ' at the ends, joined by a line shortened by HalfPadX at each end. With PadY 200 and
            ' PadX 100, the pad spans StartW - 100 to StartW + 100.
            If DualCalc.txtPadShape = "R" Then
                Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
            Else
                Gr.FillEllipse(Br, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
                Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
                Gr.FillEllipse(Br, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
            End If
        Next j

        'Draw ASSEMBLY-side dimensions
        If DrawDimens = True And AssemblyIsTop = True Then
            'Draw Bmax dimenions
            StartW = OriginBodyW - 30
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + BodyB
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 120
            Offset = 0
            TextStr = "Bmax"
            DrawDimensV()

            'Draw Amax dimensions
            StartW = OriginBodyW
            StartH = OriginBodyH + BodyB + 30
            EndWFit = OriginBodyW + BodyA
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYV2 + 60
            TextStr = "Amax"
            DrawDimensH()
        End If
    End Sub
    '================================================================

End Class
