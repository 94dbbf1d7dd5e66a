' Draws a scaled preview of a two-terminal part and its footprint layers onto a bitmap in one of
' two picture boxes. Plot converts nominal dimensions into drawing units and the overall drawing
' extent. InitView fits that extent to the active box. ResetOrigin places the centre point that
' DrawObject and every layer routine measure from. All routines share form-level state: the
' Graphics object Gr, the pen Pn, the origins, and the Start/End/AlignTo fields that carry each
' dimension to DrawDimensH and DrawDimensV. EnablePreview decides which picture box InitView
' measures and GetGraphicsObject draws into.
Imports ModuleCommon.Common
Imports ELMEDEX.ModuleTwoPinCalc.TwoPinCalc
Imports Utility
Imports System.Drawing.Drawing2D

Partial Public Class MLD
    Inherits System.Windows.Forms.Form

    Public Sub Plot()
        ' Each nominal dimension is multiplied by 100, so 1.6 becomes 160 drawing units. All the
        ' fixed offsets used later, such as 20, 40 and 300, are in these same units.
        BodyW = L1nom * 100
        BodyH = Bnom * 100
        TermW = W1nom * 100
        TermT = 100 * T1nom
        BodyZ = Hmax * 100
        PadH = X1 * 100
        PadW = Y1 * 100
        PadC = C1 * 100
        CYW = V1 * 100
        CYH = V2 * 100
        SilkW = R1 * 100
        SilkH = R2 * 100

        ' Half sizes are computed once here because every outline below is centred on OriginW and
        ' OriginH by adding or subtracting them.
        HalfPadW = PadW / 2
        HalfPadH = PadH / 2
        HalfPadC = PadC / 2
        HalfSilkW = SilkW / 2
        HalfSilkH = SilkH / 2
        HalfTermT = TermT / 2
        HalfTermW = TermW / 2
        ' TermZ3 is one third of the body height BodyZ. It sets the height of the end caps and of
        ' the cut corner in the front view.
        TermZ3 = BodyZ / 3
        HalfBodyH = BodyH / 2
        HalfBodyZ = BodyZ / 2
        ' BodyTopW is 40 units shorter than BodyW, leaving a 20-unit gap at each end. DrawCompStd
        ' fills those gaps with 20-wide terminal strips.
        BodyTopW = BodyW - 40
        DFillet = 0.25 * BodyZ

        ' Panning offsets go back to their home values, so a new part always starts centred.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

        ' The extent includes the side view and front view placed around the top view, plus fixed
        ' margins. For example, BodyW 160 and BodyZ 80 give MaxW 1640, and BodyH 80 gives MaxH
        ' 560. Plot must run before InitView and ResetOrigin, because both divide by these values.
        MaxW = BodyZ + BodyW + 1400
        MaxH = BodyH + BodyZ + 400

        'Done
    End Sub

    Sub InitView()
        If Not (EnablePreview) Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If


        ' The smaller of the two ratios is kept so the whole extent fits on both axes. For
        ' example, an 800 x 600 box with MaxW 1640 and MaxH 560 gives 0.488 and 1.07, so the scale
        ' is 0.488.
        Dim testH, testW As Single
        testW = WindowW / MaxW
        testH = WindowH / MaxH
        If testW < testH Then
            DrawScaleInit = testW
        Else
            DrawScaleInit = testH
        End If
        DrawScale = DrawScaleInit

    End Sub

    Sub ResetOrigin()
        Dim Test0 As Double

        'set origin center of window
        'adjust for body and terms
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        ' MaxW * Test0 equals BodyW / 2, so OriginW works out to half the window width in drawing
        ' units, plus MaxW / 2, minus BodyW / 2, plus the pan offset. For example, an 800-wide
        ' window at scale 0.5 is 800 units; with MaxW 1640 and BodyW 160 that gives 800 + 820 - 80
        ' = 1540.
        Test0 = (BodyW * 0.5 / MaxW)
        OriginW = (0.5 * WindowW / DrawScale) + (0.5 * MaxW) - (MaxW * Test0) + OffsetW

        'Set Origin .W.H center of window
        'adjust for body
        Test0 = (BodyH * 0.5 / MaxH)
        ' The vertical origin works the same way with opposite signs: half the window height,
        ' minus MaxH / 2, plus BodyH / 2, plus OffsetH.
        OriginH = (0.5 * WindowH / DrawScale) - (0.5 * MaxH) + (MaxH * Test0) + OffsetH

    End Sub

    Public Sub PreviewGraphic()
        Dim WText, HText As Integer
        Dim HalfPreviewW, HalfPreviewH As Integer

        ' This must be set before GetGraphicsObject so the bitmap is made for the preview box, not
        ' the viewer.
        EnablePreview = True
        ' The old Graphics is disposed before a new one is taken. GetGraphicsObject also disposes
        ' the previous bitmap in the box.
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Drawing.Font("System", 18, FontStyle.Regular)
        Dim TextSize As SizeF
        ' The text is measured so that subtracting half its size from the box centre centres it in
        ' the preview box.
        TextSize = Gr.MeasureString(txtPreview, TextFont)
        WText = TextSize.Width / 2
        HText = TextSize.Height / 2
        HalfPreviewW = PictureBoxPreview.Width / 2
        HalfPreviewH = PictureBoxPreview.Height / 2
        Using TextBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, TextBrush, HalfPreviewW - WText, HalfPreviewH - HText)
        End Using
        ' Invalidate asks the form to repaint so the new bitmap is shown.
        Invalidate()
        'Done
    End Sub
    Sub SetUpForSearch()
        'make panel active
        GroupBoxVeiwer.Visible = False
        ' The search panel and preview box are shown, and EnablePreview is set so later drawing
        ' goes to the preview box.
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True

        EnablePreview = True
        'Done
    End Sub

    Sub SetUpForView()
        'make panel active
        Dim HalfViewerW, HalfViewerH As Integer
        ' The stored mouse position is reset to the centre of the viewer box whenever the viewer
        ' panel becomes active.
        HalfViewerW = CInt(PictureBoxViewer.Width / 2)
        HalfViewerH = CInt(PictureBoxViewer.Height / 2)
        MouseX = HalfViewerW
        MouseY = HalfViewerH
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False
        'Done
    End Sub
    Function GetGraphicsObject() As Drawing.Graphics
        Dim W, H As Integer
        Dim ViewerBitMap As Bitmap
        Dim OldImage As Drawing.Image
        ' A new bitmap sized to the active box is made on every call, so the drawing always
        ' matches the box's current size.
        If Not (EnablePreview) Then
            W = PictureBoxViewer.Width
            H = PictureBoxViewer.Height
            ViewerBitMap = New Bitmap(W, H)
            OldImage = PictureBoxViewer.Image
            PictureBoxViewer.Image = ViewerBitMap
        Else
            W = PictureBoxPreview.Width
            H = PictureBoxPreview.Height
            ViewerBitMap = New Bitmap(W, H)
            OldImage = PictureBoxPreview.Image
            PictureBoxPreview.Image = ViewerBitMap
        End If
        ' The previous image is disposed only after the box holds the new bitmap, so the box never
        ' shows a disposed image. The returned Graphics belongs to the caller, which keeps it in
        ' Gr and disposes it on the next redraw.
        If OldImage IsNot Nothing Then OldImage.Dispose()

        Return Drawing.Graphics.FromImage(ViewerBitMap)
        'Done
    End Function
    Sub SetObjectOrigins()

        ' Top-left corners are found by subtracting half a size from the centre. CInt rounds half
        ' values to even, so a width of 165 gives 82 rather than 83.
        OriginCYW = OriginW - CInt(CYW / 2)
        OriginCYH = OriginH - CInt(CYH / 2)

        OriginBodyW = OriginW - CInt(BodyW / 2)
        OriginBodyTopW = OriginW - CInt(BodyTopW / 2)
        OriginBodyH = OriginH - CInt(BodyH / 2)

        ' OriginTermW is a vertical coordinate. Terminal width runs vertically in the top view,
        ' centred on OriginH, and this value is used as the top edge of the terminal rectangles.
        OriginTermW = OriginH - CInt(TermW / 2)

        'Done
    End Sub


    Public Sub DrawObject()
        ' Nothing is drawn while the search panel shows no selection. The previous bitmap stays in
        ' place.
        If GroupBoxSearch.Visible And txtPreview = "Nothing Selected" Then Exit Sub

        SetObjectOrigins()
        If CheckBoxDimensOn.Checked Then
            DrawDimens = True
        Else
            DrawDimens = False
        End If

        If CheckBoxPinNoOn.Checked Then
            DrawPinNumbers = True
        Else
            DrawPinNumbers = False
        End If

        'set color used to save values from selection form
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

        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)

        ' The scale is applied once here, so each layer routine works in drawing units.
        ' DrawGoalsStd temporarily undoes it.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Enabled layers that are not selected as top are drawn first, so the top layer is drawn
        ' last and appears over them.
        If CheckBoxCompOn.Checked And Not (RadioButtonCompTop.Checked) Then DrawCompStd()
        If CheckBoxGoalsOn.Checked And Not (RadioButtonGoalsTop.Checked) Then DrawGoalsStd()
        If CheckBoxAsyOn.Checked And Not (RadioButtonAsyTop.Checked) Then DrawAsyStd()
        If CheckBoxSilkOn.Checked And Not (RadioButtonSilkTop.Checked) Then DrawSilkStd()
        If CheckBoxCYOn.Checked And Not (RadioButtonCYTop.Checked) Then DrawCYStd()
        If CheckBoxLandOn.Checked And Not (RadioButtonLandTop.Checked) Then DrawCalculatedLand()


        ' All top flags are cleared, and then only the chosen layer's flag is set. As a result,
        ' only that layer's routine draws dimensions. The top layer is drawn whatever the state of
        ' its own On check box.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
        If RadioButtonCompTop.Checked Then
            ComponentIsTop = True
            DrawCompStd()
        ElseIf RadioButtonGoalsTop.Checked Then
            GoalIsTop = True
            DrawGoalsStd()
        ElseIf RadioButtonAsyTop.Checked Then
            AssemblyIsTop = True
            DrawAsyStd()
        ElseIf RadioButtonSilkTop.Checked Then
            SilkIsTop = True
            DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked Then
            CourtyardIsTop = True
            DrawCYStd()
        ElseIf RadioButtonLandTop.Checked Then
            LandIsTop = True
            DrawCalculatedLand()
        End If

        ' The grid is drawn last, over every layer.
        If CheckBoxGridOn.Checked Then DrawGrid()

        Invalidate()
        'Done
    End Sub

    Sub DrawCompStd()
        Dim PointW As Integer
        Dim PointArray() As Point
        Dim PointG1, PointG2, PointG3, PointG4, PointG5, PointG6 As Point
        Dim PointD1, PointD2, PointD3, PointD4, PointD5, PointD6 As Point


        Dim TermFill As SolidBrush

        ' The front view is placed 300 units below the bottom edge of the courtyard.
        Dim OriginFrontTopH As Integer = OriginCYH + CYH + 300
        Dim DimtoW As Integer

        'Do the front of the part
        If Pn IsNot Nothing Then Pn.Dispose()
        ' Pn is one pen shared by all layers. Each layer disposes it and creates a new one in its
        ' own colour and width.
        Pn = New Pen(grComponentLine)
        Pn.Width = 10
        TermFill = New SolidBrush(grComponentTerminal)
        Gr.DrawRectangle(Pn, OriginBodyTopW, OriginBodyH, BodyTopW, BodyH)

        ' PointW is the smaller of the body-top length and the body width. It is the circle
        ' diameter used for family index 5.
        If BodyTopW < BodyH Then
            PointW = BodyTopW
        Else
            PointW = BodyH
        End If

        Dim ArcStartW As Integer = CInt(PointW * 0.5)
        'bottom left to R=0.25

        If ComboBoxFamily.SelectedIndex < 3 Then
            'JBL faced horizontal terms to C=0.25
            Gr.DrawLine(Pn, OriginBodyTopW + TermZ3, OriginBodyH, OriginBodyTopW + TermZ3, OriginBodyH + BodyH)

            'TJBLcj faced both ends
        ElseIf ComboBoxFamily.SelectedIndex = 3 Then
            Gr.FillRectangle(TermFill, OriginBodyTopW, OriginBodyH, HalfPadW, BodyH)

            'CA45 chamfer ends Not drawn
        ElseIf ComboBoxFamily.SelectedIndex = 5 Then
            Gr.DrawEllipse(Pn, OriginW - ArcStartW, OriginH - ArcStartW, PointW, PointW)
        End If

        'Horizontal Terms
        Gr.FillRectangle(TermFill, OriginBodyW, OriginTermW, 20, TermW)
        Gr.FillRectangle(TermFill, OriginBodyTopW + BodyTopW, OriginTermW, 20, TermW)

        ' GeneralW is the right edge of the body top, and GeneralH is the vertical midline of the
        ' front view.
        GeneralW = OriginBodyTopW + BodyTopW
        GeneralH = OriginFrontTopH + HalfBodyZ

        'Vertical Terms
        If ComboBoxFamily.SelectedIndex < 4 Then
            ReDim PointArray(4)
            PointArray(0) = New Point(OriginBodyTopW + TermZ3, OriginFrontTopH)
            PointArray(1) = New Point(GeneralW, OriginFrontTopH)
            PointArray(2) = New Point(GeneralW, OriginFrontTopH + BodyZ - 20)
            PointArray(3) = New Point(OriginBodyTopW, OriginFrontTopH + BodyZ - 20)
            PointArray(4) = New Point(OriginBodyTopW, OriginFrontTopH + TermZ3)
            Gr.DrawPolygon(Pn, PointArray)
            DimtoW = OriginBodyTopW + TermZ3 - 20
        ElseIf ComboBoxFamily.SelectedIndex = 5 Then
            ReDim PointArray(7)
            PointArray(0) = New Point(OriginBodyTopW, GeneralH)
            PointArray(1) = New Point(OriginW - ArcStartW, GeneralH)
            PointArray(2) = New Point(OriginW - ArcStartW, OriginFrontTopH)
            PointArray(3) = New Point(OriginW + ArcStartW, OriginFrontTopH)
            PointArray(4) = New Point(OriginW + ArcStartW, GeneralH)
            PointArray(5) = New Point(GeneralW, GeneralH)
            PointArray(6) = New Point(GeneralW, OriginFrontTopH + BodyZ - 20)
            PointArray(7) = New Point(OriginBodyTopW, OriginFrontTopH + BodyZ - 20)
            Gr.DrawPolygon(Pn, PointArray)


            Gr.DrawLine(Pn, OriginW - ArcStartW, GeneralH, OriginW + ArcStartW, GeneralH)

            DimtoW = OriginW - HalfBodyH - 20
        Else
            Gr.DrawRectangle(Pn, OriginBodyTopW, OriginFrontTopH, BodyTopW, BodyZ - 20)
            DimtoW = OriginBodyTopW - 20
        End If

        ' End caps are L-shaped filled polygons at the bottom corners of the front view. Each is
        ' TermT long at the base and TermZ3 high, and the right cap mirrors the left one.
        GeneralH = OriginFrontTopH + BodyZ
        ReDim PointArray(5)
        PointD1 = New Point(OriginBodyTopW, GeneralH - 20)
        PointD2 = New Point(OriginBodyTopW + TermT - 20, GeneralH - 20)
        PointD3 = New Point(OriginBodyTopW + TermT - 20, GeneralH)
        PointD4 = New Point(OriginBodyW, GeneralH)
        PointD5 = New Point(OriginBodyW, GeneralH - TermZ3)
        PointD6 = New Point(OriginBodyTopW, GeneralH - TermZ3)
        PointArray(0) = PointD1
        PointArray(1) = PointD2
        PointArray(2) = PointD3
        PointArray(3) = PointD4
        PointArray(4) = PointD5
        PointArray(5) = PointD6

        Gr.FillPolygon(TermFill, PointArray)

        ReDim PointArray(5)
        PointG1 = New Point(GeneralW, GeneralH - 20)
        PointG2 = New Point(GeneralW - TermT + 20, GeneralH - 20)
        PointG3 = New Point(GeneralW - TermT + 20, GeneralH)
        PointG4 = New Point(OriginBodyW + BodyW, GeneralH)
        PointG5 = New Point(OriginBodyW + BodyW, GeneralH - TermZ3)
        PointG6 = New Point(GeneralW, GeneralH - TermZ3)

        PointArray(0) = PointG1
        PointArray(1) = PointG2
        PointArray(2) = PointG3
        PointArray(3) = PointG4
        PointArray(4) = PointG5
        PointArray(5) = PointG6

        Gr.FillPolygon(TermFill, PointArray)


        'Do the back of the part
        GeneralW = OriginCYW - 300
        Gr.DrawRectangle(Pn, GeneralW - BodyZ, OriginBodyH, BodyZ, BodyH)
        If ComboBoxFamily.SelectedIndex < 4 Then
            'JBL faced horizontal terms to C=0.25
            Gr.DrawLine(Pn, GeneralW - TermZ3, OriginBodyH, GeneralW - TermZ3, OriginBodyH + BodyH)
        ElseIf ComboBoxFamily.SelectedIndex = 5 Then
            Gr.DrawLine(Pn, GeneralW - HalfBodyZ, OriginBodyH, GeneralW - HalfBodyZ, OriginBodyH + BodyH)
        End If
        Gr.FillRectangle(TermFill, GeneralW - BodyZ - 20, OriginTermW, TermZ3, TermW)

        ' Each dimension is passed by setting the shared Start, End, AlignTo and text fields just
        ' before calling DrawDimensH or DrawDimensV. This is why the values are reassigned before
        ' every call.
        If DrawDimens And ComponentIsTop Then

            StartW = OriginBodyW
            StartH = OriginH - HalfTermW - 20
            EndWFit = OriginBodyW + BodyW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "L"
            DrawDimensH()

            GeneralW = OriginCYW - 300
            StartW = GeneralW + 20
            StartH = OriginBodyH + BodyH
            EndWFit = StartW
            EndHFit = OriginBodyH
            EndHExtend = EndHFit - 40
            AlignTo = GeneralW + 70
            OffSet = 1
            TextStr = "W"
            DrawDimensV()

            GeneralW = OriginCYW - 300 - BodyZ
            StartW = GeneralW - 30
            StartH = OriginH + HalfTermW
            EndWFit = StartW
            EndHFit = OriginH - HalfTermW
            EndHExtend = EndHFit - 40
            AlignTo = GeneralW - 110
            OffSet = 0
            TextStr = "TW"
            DrawDimensV()

            StartW = OriginBodyW + TermT
            StartH = OriginFrontTopH + BodyZ + 20
            EndWFit = OriginBodyW + BodyW - TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            ' GeneralH still holds the bottom of the front view from earlier, so S and T labels
            ' sit 60 units below it.
            AlignTo = GeneralH + 60
            TextStr = "S"
            DrawDimensH()


            ' T starts at the same point as S but runs left to the body end. The two dimensions
            ' therefore meet at the inner edge of the left end cap.
            StartW = OriginBodyW + TermT
            StartH = OriginFrontTopH + BodyZ + 20
            EndWFit = OriginBodyW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = GeneralH + 60
            TextStr = "T"
            DrawDimensH()


            StartW = OriginBodyW - 20
            StartH = OriginFrontTopH + BodyZ
            EndWFit = DimtoW
            EndHFit = OriginFrontTopH
            EndHExtend = OriginFrontTopH - 40
            AlignTo = OriginCYW - 60
            OffSet = 0
            TextStr = "H"
            DrawDimensV()

        End If
        TermFill.Dispose()

    End Sub

    Sub DrawGoalsStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)
        Pn.Width = 1

        ' The scale is undone so the goal outlines are drawn with a one-pixel pen at any zoom.
        ' Each coordinate is multiplied by DrawScale by hand, and the scale is restored
        ' afterwards.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        Dim ViewOriginX As Integer = CInt(OriginBodyTopW * DrawScale)
        Dim ViewOriginY As Integer = CInt(OriginBodyH * DrawScale)
        Dim BodyViewW As Integer = CInt(BodyTopW * DrawScale)
        Dim BodyViewH As Integer = CInt(BodyH * DrawScale)
        Dim TermViewW2O As Integer = CInt(OriginBodyW * DrawScale)
        Dim TermViewH2O As Integer = CInt(OriginTermW * DrawScale)
        Dim TermViewT As Integer = CInt(TermT * DrawScale)
        Dim TermViewH As Integer = CInt(TermW * DrawScale)
        Dim ViewOriginW As Integer = CInt(OriginW * DrawScale)
        Dim BodyViewLength As Integer = CInt(BodyW * DrawScale)

        Gr.DrawRectangle(Pn, ViewOriginX, ViewOriginY, BodyViewW, BodyViewH)
        Gr.DrawRectangle(Pn, TermViewW2O, TermViewH2O, TermViewT, TermViewH)
        ' The second terminal rectangle ends at the right end of the body: centre plus half the
        ' body length, minus one terminal thickness.
        StartW = ViewOriginW + CInt(BodyViewLength / 2) - TermViewT
        Gr.DrawRectangle(Pn, StartW, TermViewH2O, TermViewT, TermViewH)
        Gr.ScaleTransform(DrawScale, DrawScale)

        If DrawDimens And GoalIsTop Then
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            ' TextFont is replaced with a 48-point font that stays set after this routine. Pn is
            ' left as the text pen.
            TextFont = New Drawing.Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New SolidBrush(grText)

            Gr.DrawLine(Pn, OriginW - HalfPadC - HalfPadW + 20, OriginH, OriginCYW - 40, OriginH)
            Gr.DrawString("HEEL", TextFont, TextBrush, OriginCYW - 225, OriginH - 35)

            Dim GoalPoints(2) As Point
            Dim TextPointW, TextPointH As Integer
            GoalPoints(0) = New Point(OriginW - HalfPadC + HalfPadW - 20, OriginH - HalfPadH + 20)
            GoalPoints(1) = New Point(OriginW - HalfPadC + HalfPadW + 80, OriginCYH - 60)
            GoalPoints(2) = New Point(OriginW - HalfPadC + HalfPadW + 140, OriginCYH - 60)
            Gr.DrawLines(Pn, GoalPoints)
            TextPointW = OriginW - HalfPadC + HalfPadW + 160
            TextPointH = OriginCYH - 95
            Gr.DrawString("TOE", TextFont, TextBrush, TextPointW, TextPointH)
            GoalPoints(0) = New Point(OriginW - HalfPadC, OriginH - HalfPadH)
            GoalPoints(1) = New Point(OriginW - HalfPadC - 80, OriginH - HalfPadH - 85)
            GoalPoints(2) = New Point(OriginCYW - 40, OriginH - HalfPadH - 85)
            Gr.DrawLines(Pn, GoalPoints)
            TextPointW = OriginCYW - 210
            TextPointH = OriginH - HalfPadH - 120
            Gr.DrawString("SIDE", TextFont, TextBrush, TextPointW, TextPointH)
            TextBrush.Dispose()

            ' G spans the inner pad edges (PadC - PadW), and Z spans the outer edges (PadC +
            ' PadW). For example, PadC 150 and PadW 60 give G 90 and Z 210.
            StartW = OriginW + HalfPadC - HalfPadW
            StartH = OriginH + HalfPadH + 20
            EndWFit = OriginW - HalfPadC + HalfPadW
            EndWExtend = OriginCYW - 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "G"
            DrawDimensH()
            StartW = OriginW - HalfPadC - HalfPadW
            StartH = OriginH + HalfPadH + 20
            EndWFit = OriginW + HalfPadC + HalfPadW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 140
            TextStr = "Z"
            DrawDimensH()
        End If


        'Done
    End Sub
    Sub DrawAsyStd()
        'Plot the assembly box
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grAssembly)
        Dim SB As New SolidBrush(grAssembly)
        'Fill centered
        Pn.Width = 20
        ' The assembly outline is the SilkW x SilkH rectangle centred on the origin, drawn with a
        ' 20-wide pen.
        Gr.DrawRectangle(Pn, OriginW - HalfSilkW, OriginH - HalfSilkH, SilkW, SilkH)

        ' For indexes below 4, a HalfPadW-wide band is filled at the left end. For index 5, a
        ' circle with diameter BodyH is drawn. Other indexes draw only the outline.
        If ComboBoxFamily.SelectedIndex < 4 Then
            Gr.FillRectangle(SB, OriginW - HalfSilkW, OriginH - HalfSilkH, HalfPadW, SilkH)
        ElseIf ComboBoxFamily.SelectedIndex = 5 Then
            Gr.DrawEllipse(Pn, OriginW - HalfBodyH, OriginH - HalfBodyH, BodyH, BodyH)
        End If

        ' R1 is dimensioned horizontally above the outline, and R2 vertically to its left.
        If DrawDimens And AssemblyIsTop Then
            StartW = OriginW - HalfSilkW
            StartH = OriginH - HalfSilkH - 20
            EndWFit = OriginW + HalfSilkW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "R1"
            DrawDimensH()
            StartW = OriginW - HalfSilkW - 20
            StartH = OriginH - HalfSilkH
            EndWFit = StartW
            EndHFit = OriginH + HalfSilkH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW - 60
            OffSet = 0
            TextStr = "R2"
            DrawDimensV()

        End If
        'Done
        SB.Dispose()
    End Sub
    Sub DrawSilkStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grSilk)
        Pn.Width = 20

        ' The polarity dot is 50 units across. It sits left of the silk outline and above the top
        ' edge of the pad.
        If Polarity Then
            Dim SB As New SolidBrush(grDot)
            Gr.FillEllipse(SB, OriginW - HalfSilkW - 80, OriginH - HalfPadH - 70, 50, 50)
            SB.Dispose()
        End If

        If DrawR1 And DrawR2 Then
            ' When the body is less than 30 units taller than the pad, only top and bottom lines
            ' are drawn, extended 10 units past each side. Otherwise, brackets are drawn whose
            ' vertical legs stop 30 units beyond the pad edges.
            If BodyH < PadH + 30 Then
                Gr.DrawLine(Pn, OriginW - HalfSilkW - 10, OriginH - HalfSilkH, OriginW + HalfSilkW + 10, OriginH - HalfSilkH)
                Gr.DrawLine(Pn, OriginW - HalfSilkW - 10, OriginH + HalfSilkH, OriginW + HalfSilkW + 10, OriginH + HalfSilkH)
            Else
                Dim SilkPointArray(3) As Point
                SilkPointArray(0) = New Point(OriginW - HalfSilkW, OriginH - HalfPadH - 30)
                SilkPointArray(1) = New Point(OriginW - HalfSilkW, OriginH - HalfSilkH)
                SilkPointArray(2) = New Point(OriginW + HalfSilkW, OriginH - HalfSilkH)
                SilkPointArray(3) = New Point(OriginW + HalfSilkW, OriginH - HalfPadH - 30)
                Gr.DrawLines(Pn, SilkPointArray)

                SilkPointArray(0) = New Point(OriginW - HalfSilkW, OriginH + HalfPadH + 30)
                SilkPointArray(1) = New Point(OriginW - HalfSilkW, OriginH + HalfSilkH)
                SilkPointArray(2) = New Point(OriginW + HalfSilkW, OriginH + HalfSilkH)
                SilkPointArray(3) = New Point(OriginW + HalfSilkW, OriginH + HalfPadH + 30)
                Gr.DrawLines(Pn, SilkPointArray)
            End If

            If DrawDimens And SilkIsTop Then
                StartW = OriginW - HalfSilkW - 20
                StartH = OriginH - HalfSilkH
                EndWFit = StartW
                EndHFit = OriginH + HalfSilkH
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYW - 60
                OffSet = 0
                TextStr = "R2"
                DrawDimensV()
                StartW = OriginW - HalfSilkW
                StartH = OriginH - HalfSilkH - 20
                EndWFit = OriginW + HalfSilkW
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYH - 60
                TextStr = "R1"
                DrawDimensH()
            End If

        ElseIf DrawR1 And Not (DrawR2) Then
            Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkH, OriginW, OriginH + HalfSilkH)

            If DrawDimens And SilkIsTop Then
                StartW = OriginW - HalfSilkW - 20
                StartH = OriginH - HalfSilkH
                EndWFit = StartW
                EndHFit = OriginH + HalfSilkH
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYW - 60
                OffSet = 0
                TextStr = "R2"
                DrawDimensV()
            End If

        End If
        'Done
    End Sub

    Sub DrawCYStd()
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5
        'Draw Origin Cross Hair
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)

        'Plot Courtyard
        Gr.DrawRectangle(Pn, OriginCYW, OriginCYH, CYW, CYH)

        ' V1 is dimensioned along the top of the courtyard, and V2 down its right side with OffSet
        ' 1.
        If DrawDimens And CourtyardIsTop Then
            StartW = OriginCYW
            StartH = OriginCYH - 20
            EndWFit = OriginCYW + CYW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "V1"
            DrawDimensH()
            StartW = OriginCYW + CYW + 20
            StartH = OriginCYH
            EndWFit = StartW
            EndHFit = OriginCYH + CYH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW + CYW + 60
            OffSet = 1
            TextStr = "V2"
            DrawDimensV()
        End If

        'Done
    End Sub

End Class
