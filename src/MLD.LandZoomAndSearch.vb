Imports System.IO
Imports ELMEDEX.ModuleUtility.Utilities
Imports ModuleFileOps.FileOps
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleTwoPinCalc
Imports ELMEDEX.ModuleTwoPinCalc.TwoPinCalc

Partial Public Class MLD
    Inherits System.Windows.Forms.Form

#Region "LIBRARY SEARCH"

    '
    ' Search for components with given dimensional values
    '

    Dim MatchTol As Single                  ' Matching Tolerance

#End Region

#Region "DRAWING VARIABLES"

    Dim grLand As System.Drawing.Color
    Dim grText As System.Drawing.Color
    Dim grGrid As System.Drawing.Color
    Dim LandIsTop As Boolean
    Dim PadH As Integer
    Dim PadW As Integer
    Dim CYH As Integer
    Dim HalfPadW As Integer
    Dim HalfPadH As Integer
    Dim HalfPadC As Integer
    Dim DrawScale As Single
    Dim WindowW, WindowH As Integer
    Dim OriginW, OriginH As Integer
    Dim OriginCYW As Integer
    Dim OriginCYH As Integer
    Dim OffsetWHome As Integer
    Dim OffsetHHome As Integer
    Dim OffsetW As Integer
    Dim OffsetH As Integer
    Dim DrawDimens As Boolean
    Dim DrawPinNumbers As Boolean
    Dim EnableResize As Boolean

#End Region

#Region "MLD DRAWING ROUTINES 1 TO 4 PADS"

    Dim Gr As System.Drawing.Graphics
    Dim Pn As Pen

    ''' <summary>
    ''' These are shared inputs of DrawDimensH, DrawDimensV and the extension routines. Callers set
    ''' them before each call, and any left unset keep the previous dimension's value.
    ''' </summary>
    Dim StartW As Single
    Dim StartH As Single
    Dim EndWFit As Integer
    Dim EndWExtend As Integer
    Dim EndHFit As Integer
    Dim EndHExtend As Integer
    Dim AlignTo As Integer
    Dim OffSet As Integer
    Dim TextStr As String
    Dim TextFont As Font

#End Region

#Region "DISPLAY INDIVIDUAL COMPONENT DATA"

    Dim Enableload As Boolean
    Dim PFileName As String
    Dim PFileLastWriteTime As Date

#End Region

#Region "LIBRARY SERACH"

    Dim strComponent As String
    Dim Value As String
    Dim Found As Boolean
    Dim FatalError As Boolean
    Dim LastLibIndex As Integer

#End Region

#Region "MOUSE ZOOM DRIVEN"

    Dim Zooming As Boolean                  ' Flag if zooming in progress
    Dim MouseMoved As Boolean               ' Flag if mouse moved during zoom release
    Dim MouseX, MouseY As Integer           ' Current mouse coord
    Dim StartZoomX, StartZoomY As Integer   ' Mouse on press coord
    Dim SizeX, SizeY As Integer             ' Zoom area sizes

#End Region

#Region "BUILD MLD OBJECT"

    '
    ' Ref 1. to 4 Pads
    '

    ' draw calculated land boxes
    Public Sub DrawCalculatedLand()
        Dim MyBrush As New SolidBrush(grLand)

        ' Pads sit symmetric about OriginW, their centres HalfPadC to either side and their tops
        ' HalfPadH above OriginH. Below, C spans pad centres, X the pad height and Y one pad's
        ' width.
        Gr.FillRectangle(MyBrush, OriginW - (HalfPadC + HalfPadW), OriginH - HalfPadH, PadW, PadH)
        Gr.FillRectangle(MyBrush, OriginW + (HalfPadC - HalfPadW), OriginH - HalfPadH, PadW, PadH)

        ' Write pin numbers
        If DrawPinNumbers Then
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48)
            Dim TextBrush As New SolidBrush(grText)
            Dim Pin1 As String = "1"
            Dim Pin2 As String = "2"
            ' The DIO family labels its pins C and A instead of 1 and 2.
            If TwoPinCalc.LogicFamily = "DIO" Then
                Pin1 = "C"
                Pin2 = "A"
            End If
            ' These offsets suit the size 48 font; another font size needs new offsets.
            Gr.DrawString(Pin1, TextFont, TextBrush, OriginW - HalfPadC - 30, OriginH - 35)
            Gr.DrawString(Pin2, TextFont, TextBrush, OriginW + HalfPadC - 25, OriginH - 35)
            TextBrush.Dispose()

        End If

        'Draw Dimensions if checked (Ref_MLD common routine)
        If DrawDimens And LandIsTop Then
            'Caacitance Pad Outside Dimension H
            StartW = OriginW - HalfPadC   ' XX
            StartH = OriginH - HalfPadH - 20   ' YY
            EndWFit = OriginW + HalfPadC   '
            EndWExtend = EndWFit + 40   ' XX
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "C"
            DrawDimensH() ' common routine

            ' Pad to Outside X Dimensions V
            StartW = OriginW - HalfPadC - HalfPadW - 20  ' XX
            StartH = OriginH + HalfPadH   ' 
            EndWFit = StartW ' XX
            EndHFit = OriginH - HalfPadH
            EndHExtend = EndHFit - 40   ' XX
            AlignTo = OriginCYW - 60  ' YY
            OffSet = 0
            TextStr = "X"
            DrawDimensV() ' common routine

            ' Pad Outside to Pad Outside Dimensions Y Dimensions H
            StartW = OriginW - HalfPadC - HalfPadW   ' XX
            StartH = OriginH + HalfPadH + 20   ' 
            EndWFit = OriginW - HalfPadC + HalfPadW ' XX
            EndWExtend = EndWFit + 40   ' XX
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60  ' YY
            TextStr = "Y"
            DrawDimensH()  ' common routine

        End If
        MyBrush.Dispose()

    End Sub

    ' Draw grid paces 0.5 1.0 2.0 5.0 up to 100
    Public Sub DrawGrid()
        ' unscale display so grid spaces always appear to be the same size
        ' if not unscales odd lines appear

        Dim DeltaW As Integer
        Dim Hcount As Integer
        Dim WindowMaxW As Integer
        Dim WindowMaxH As Integer
        Dim BaseW As Integer
        Dim BaseH As Integer
        Dim GridPitch As Integer
        Dim MyBrush As New SolidBrush(grGrid)
        Dim GridStep As Integer

        'Zoom Adjustment (reset back later)
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        ' get search size of window
        WindowMaxW = PictureBoxViewer.Width
        WindowMaxH = PictureBoxViewer.Height

        ' get base point not to be changed during loop
        BaseW = CInt(OriginW * DrawScale)
        BaseH = CInt(OriginH * DrawScale)

        ' calculate correct grid pitch (2 to 50 pixles) on screen for 1" <-> 0.1mm
        GridStep = CInt(50 / DrawScale)  ' unit is um
        ' Above 2000, that is DrawScale under about 0.025, no grid is drawn.
        If GridStep > 2000 Then
            Gr.ScaleTransform(DrawScale, DrawScale)
            Exit Sub    ' don't draw grid
        ElseIf GridStep > 1000 Then
            GridPitch = 1000
        ElseIf GridStep > 500 Then
            GridPitch = 500
        ElseIf GridStep > 200 Then
            GridPitch = 200
        ElseIf GridStep > 100 Then
            GridPitch = 100
        Else
            GridPitch = 50
        End If

        txtGrid.Text = (GridPitch / 100).ToString("#.00")
        GridPitch = CInt(GridPitch * DrawScale)

        ' draw from base to zero height
        Hcount = BaseH
        ' Dots step outward from the origin in each direction so one always falls on the origin
        ' and the lattice follows panning.
        Do Until Hcount <= 0
            ' draw from base to zero width
            DeltaW = BaseW
            Do Until DeltaW <= 0
                Gr.FillRectangle(MyBrush, DeltaW, Hcount, 1, 1)
                DeltaW -= GridPitch         ' move next pith halfway over
            Loop
            ' Starts one pitch right so the origin column is not drawn twice.
            DeltaW = BaseW + GridPitch
            Do Until DeltaW >= WindowMaxW
                Gr.FillRectangle(MyBrush, DeltaW, Hcount, 1, 1)
                DeltaW += GridPitch         ' move next pith halfway over
            Loop
            Hcount -= GridPitch
        Loop

        ' draw beyond base height to maximum screen hieght
        Hcount = BaseH + GridPitch
        Do Until Hcount >= WindowMaxH
            ' draw from base to zero width
            DeltaW = BaseW
            Do Until DeltaW <= 0
                Gr.FillRectangle(MyBrush, DeltaW, Hcount, 1, 1)
                DeltaW -= GridPitch         ' move next pith halfway over
            Loop
            DeltaW = BaseW + GridPitch
            Do Until DeltaW >= WindowMaxW
                Gr.FillRectangle(MyBrush, DeltaW, Hcount, 1, 1)
                DeltaW += GridPitch         ' move next pith halfway over
            Loop
            Hcount += GridPitch
        Loop

        'Zoom Adjustment (reset back later)
        Gr.ScaleTransform(DrawScale, DrawScale)
        MyBrush.Dispose()

    End Sub

    ' Draw Dimens for H type on MLD
    Public Sub DrawDimensH()
        ' Draws dimens horizontal
        If DrawDimens = 0 Then
            Exit Sub    'cancel Dimens overlay
        End If

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grText)
        Pn.Width = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 48)
        Dim TextBrush As New SolidBrush(grText)

        ' Param setup
        Dim StartWFromHere As Integer
        Dim EndWToHere As Integer
        Dim TextOriginY As Integer
        Dim BarSize As Integer
        Dim HalfBarSize As Integer
        Dim DimensHalfGap As Integer
        Dim ExtendedBarSize As Integer
        StartWFromHere = CInt(StartW)
        EndWToHere = EndWFit
        Dim MeasureStr As SizeF = Gr.MeasureString(TextStr, TextFont)
        BarSize = CInt(MeasureStr.Width)
        HalfBarSize = CInt((0.5 * BarSize)) - 5
        DimensHalfGap = CInt((0.5 * BarSize)) + 20
        TextOriginY = AlignTo - CInt((MeasureStr.Height / 2))
        DrawExtensionH()
        ExtendedBarSize = EndWExtend + 10
        ' For ends given right to left they are swapped so the segments run left to right. The
        ' outside label then moves left of EndWExtend by its own width.
        If Me.StartW > Me.EndWFit Then
            StartWFromHere = EndWFit
            EndWToHere = CInt(StartW)
            ExtendedBarSize = EndWExtend - BarSize - 10
        End If
        ' The label width plus 100 must fit between the extension lines. With ends 120 apart and a
        ' label 30 wide the result is -10, so the line runs out to EndWExtend and the label sits
        ' beyond it.
        Dim WLen As Integer = (EndWToHere - StartWFromHere) - (BarSize + 100) ' 100 pad each end
        If WLen > 0 Then
            ' Midpoint between the ends. DimensHalfGap on each side leaves a break in the line for
            ' the label.
            Dim HalfGap As Integer = CInt(StartW + CInt(0.5 * (EndWFit - StartW)))
            Gr.DrawLine(Pn, StartWFromHere, AlignTo, (HalfGap - DimensHalfGap), AlignTo)
            Gr.DrawLine(Pn, EndWToHere, AlignTo, HalfGap + DimensHalfGap, AlignTo)
            Gr.DrawString(TextStr, TextFont, TextBrush, (HalfGap - HalfBarSize), TextOriginY)
        Else
            ' dimension was supressed as it dosn't fit beteen extensions
            Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
            Gr.DrawString(TextStr, TextFont, TextBrush, ExtendedBarSize, TextOriginY)
        End If
        TextBrush.Dispose()

    End Sub

    ' Draw x1 extension lines on section dimens
    Public Sub DrawExtensionH()
        ' Draws extension lines for any dimens
        Dim SpaceGap As Integer = 20  ' gap from end to AlignTo height
        ' Extension lines run 20 past the dimension line on the side away from the feature,
        ' whichever side AlignTo is on.
        If AlignTo < StartH Then SpaceGap = -20

        ' First end
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + SpaceGap)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + SpaceGap)

        ' Cross line 1
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)

    End Sub

    ' Draw Dimens for V type on MLD
    Public Sub DrawDimensV()
        If DrawDimens = 0 Then
            Exit Sub    'cancel Dimens overlay
        End If

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grText)
        Pn.Width = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 48)
        Dim TextBrush As New SolidBrush(grText)

        Dim StartHFromHere As Integer
        Dim EndHToHere As Integer
        Dim TextSize As Integer
        Dim BarSize As Integer
        Dim HalfTextSize As Integer
        Dim HalfBarSize As Integer
        Dim DimensHalfGap As Integer
        StartHFromHere = CInt(StartH)
        EndHToHere = EndHFit
        Dim MeasureStr As SizeF = Gr.MeasureString(TextStr, TextFont)
        TextSize = CInt(MeasureStr.Width)
        HalfTextSize = CInt((0.5 * TextSize)) - 5
        BarSize = CInt(MeasureStr.Height)
        HalfBarSize = CInt((0.5 * BarSize))
        DimensHalfGap = CInt((0.5 * BarSize)) + 20
        DrawExtensionV()
        If StartH > EndHFit Then
            StartHFromHere = EndHFit
            EndHToHere = CInt(StartH)
        End If
        ' Same fit test along the height, using the label height plus 100.
        Dim Hlen As Integer = (EndHToHere - StartHFromHere) - (BarSize + 100) ' 50 pad each end
        If Hlen > 0 Then
            Dim HalfGap As Integer = CInt(StartH + CInt(0.5 * (EndHFit - StartH)))
            Gr.DrawLine(Pn, AlignTo, StartHFromHere, AlignTo, (HalfGap - DimensHalfGap))
            Gr.DrawLine(Pn, AlignTo, EndHToHere, AlignTo, (HalfGap + DimensHalfGap))
            Gr.DrawString(TextStr, TextFont, TextBrush, (AlignTo - HalfTextSize), (HalfGap - HalfBarSize))
        Else    ' dimension was supressed as it dosn't fit beteen extensions
            ' OffSet 0 bends the leader and places the label left of AlignTo. Any other value
            ' places them to the right.
            If OffSet = 0 Then
                Dim Points(2) As Point
                Points(0) = New Point(AlignTo, CInt((StartH)))
                Points(1) = New Point(AlignTo, EndHExtend)
                Points(2) = New Point(AlignTo - 40, EndHExtend)
                Gr.DrawLines(Pn, Points)
                Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - 60 - TextSize, (EndHExtend - HalfBarSize))
            Else
                Dim Points(2) As Point
                Points(0) = New Point(AlignTo, CInt((StartH)))
                Points(1) = New Point(AlignTo, EndHExtend)
                Points(2) = New Point(AlignTo + 40, EndHExtend)
                Gr.DrawLines(Pn, Points)
                Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo + 60, (EndHExtend - HalfBarSize))

            End If
        End If
        TextBrush.Dispose()

    End Sub

    ' Draw y1 extension lines on section dimens
    Public Sub DrawExtensionV()
        ' Draws extension lines for any dimens
        Dim SpaceGap As Integer = 20 ' gap from end to AlignTo width
        ' Extension lines run 20 past the dimension line on the side away from the feature.
        If AlignTo < StartW Then SpaceGap = -20

        ' First end
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + SpaceGap, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + SpaceGap, EndHFit)

        ' Cross line 1
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
    End Sub

#End Region

#Region "ZOOM DRIVEN BY MOUSE"

    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize display 

        ' Window Size
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
            Home()
        End If
    End Sub

    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
        ' Used for fixed zoom area
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Not Zooming Then
                Zooming = True
                MouseMoved = False
                StartZoomX = e.X
                StartZoomY = e.Y
            End If
        Else
            Zooming = False
        End If
    End Sub

    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        ' Will scale crosshairs to mouse size
        MouseX = e.X
        MouseY = e.Y
        If Zooming = True Then
            ' MouseUp may not arrive if the button is released elsewhere, so the drag is cancelled
            ' once the left button is no longer down.
            If Not Windows.Forms.Control.MouseButtons = Windows.Forms.MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If
            ' Redrawing the object first erases the previous rubber band.
            DrawObject()           ' removes all rubber bands

            ' Draws rubberband around zoom area
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale) ' Reset scale for rubber duckie
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(Color.White)
            Pn.Width = 1
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY
            ' Each branch puts the top-left corner first so the width and height passed are
            ' positive.
            If (SizeX < 0) And (SizeY < 0) Then ' top left
                Gr.DrawRectangle(Pn, e.X, e.Y, -SizeX, -SizeY)
            ElseIf (SizeX < 0) Then ' top right
                Gr.DrawRectangle(Pn, e.X, StartZoomY, -SizeX, SizeY)
            ElseIf (SizeY < 0) Then ' bottom left
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, -SizeY)
            Else
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If
            If ((SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10)) Then MouseMoved = True
            Gr.ScaleTransform(DrawScale, DrawScale) ' Reset scale for rubber duckie
            Me.Refresh()
        End If
    End Sub

    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        ' Subroutine for fixed zoom area
        ' Newly enlarged zoom rectangle should center where last enlargement was centered
        ' Pan feature will be limited due to this behavior, rather pan is achieved
        ' by unpredictable zoom enlargements/ reductions.

        ' Sanity Check
        If Not (SizeX = 0) And Not (SizeY = 0) And MouseMoved Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            Dim HalfWindowW As Integer = CInt(WindowW / 2)
            Dim HalfWindowH As Integer = CInt(WindowH / 2)
            Dim CenterOfZoomRectX As Integer = StartZoomX + CInt(SizeX / 2) ' Find center of zoom rectangle
            Dim CenterOfZoomRectY As Integer = StartZoomY + CInt(SizeY / 2)

            ' Pan so that new center point is at old
            OffsetW = OffsetW + CInt((HalfWindowW - CenterOfZoomRectX) / DrawScale)
            OffsetH = OffsetH + CInt((HalfWindowH - CenterOfZoomRectY) / DrawScale)

            ' Scale to fit
            Dim ScaleX, ScaleY As Single
            ScaleX = Math.Abs(WindowW / SizeX)
            ScaleY = Math.Abs(WindowH / SizeY)

            ' The smaller ratio is used so the whole dragged rectangle fits. An 800 by 600 window
            ' with a 200 by 100 drag gives 4 and 6, so the scale grows 4 times. Abs allows drags
            ' in any direction.
            If ScaleX < ScaleY Then
                DrawScale *= ScaleX
            Else
                DrawScale *= ScaleY
            End If

            ResetOrigin()
        End If

        Zooming = False
        MouseMoved = False
        DrawObject()
    End Sub

    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
        ' Keyboard view controls. Mouse coords reset back to center
        MouseX = CInt(PictureBoxViewer.Width / 2)
        MouseY = CInt(PictureBoxViewer.Height / 2)
    End Sub

    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Prior Then
            ZoomIn()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad9 Then
            ZoomIn()
        ElseIf e.KeyCode = Windows.Forms.Keys.Next Then
            ZoomOut()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad3 Then
            ZoomOut()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad4 Then
            PanLeft()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad6 Then
            PanRight()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad8 Then
            PanUp()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad2 Then
            PanDown()
        ElseIf e.KeyCode = Windows.Forms.Keys.Home Then
            Home()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad7 Then
            Home()
        ElseIf e.KeyCode = Windows.Forms.Keys.Insert Then
            Center()
        ElseIf e.KeyCode = Windows.Forms.Keys.NumPad0 Then
            Center()
        ElseIf e.KeyCode = Windows.Forms.Keys.Escape Then
            DrawObject()
            Me.Refresh()
        End If
        ' Any key ends a drag in progress.
        Zooming = False
    End Sub

#End Region

#Region "ZOOM/PAN BUTTONS"

    Public Sub Home()
        ' Back to original zoom
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub ZoomIn()
        ' zooming in
        OffsetH -= CInt((MouseY - CInt(WindowH / 2)) / DrawScale)    ' height
        OffsetW -= CInt((MouseX - CInt(WindowW / 2)) / DrawScale)   ' width
        DrawScale *= 1.25
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub ZoomOut()
        ' zooming out
        OffsetH -= CInt((MouseY - CInt(WindowH / 2)) / DrawScale)  'height
        OffsetW -= CInt((MouseX - CInt(WindowW / 2)) / DrawScale)   ' width
        DrawScale *= 0.75
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanUp()
        ' panning up
        OffsetH += CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanDown()
        ' panning down
        OffsetH -= CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanLeft()
        ' panning left
        OffsetW += CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanRight()
        ' panning right
        OffsetW -= CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub Center()
        ' pan to center
        Dim HalfWindowW, HalfWindowH As Single
        HalfWindowW = CInt(PictureBoxViewer.Width / 2)
        HalfWindowH = CInt(PictureBoxViewer.Height / 2)
        ' Moves the point under the mouse to the window centre.
        OffsetW += CInt((HalfWindowW - MouseX) / DrawScale)
        OffsetH += CInt((HalfWindowH - MouseY) / DrawScale)
        ResetOrigin()
        DrawObject()
    End Sub

#End Region

#Region "VIEW MENU"

    Private Sub MenuItemHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
        Home()
    End Sub

    Private Sub MenuItemZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
        ZoomIn()
    End Sub

    Private Sub MenuItemZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
        ZoomOut()
    End Sub

    Private Sub MenuItemPanUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
        PanUp()
    End Sub

    Private Sub MenuItemPanDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
        PanDown()
    End Sub

    Private Sub MenuItemPanLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
        PanLeft()
    End Sub

    Private Sub MenuItemPanRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
        PanRight()
    End Sub

#End Region

#Region "SEARCH ROUTINES"

    '   Search for components with given dimensional values

    Public Sub GoSearch()
        ' opens the textfile and tests file format
        ' searches for components matching given dimensions then outputs components to Listview

        LastLibIndex = ComboBoxLibrary.SelectedIndex
        FatalError = False
        Cursor = Cursors.WaitCursor
        PFileName = ComboBoxLibrary.SelectedItem.ToString

        ' Reset listview
        Dim LineCount As Long
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Sorting = SortOrder.None

        ' Open file for INPUT as #1

        On Error GoTo ErrOpen ' Enable error-handling routine.
        Dim fs As IO.FileStream = New FileStream(PFileName, FileMode.Open, FileAccess.Read)
        Dim sr As IO.StreamReader = New IO.StreamReader(fs)

        PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)

        Dim Instring As String
        On Error GoTo ErrInFile ' Enable error-handling routine.
        Instring = sr.ReadLine

        ' file stream input started
        If Instring.StartsWith("PrivaRio V3 text Libfile") Or Instring.StartsWith("PrivaRio V4 text Libfile") Then
            ' Determine column names to add to listview x
            Instring = sr.ReadLine
            Dim S() As String = Instring.Split(ControlChars.Tab)
            Dim DS As String
            Dim SourceI As IEnumerator = S.GetEnumerator()
            ' Errors from here go to ErrInFile. Data fields are read by column index, so each data
            ' row needs at least as many tab fields as there are columns. The header should have
            ' no blank names before the last used column.
            On Error GoTo ErrInFile
            Do While SourceI.MoveNext
                DS = SourceI.Current.ToString
                DS = DS.Trim
                If Not DS = "" Then
                    ' Columns named with a leading "." get width 0. They are hidden but still take
                    ' their field, so column indexes stay in step with data fields.
                    If DS.ToUpper.StartsWith(".") Then
                        ListView1.Columns.Add(DS, 0, HorizontalAlignment.Left)
                    Else
                        If DS.ToUpper = "DESCRIPTION" Then
                            ListView1.Columns.Add(DS, 380, HorizontalAlignment.Left)
                        Else
                            ListView1.Columns.Add(DS, 140, HorizontalAlignment.Left)
                        End If
                    End If
                End If
            Loop

            ' calculate number of lines
            Do Until Instring Is Nothing
                LineCount += 1
                Instring = sr.ReadLine
            Loop

            ' reset to first data line            
            sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' Rewinds and skips the ID and column header lines so the loop below begins on the
            ' first component line.
            Instring = sr.ReadLine   ' ID line
            Instring = sr.ReadLine  ' ColumnName Header line
            Instring = sr.ReadLine  ' First component line

            ' show progressbar
            ProgressBar1.Visible = True

            'Matching search begins here
            Dim CurrentLine As Long = 0
            Do Until Instring Is Nothing
                ' Update progressbar
                CurrentLine += 1
                ' LineCount includes the column header line, so it is one more than the number of
                ' data lines and is never zero. With 3 components the bar shows 25, 50 and 75 and
                ' never passes 100.
                ProgressBar1.Value = CInt((100 * (CurrentLine / LineCount)))

                ' Read in a row of data
                S = Instring.Split(ControlChars.Tab)
                SourceI = S.GetEnumerator()
                Dim MyList As New ArrayList()

                Do While SourceI.MoveNext
                    DS = SourceI.Current.ToString
                    MyList.Add(DS)  ' add it to the array list
                Loop

                ' test if component in line matches parameters
                Found = False
                ' CompareMLD sets Found. It is reset for every row so an earlier match never
                ' carries over.
                Dim itm As New ListViewItem
                For i As Integer = 0 To ListView1.Columns.Count - 1

                    ' add column data to listview
                    If i = 0 Then
                        itm.Text = MyList(i).ToString
                    Else
                        itm.SubItems.Add(MyList(i).ToString)
                    End If

                    ' test for component or mechanical
                    If Not Found Then
                        If ListView1.Columns.Item(i).Text.StartsWith(".Component") Then
                            strComponent = MyList(i).ToString
                            CompareMLD()
                            If FatalError Then GoTo ExitNow
                        End If
                    End If

                Next

                ' only add line if search data matching
                If Found Then
                    ListView1.Items.Add(itm)
                End If

                Instring = sr.ReadLine ' next line of file to search
            Loop

            ' file not a PCB library text file
        Else
            MessageUnrFileFormat()
        End If

        ' file errors come here
        GoTo ExitNow

' Reached before either stream exists, so it returns without the closes below.
ErrOpen:
        ' File open error occured.
        MessageErrFileOpen(PFileName)
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Exit Sub

' Resumes at ExitNow so the streams are still closed.
ErrInFile:
        ' File read error occured.
        MessageErrFileRead()
        Resume ExitNow

        ' finally close the current files
ExitNow:
        sr.Close()
        fs.Close()

        ' With no matches TopItem is Nothing. Resume Next keeps the selection line from raising,
        ' so focus still moves to the list.
        On Error Resume Next
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Enableload = True

        ' any serach results?
        If ListView1.Items.Count < 1 Then MessageNoMatch()

        ' default listview sort
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()

    End Sub

    ''' <summary>
    ''' Sets Found to True only when the decrypted component is an MLD entry of the chosen family
    ''' and every filled-in dimension box lies within MatchTol of its stored value. Any early Exit
    ''' Sub leaves Found False.
    ''' </summary>
    Public Sub CompareMLD()
        'input as lib Dimensions file

        On Error GoTo ErrInp
        Dim CompEnd As Integer = 0
        strComponent = DecryptComponent(strComponent, ComponentPW)
        ' An empty result counts as no match.
        If strComponent = "" Then Exit Sub

        Dim S() As String = strComponent.Split(";"c)
        Dim DS As String
        Dim SourceI As IEnumerator = S.GetEnumerator()
        Dim CodeL As Double
        Dim CodeH As Double

        ' Field 1 must be MLD and field 2 the family code. Fields 3 to 11 are, in order, Lmin,
        ' Lmax, Tmin, Tmax, TWmin, TWmax, Wmin, Wmax and Hmax. With family index 0, or above 6,
        ' any family passes.
        Do While SourceI.MoveNext
            CompEnd += 1
            DS = SourceI.Current.ToString

            ' Component parts start here
            If CompEnd = 1 Then
                ' Is this is MLD file?
                If Not DS = "MLD" Then Exit Sub
            ElseIf CompEnd = 2 Then
                ' Is this the Module Dimension for MLD ?
                If ComboBoxFamily.SelectedIndex = 1 Then
                    If Not DS = TwoPinCalc.CapMFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 2 Then
                    If Not DS = TwoPinCalc.CapMPFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 3 Then
                    If Not DS = TwoPinCalc.DioMFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 4 Then
                    If Not DS = TwoPinCalc.IndMFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 5 Then
                    If Not DS = TwoPinCalc.IndPFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 6 Then
                    If Not DS = TwoPinCalc.ResMFamily Then Exit Sub
                End If
            ElseIf CompEnd > 2 Then
                ' Every field from the third on is converted, even past the eleventh, so a field
                ' there that is not numeric jumps to ErrInp. Stored values are scaled by
                ' ConvFactor_u2mm and widened by MatchTol each way. For a scaled value of 2.0 with
                ' MatchTol 0.1, an entered 2.05 passes and 2.15 does not.
                CodeL = (MainForm1.ConvFactor_u2mm * CDbl(DS)) - MatchTol
                CodeH = (MainForm1.ConvFactor_u2mm * CDbl(DS)) + MatchTol

                ' Logic dimensions
                If CompEnd = 3 And IsNumeric(TextBoxLmin.Text) Then
                    ' A box that is empty or not numeric skips its check, so only filled-in
                    ' dimensions narrow the search.
                    If CDbl(TextBoxLmin.Text) > CodeH Or CDbl(TextBoxLmin.Text) < CodeL Then Exit Sub
                End If
                If CompEnd = 4 And IsNumeric(TextBoxLmax.Text) Then
                    If CDbl(TextBoxLmax.Text) > CodeH Or CDbl(TextBoxLmax.Text) < CodeL Then Exit Sub
                End If

                ' Calculation Dimensions
                If CompEnd = 5 And IsNumeric(TextBoxTmin.Text) Then
                    If CDbl(TextBoxTmin.Text) > CodeH Or CDbl(TextBoxTmin.Text) < CodeL Then Exit Sub
                End If
                If CompEnd = 6 And IsNumeric(TextBoxTmax.Text) Then
                    If CDbl(TextBoxTmax.Text) > CodeH Or CDbl(TextBoxTmax.Text) < CodeL Then Exit Sub
                End If

                ' Land Dimensions
                If CompEnd = 7 And IsNumeric(TextBoxTWmin.Text) Then
                    If CDbl(TextBoxTWmin.Text) > CodeH Or CDbl(TextBoxTWmin.Text) < CodeL Then Exit Sub
                End If
                If CompEnd = 8 And IsNumeric(TextBoxTWmax.Text) Then
                    If CDbl(TextBoxTWmax.Text) > CodeH Or CDbl(TextBoxTWmax.Text) < CodeL Then Exit Sub
                End If

                ' Max Dimensions
                If CompEnd = 9 And IsNumeric(TextBoxWmin.Text) Then
                    If CDbl(TextBoxWmin.Text) > CodeH Or CDbl(TextBoxWmin.Text) < CodeL Then Exit Sub
                End If
                If CompEnd = 10 And IsNumeric(TextBoxWmax.Text) Then
                    If CDbl(TextBoxWmax.Text) > CodeH Or CDbl(TextBoxWmax.Text) < CodeL Then Exit Sub
                End If
                If CompEnd = 11 And IsNumeric(TextBoxHmax.Text) Then
                    If CDbl(TextBoxHmax.Text) > CodeH Or CDbl(TextBoxHmax.Text) < CodeL Then Exit Sub
                End If

            End If

        Loop
        Found = True    ' all criteria matched
        Exit Sub

ErrInp:
        ' Clear out existing data because of corrupt libary file
        MessageErrDataStream(strComponent)
        ' Bad data resets the library choice to the first entry and sets FatalError. Found stays
        ' False, so the row is not listed.
        ComboBoxLibrary.SelectedIndex = 0
        FatalError = True
        On Error Resume Next

    End Sub

#End Region

End Class
