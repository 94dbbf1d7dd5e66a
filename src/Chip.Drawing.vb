' Turns a two-terminal part's tabular dimensions into a scaled drawing on a bitmap shown in either
' the viewer or the preview picture box. The usual path is Plot, which converts TwoPinCalc values
' to drawing units and sets the extent, then InitView for the fit scale, ResetOrigin for the
' centre point, and DrawObject, which sets the corner origins and paints every enabled layer.
' Layers share the graphics object, pen, colours, origins and a set of dimension fields (StartW,
' StartH, EndWFit, AlignTo, TextStr and others) that each layer fills in before calling
' DrawDimensH or DrawDimensV. EnablePreview, set by SetUpForSearch or SetUpForView, decides which
' picture box GetGraphicsObject draws into.
Partial Public Class Chip
    Inherits Form


    Public Sub Plot()
        'Converts the variables form the tabular format to drawing format
        BodyW = TwoPinCalc.L1nom * 100.0
        TermW = TwoPinCalc.W1nom * 100.0
        TermT = 100.0 * TwoPinCalc.T1nom

        TermZ = TwoPinCalc.Hmax * 100.0
        PadH = TwoPinCalc.X1 * 100.0
        PadW = TwoPinCalc.Y1 * 100.0
        PadC = TwoPinCalc.C1 * 100.0
        CYW = TwoPinCalc.V1 * 100.0
        CYH = TwoPinCalc.V2 * 100.0

        PadW2 = PadW / 2.0
        PadH2 = PadH / 2.0
        HalfC = PadC / 2.0

        ' The silk half-extents are half of R1 or R2 in drawing units (times 50), nudged by 10.
        ' For example, R1 = 2.0 gives SilkW2 = 110, and R2 = 1.0 gives SilkH2 = 40.
        SilkW2 = CInt(TwoPinCalc.R1 * 50.0) + 10
        SilkH2 = CInt(TwoPinCalc.R2 * 50.0) - 10
        TermW2 = TermW / 2.0
        TermZ2 = TermZ / 2.0

        ' A new part always starts from the home pan offset, so panning from the last part does
        ' not carry over.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

        ' The extent adds an 800-unit margin. The height covers both the top view (TermW tall) and
        ' the side view (TermZ tall) drawn below it, and InitView and ResetOrigin use it to fit
        ' and centre the drawing.
        MaxW = BodyW + 800
        MaxH = TermW + TermZ + 800
    End Sub


    Public Sub SetObjectOrigins()
        ' Converts the centre point from ResetOrigin into top-left corners for the courtyard and
        ' body rectangles, so both are centred on OriginW/OriginH. It must run after ResetOrigin,
        ' and it runs again on each DrawObject call.
        OriginCYW = OriginW - CInt(CYW / 2.0)
        OriginCYH = OriginH - CInt(CYH / 2.0)

        OriginBodyW = OriginW - CInt(BodyW / 2.0)
        OriginTermW = OriginH - CInt(TermW / 2.0)
    End Sub

    Public Sub DrawObject()
        ' In search mode with nothing selected there is no part data to draw, so the current image
        ' is left as it is.
        If GroupBoxSearch.Visible And txtPreview = "Nothing Selected" Then Exit Sub

        SetObjectOrigins()

        If CheckBoxDimensOn.Checked Then
            DrawDimens = True
        Else : DrawDimens = False
        End If

        If CheckBoxPinNoOn.Checked Then
            DrawPinNumbers = True
        Else : DrawPinNumbers = False
        End If

        'Set the color of each object
        grBackcolor = scrBackcolor
        grComponentLine = scrComponentLine
        grComponentTerminal = scrComponentTerminal
        grSilk = scrSilk
        grDot = scrDot
        grGoal = scrGoal
        grAssembly = scrAssembly
        grCourtyard = scrCourtyard
        grLand = scrLand
        grText = scrText

        grGrid = scrGrid
        ' GetGraphicsObject returns a fresh Graphics with an identity transform. That is why the
        ' scale is applied here, once per redraw, and the layer routines that undo it must put it
        ' back.
        Gr = GetGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)


        'These flags need to be set false everytime DrawObject is used
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        'The following lines draw all object to the graphics object as indicated by the user check boxes
        If CheckBoxCompOn.Checked And Not RadioButtonCompTop.Checked Then DrawCompStd()
        If CheckBoxGoalsOn.Checked And Not RadioButtonGoalsTop.Checked Then DrawGoalsStd()
        If CheckBoxAsyOn.Checked And Not RadioButtonAsyTop.Checked Then DrawAsyStd()
        If CheckBoxSilkOn.Checked And Not RadioButtonSilkTop.Checked Then DrawSilkStd()
        If CheckBoxCYOn.Checked And Not RadioButtonCYTop.Checked Then DrawCYStd()
        If CheckBoxLandOn.Checked And Not RadioButtonLandTop.Checked Then DrawCalculatedLand()

        'These lines draw objects received by user radio button
        If RadioButtonCompTop.Checked Then
            'Draw the Component objects and dimensions
            ComponentIsTop = True
            DrawCompStd()
        ElseIf RadioButtonGoalsTop.Checked Then
            'Draw the Goals objects and dimensions
            GoalIsTop = True
            DrawGoalsStd()
        ElseIf RadioButtonAsyTop.Checked Then
            'Draw the Assembly objects and dimensions
            AssemblyIsTop = True
            DrawAsyStd()
        ElseIf RadioButtonSilkTop.Checked Then
            'Draw the Top Silk objects and dimensions
            SilkIsTop = True
            DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked Then
            'Draw the Courtyard objects and dimensions
            CourtyardIsTop = True
            DrawCYStd()
        ElseIf RadioButtonLandTop.Checked Then
            'Draw the Land objects and dimensions
            LandIsTop = True
            DrawCalculatedLand()
        End If

        'If user checks a grid, draw it
        If CheckBoxGridOn.Checked Then DrawGrid()

        'force the drawing to occur
        Invalidate()
    End Sub

    Public Sub InitView()
        ' Initialize proper control Window height (WindowH) and width (WindowW)
        If EnablePreview = False Then
            ' The window size comes from whichever picture box GetGraphicsObject will draw into,
            ' so EnablePreview must already be set.
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        'DrawScaleinit adjusts the ratio of width and height in the GroupBoxViewer.
        Dim SW As Single = WindowW / MaxW
        Dim SH As Single = WindowH / MaxH
        ' Takes the smaller ratio so the whole extent fits in both directions. For example, a 400
        ' by 300 window with MaxW 1000 and MaxH 500 gives SW 0.4 and SH 0.6, so 0.4 is used.
        If SW < SH Then
            DrawScaleInit = SW
        Else
            DrawScaleInit = SH
        End If

        DrawScale = DrawScaleInit
    End Sub

    Public Sub ResetOrigin()
        Dim C As Double

        'DrawScale is kept in range of 0.01 to 10
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        ' MaxW * C works out to BodyW / 2. For example, WindowW 400, DrawScale 0.4, MaxW 1000,
        ' BodyW 200 and OffsetW 0 give 500 + 500 - 100 = 900.
        C = BodyW / 2.0 / MaxW
        OriginW = CInt((0.5 * WindowW / DrawScale) + (MaxW / 2.0) - (MaxW * C) + OffsetW)

        C = TermW / 2.0 / MaxH
        ' The vertical centre uses the opposite signs from the horizontal one, taking MaxH / 2 off
        ' and adding TermW / 2. This places the top view so the side view drawn below it still
        ' fits.
        OriginH = CInt((0.5 * WindowH / DrawScale) - (MaxH / 2.0) + (MaxH * C) + OffsetH)

    End Sub

    Public Sub PreviewGraphic()
        ' This must be set before GetGraphicsObject so that the text goes to the preview box and
        ' not the viewer.
        EnablePreview = True

        Gr = GetGraphicsObject()

        'Set background color
        Gr.Clear(Color.Black)


        TextFont = New Font("System", 18, FontStyle.Regular)


        Dim TextWidth As Integer
        Dim TextHeight As Integer
        Dim sz As New SizeF
        sz = Gr.MeasureString(txtPreview, TextFont)
        ' Half the measured text size is taken off the box centre to centre the string. For
        ' example, 120 by 30 text in a 300 by 200 box is drawn at (90, 85).
        TextWidth = CInt(sz.Width / 2.0)
        TextHeight = CInt(sz.Height / 2.0)

        Dim TextCenterW As Integer = CInt(PictureBoxPreview.Width / 2.0)
        Dim TextCenterH As Integer = CInt(PictureBoxPreview.Height / 2.0)

        Gr.DrawString(txtPreview, TextFont, New SolidBrush(Color.LightGray),
                         CInt(TextCenterW - TextWidth), CInt(TextCenterH - TextHeight))

        Invalidate()
    End Sub

    Public Sub SetUpForSearch()
        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        EnablePreview = True
    End Sub

    Public Sub SetUpForView()
        ' Puts the mouse reference point back at the viewer's centre each time the viewer is
        ' shown.
        MouseX = CInt(PictureBoxViewer.Width / 2.0)
        MouseY = CInt(PictureBoxViewer.Height / 2.0)
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False
    End Sub

    Public Function GetGraphicsObject() As Graphics
        Dim MyBitmap As Bitmap
        Dim OldImage As Image = Nothing

        If EnablePreview = False Then
            ' A new bitmap sized to the current target box is made on every call, so a resized box
            ' is picked up at the next redraw.
            MyBitmap = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            OldImage = PictureBoxViewer.Image
            ' The new bitmap goes into the box before the old image is disposed, so the box never
            ' holds a disposed image.
            PictureBoxViewer.Image = MyBitmap
        Else
            MyBitmap = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            OldImage = PictureBoxPreview.Image
            PictureBoxPreview.Image = MyBitmap
        End If

        ' The previous Graphics and image are released here. The caller must store the returned
        ' object in Gr so the next call can dispose it in turn.
        If Gr IsNot Nothing Then Gr.Dispose()
        If OldImage IsNot Nothing Then OldImage.Dispose()

        Return Graphics.FromImage(MyBitmap)
    End Function

    'This code draws the component to an approximately standard SMT 0805 style resitor  
    Public Sub DrawCompStd()

        Pn = New Pen(grComponentLine)
        Pn.Width = 10

        Dim BrushCompTerm As New SolidBrush(grComponentTerminal)

        ' The side view sits 250 units below the bottom of the courtyard. Its top edge is shared
        ' by the side-view drawing, the dimple and the H and S dimensions.
        Dim CYYH As Integer = OriginCYH + CYH + 250

        'This code draws the body
        Gr.DrawRectangle(Pn, OriginBodyW, OriginTermW, BodyW, TermW)

        If DrawDimple Then
            ' Two 40 by 40 marks sit just left of the body. One is centred on the top view's
            ' mid-height and the other on the side view's mid-height.
            Gr.FillRectangle(BrushCompTerm, OriginBodyW - 40, OriginTermW + TermW2 - 20, 40, 40)
            Gr.FillRectangle(BrushCompTerm, OriginBodyW - 40, CYYH + TermZ2 - 20, 40, 40)
        End If

        ' This code draws the left termianl
        Gr.FillRectangle(BrushCompTerm, OriginBodyW, OriginTermW, TermT, TermW)

        'This code draws the right termianl
        Gr.FillRectangle(BrushCompTerm, OriginBodyW + BodyW - TermT, OriginTermW, TermT, TermW)

        ' Part names starting with CAP get plain full-height terminal blocks in the side view.
        ' Other parts get an inset body outline and bracket-shaped terminals.
        If LandName.StartsWith("CAP") Then
            ' This code draws the left termianl-bottom
            Gr.DrawRectangle(Pn, OriginBodyW, CYYH, BodyW, TermZ)
            Gr.FillRectangle(BrushCompTerm, OriginBodyW, CYYH, TermT, TermZ)

            'This code draws the right termianl-top
            Gr.FillRectangle(BrushCompTerm, OriginBodyW + BodyW - TermT, CYYH, TermT, TermZ)
        Else
            Gr.DrawRectangle(Pn, OriginBodyW + 15, CYYH + 15, BodyW - 30, TermZ - 30)

            ' These eight points outline a bracket TermT deep with 10-unit-thick top and bottom
            ' arms, so the terminal wraps around the inset body end. The right-hand bracket
            ' mirrors it from the body's right edge.
            Dim ptsLeft(7) As Point
            ptsLeft(0) = New Point(OriginBodyW, CYYH)
            ptsLeft(1) = New Point(OriginBodyW + TermT, CYYH)
            ptsLeft(2) = New Point(OriginBodyW + TermT, CYYH + 10)
            ptsLeft(3) = New Point(OriginBodyW + 10, CYYH + 10)
            ptsLeft(4) = New Point(OriginBodyW + 10, CYYH + TermZ - 10)
            ptsLeft(5) = New Point(OriginBodyW + TermT, CYYH + TermZ - 10)
            ptsLeft(6) = New Point(OriginBodyW + TermT, CYYH + TermZ)
            ptsLeft(7) = New Point(OriginBodyW, CYYH + TermZ)
            Gr.FillPolygon(BrushCompTerm, ptsLeft)

            Dim ptsRight(7) As Point
            ptsRight(0) = New Point(OriginBodyW + BodyW, CYYH)
            ptsRight(1) = New Point(OriginBodyW + BodyW - TermT, CYYH)
            ptsRight(2) = New Point(OriginBodyW + BodyW - TermT, CYYH + 10)
            ptsRight(3) = New Point(OriginBodyW + BodyW - 10, CYYH + 10)
            ptsRight(4) = New Point(OriginBodyW + BodyW - 10, CYYH + TermZ - 10)
            ptsRight(5) = New Point(OriginBodyW + BodyW - TermT, CYYH + TermZ - 10)
            ptsRight(6) = New Point(OriginBodyW + BodyW - TermT, CYYH + TermZ)
            ptsRight(7) = New Point(OriginBodyW + BodyW, CYYH + TermZ)
            Gr.FillPolygon(BrushCompTerm, ptsRight)
        End If


        'This code draws the dimensions
        If DrawDimens And ComponentIsTop Then
            'draw L
            StartW = OriginBodyW
            StartH = OriginH - TermW2 - 20
            EndWFit = OriginBodyW + BodyW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "L"
            DrawDimensH()

            'draw W
            StartW = OriginBodyW - 20
            StartH = OriginH + TermW2
            EndWFit = StartW
            EndHFit = OriginH - TermW2
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "W"
            DrawDimensV()

            'draw T
            StartW = OriginBodyW
            StartH = OriginTermW + TermW + 20
            EndWFit = OriginBodyW + TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "T"
            DrawDimensH()

            'draw H
            StartW = OriginBodyW - 20
            StartH = CYYH + TermZ
            EndWFit = StartW
            EndHFit = CYYH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "H"
            DrawDimensV()

            'draw S
            StartW = OriginBodyW + TermT
            StartH = CYYH + TermZ + 20
            EndWFit = OriginBodyW + BodyW - TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = CYYH + TermZ + 60
            TextStr = "S"
            DrawDimensH()
        End If

    End Sub

    Public Sub DrawGoalsStd()
        'Note, some varialbe were drawn to the scaleing factor to correct for 
        'the scale function.  
        Pn = New Pen(grGoal)
        Pn.Width = 1
        ' The scale is undone so the width-1 pen draws one device pixel at any zoom. Coordinates
        ' are multiplied by DrawScale by hand to land in the same places.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        'Draw the goal for body
        Dim BodyWGoal As Integer = CInt(OriginBodyW * DrawScale)
        Dim BodyHGoal As Integer = CInt(OriginTermW * DrawScale)
        Dim BodyWHGoal As Integer = CInt(BodyW * DrawScale)
        Dim BodyWTGoal As Integer = CInt(TermW * DrawScale)
        Dim TermtGoal As Integer = CInt(TermT * DrawScale)
        Dim CenterGoal As Integer = CInt(OriginW * DrawScale)

        Gr.DrawRectangle(Pn, BodyWGoal, BodyHGoal, BodyWHGoal, BodyWTGoal)
        Gr.DrawRectangle(Pn, BodyWGoal, BodyHGoal, TermtGoal, BodyWTGoal) 'Left
        ' The right terminal's left edge is the centre plus half the body width minus the terminal
        ' width, all in device units. This also overwrites the shared StartW, so the dimension
        ' code below sets it again.
        StartW = CenterGoal + CInt(BodyWHGoal / 2.0) - TermtGoal
        Gr.DrawRectangle(Pn, StartW, BodyHGoal, TermtGoal, BodyWTGoal) 'Right
        ' Scaling by DrawScale again reverses the 1 / DrawScale above, so later layers draw in
        ' drawing units.
        Gr.ScaleTransform(DrawScale, DrawScale)  'Reset scale transformation

        'Draw the Goal Dimentions
        If DrawDimens And GoalIsTop Then

            'Set up the dimension line attributes
            Pn = New Pen(grText)
            Pn.Width = 5
            TextFont = New Font("System", 48, FontStyle.Regular)

            'Draw Toe Goal
            Gr.DrawLine(Pn, OriginW - HalfC - PadW2 + 20, OriginH, OriginCYW - 40, OriginH)
            Gr.DrawString("TOE", TextFont, New SolidBrush(grText), OriginCYW - 200, OriginH - 35)

            'Draw Side Goal
            Dim PtsSide(2) As Point
            PtsSide(0) = New Point(OriginW - HalfC + PadW2, OriginH - PadH2 + 20)
            PtsSide(1) = New Point(OriginW - HalfC + PadW2 + 80, OriginCYH - 60)
            PtsSide(2) = New Point(OriginW - HalfC + PadW2 + 140, OriginCYH - 60)
            Gr.DrawLines(Pn, PtsSide)
            Gr.DrawString("HEEL", TextFont, New SolidBrush(grText), OriginW - HalfC + PadW2 + 160, OriginCYH - 95)

            'Draw Heel Goal
            Dim PtsHeel(2) As Point
            PtsHeel(0) = New Point(OriginW - HalfC, OriginH - PadH2)
            PtsHeel(1) = New Point(OriginW - HalfC - 80, OriginH - PadH2 - 85)
            PtsHeel(2) = New Point(OriginCYW - 40, OriginH - PadH2 - 85)
            Gr.DrawLines(Pn, PtsHeel)
            Gr.DrawString("SIDE", TextFont, New SolidBrush(grText), OriginCYW - 210, OriginH - PadH2 - 120)

            'draw G
            StartW = OriginW + HalfC - PadW2
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW - HalfC + PadW2
            EndWExtend = OriginCYW - 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "G"
            DrawDimensH()

            'draw Z
            StartW = OriginW - HalfC - PadW2
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW + HalfC + PadW2
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 140
            TextStr = "Z"
            DrawDimensH()
        End If
    End Sub

    Public Sub DrawAsyStd()
        'Set up the assembly attributes
        Pn = New Pen(grAssembly)
        Pn.Width = 10

        ' Parts with L1nom under 3.2 get an assembly outline that is the courtyard inset by 5 on
        ' each side; for example, a CYW of 300 gives a 290-wide rectangle. Larger parts get the
        ' body outline instead.
        If TwoPinCalc.L1nom < 3.2 Then
            Gr.DrawRectangle(Pn, OriginCYW + 5, OriginCYH + 5, CYW - 10, CYH - 10) 'Draw Assembly
            'This code draws the dimensions
            If DrawDimens And AssemblyIsTop Then
                'draw V1
                StartW = OriginCYW + 5
                StartH = OriginCYH - 15
                EndWFit = OriginCYW + CYW - 5
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYH - 60
                TextStr = "V1-.1"
                DrawDimensH()

                'draw V2
                StartW = OriginCYW - 15
                StartH = OriginCYH + 5
                EndWFit = StartW
                EndHFit = OriginCYH + CYH - 5
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYW - 60
                Offset = 0
                TextStr = "V2-.1"
                DrawDimensV()
            End If
        Else
            'Draw Assembly
            Gr.DrawRectangle(Pn, OriginBodyW, OriginTermW, BodyW, TermW)

            'This code draws the dimensions
            If DrawDimens And AssemblyIsTop Then
                'draw L nom
                StartW = OriginBodyW
                StartH = OriginH - TermW2 - 20
                EndWFit = OriginBodyW + BodyW
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYH - 60
                TextStr = "Lnom"
                DrawDimensH()

                'draw W nom
                StartW = OriginBodyW - 20
                StartH = OriginH + TermW2
                EndWFit = StartW
                EndHFit = OriginH - TermW2
                EndHExtend = EndHFit - 40
                AlignTo = OriginCYW - 60
                Offset = 0
                TextStr = "Wnom"
                DrawDimensV()
            End If
        End If

    End Sub

    Public Sub DrawSilkStd()
        'Set up the silkscreen attributes
        Pn = New Pen(grSilk)
        Pn.Width = 20

        If DrawSilk Then
            ' PadC - PadW is the gap between the pads' inner edges. For example, PadC 190 and PadW
            ' 100 give a gap of 90, which is above 80, so two horizontal lines are drawn above and
            ' below the pads; otherwise a single vertical centre line is drawn.
            If PadC - PadW > 80 Then
                Gr.DrawLine(Pn, OriginW - SilkW2, OriginH - SilkH2, OriginW + SilkW2, OriginH - SilkH2)
                Gr.DrawLine(Pn, OriginW - SilkW2, OriginH + SilkH2, OriginW + SilkW2, OriginH + SilkH2)
            Else : Gr.DrawLine(Pn, OriginW, OriginH - SilkH2, OriginW, OriginH + SilkH2)
            End If
        End If

        If Polarity Then

            ' Set Pin Dot for Polarity
            Dim BrushDot As New SolidBrush(grDot)
            ' The 50-unit dot ends 20 units left of the left pad's outer edge and is centred
            ' vertically on the origin.
            Gr.FillEllipse(BrushDot, OriginW - HalfC - PadW2 - 70, OriginH - 25, 50, 50)

            ' Set Opening in Silk Screen for Polarity
            Dim BrushSilk As New SolidBrush(grSilk)
            ' The filled 80-wide strip joins the left ends of the two silk lines across their full
            ' height, 2 * SilkH2. It is added only when the pad gap is over 140.
            If PadC - PadW > 140 Then
                Gr.FillRectangle(BrushSilk, OriginW - SilkW2, OriginH - SilkH2, 80, 2 * SilkH2)
            End If

        End If

        'This code draws the dimensions
        If DrawDimens And SilkIsTop Then
            If DrawR1 Then
                'draw R1
                StartW = OriginW + SilkW2
                StartH = OriginH + SilkH2 + 20
                EndWFit = OriginW - SilkW2
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYH + CYH + 60
                TextStr = "R1"
                DrawDimensH()
            End If

            If DrawR2 Then
                'draw R2
                StartW = OriginW + SilkW2 + 20
                StartH = OriginH - SilkH2
                EndWFit = StartW
                EndHFit = OriginH + SilkH2
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYW + CYW + 60
                Offset = 1
                TextStr = "R2"
                DrawDimensV()
            End If
        End If
    End Sub

    Public Sub DrawCYStd()

        Pn = New Pen(grCourtyard)
        Pn.Width = 5
        ' Draws a 50-unit crosshair at the part origin, and then the courtyard outline.
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)
        Gr.DrawRectangle(Pn, OriginCYW, OriginCYH, CYW, CYH)

        If DrawDimens And CourtyardIsTop Then
            'draw V1
            StartW = OriginCYW
            StartH = OriginCYH - 20
            EndWFit = OriginCYW + CYW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "V1"
            DrawDimensH()

            'draw V2
            StartW = OriginCYW + CYW + 20
            StartH = OriginCYH
            EndWFit = StartW
            EndHFit = OriginCYH + CYH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW + CYW + 60
            Offset = 1
            TextStr = "V2"
            DrawDimensV()
        End If
    End Sub

    Public Sub DrawCalculatedLand()
        'Set up the land attributes
        Dim BrushLand As New SolidBrush(grLand)
        ' Each pad is PadW wide and centred at OriginW minus or plus HalfC. For example, PadC 190
        ' and PadW 100 put the left pad from OriginW - 145 to OriginW - 45.
        Gr.FillRectangle(BrushLand, OriginW - (HalfC + PadW2), OriginH - PadH2, PadW, PadH)
        Gr.FillRectangle(BrushLand, OriginW + (HalfC - PadW2), OriginH - PadH2, PadW, PadH)

        If DrawDimens And LandIsTop Then
            'draw C
            StartW = OriginW - HalfC
            StartH = OriginH - PadH2 - 20
            EndWFit = OriginW + HalfC
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "C"
            DrawDimensH()

            'draw X
            StartW = OriginW - HalfC - PadW2 - 20
            StartH = OriginH + PadH2
            EndWFit = StartW
            EndHFit = OriginH - PadH2
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "X"
            DrawDimensV()

            'draw Y
            StartW = OriginW - HalfC - PadW2
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW - HalfC + PadW2
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "Y"
            DrawDimensH()
        End If

        'Draw pin designators if set to true
        'This feature is used in searched for components
        If DrawPinNumbers Then
            TextFont = New Font("System", 48, FontStyle.Regular)

            Dim LeftPin As String = "1"
            Dim RightPin As String = "2"
            ' The LogicFamily value "LED" switches the labels from 1 and 2 to C on the left and A
            ' on the right.
            If TwoPinCalc.LogicFamily = "LED" Then
                LeftPin = "C"
                RightPin = "A"
            End If

            Gr.DrawString(LeftPin, TextFont, New SolidBrush(grText), OriginW - HalfC - 30, OriginH - 35)
            Gr.DrawString(RightPin, TextFont, New SolidBrush(grText), OriginW + HalfC - 25, OriginH - 35)
        End If
    End Sub

    Public Sub DrawGrid()
        'Set the scale back to 1 for proper count along X & Y axis
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        Dim W As Integer
        Dim H As Integer
        Dim GridSpace As Integer
        Dim Sq As Integer
        Dim Sp As Integer
        Dim TestSp As Integer

        Dim Win As Integer = PictureBoxViewer.Width
        Dim Wout As Integer = PictureBoxViewer.Height

        ' The origin is converted to pixels so the dots line up with the part's centre.
        H = CInt(OriginH * DrawScale)
        W = CInt(OriginW * DrawScale)

        'Set up the Grid attributes
        Dim BrushGrid As New SolidBrush(grGrid)

        'determine the grid space automatically
        TestSp = CInt(50 / DrawScale)
        If TestSp > 2000 Then
            Gr.ScaleTransform(DrawScale, DrawScale)
            Exit Sub
        ElseIf TestSp > 1000 Then
            GridSpace = 1000
        ElseIf TestSp > 500 Then
            GridSpace = 500
        ElseIf TestSp > 200 Then
            GridSpace = 200
        ElseIf TestSp > 100 Then
            GridSpace = 100
        Else
            GridSpace = 50
        End If
        txtGrid.Text = (GridSpace / 100.0).ToString("#.00")
        GridSpace = CInt(GridSpace * DrawScale)

        'Find current center of the Drawing and grid out
        Sq = H
        ' Rows are walked from the origin up to the top, and each row is filled left of the origin
        ' and then right of it. The next loop covers the rows below. A point exactly at 0 is not
        ' drawn.
        While Sq > 0
            Sp = W
            While Sp > 0
                Gr.FillRectangle(BrushGrid, Sp, Sq, 1, 1)
                Sp -= GridSpace
            End While

            Sp = W + GridSpace
            While Sp < Win
                Gr.FillRectangle(BrushGrid, Sp, Sq, 1, 1)
                Sp += GridSpace
            End While

            Sq -= GridSpace
        End While

        'Draw from Center to Bottom
        Sq = H + GridSpace
        While Sq < Wout

            Sp = W
            While Sp > 0
                Gr.FillRectangle(BrushGrid, Sp, Sq, 1, 1)
                Sp -= GridSpace
            End While

            Sp = W + GridSpace
            While Sp < Win
                Gr.FillRectangle(BrushGrid, Sp, Sq, 1, 1)
                Sp += GridSpace
            End While

            Sq += GridSpace
        End While
        Gr.ScaleTransform(DrawScale, DrawScale)
    End Sub


    Public Sub DrawDimensH()
        ' Returns at once when dimensions are off, even if a caller has already set up the fields.
        If Not DrawDimens Then Exit Sub

        Dim StartWext As Integer
        Dim EndWext As Integer

        Pn = New Pen(grText)
        Pn.Width = 5
        TextFont = New Font("System", 48, FontStyle.Regular)

        StartWext = StartW
        EndWext = EndWFit

        Dim sz As New SizeF

        Dim TextWidth As Integer
        Dim TextOffsetW As Integer
        Dim LineOffset As Integer
        Dim TextOffsetH As Integer
        Dim ExtendedLinesAt As Integer

        ' Get the size of the text string.
        sz = Gr.MeasureString(TextStr, TextFont)
        TextWidth = sz.Width
        ' The line stops 20 units before the text on each side. The text itself is shifted left by
        ' about half its width.
        TextOffsetW = CInt(0.5 * TextWidth) - 5
        LineOffset = CInt(0.5 * TextWidth) + 20
        TextOffsetH = AlignTo - CInt(sz.Height / 2.0)
        ' DrawExtensionH reads the shared StartW, StartH, EndWFit and extend fields, so callers
        ' must set all of them before calling here.
        DrawExtensionH()
        ExtendedLinesAt = EndWExtend + 10

        ' if reversed
        If StartW > EndWFit Then
            StartWext = EndWFit
            EndWext = StartW
            ExtendedLinesAt = EndWExtend - TextWidth - 10
        End If

        ' Determine if there will be sufficient space to place the text between the extension lines
        Dim LinesTest As Integer = EndWext - StartWext - (TextWidth + 100)

        If LinesTest > 0 Then
            'this means you have the room fro both lines and the text
            Dim TextWPoint As Integer = CInt(StartW + CInt(0.5 * (EndWFit - StartW)))
            Gr.DrawLine(Pn, StartWext, AlignTo, TextWPoint - LineOffset, AlignTo)
            Gr.DrawLine(Pn, EndWext, AlignTo, TextWPoint + LineOffset, AlignTo)
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), TextWPoint - TextOffsetW, TextOffsetH)
        Else
            'this means there is no room between extension lines and the text need to be placed just out side
            Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), ExtendedLinesAt, TextOffsetH)
        End If
    End Sub

End Class
