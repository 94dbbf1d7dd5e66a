' Handles pan, zoom and grid drawing for the picture box viewer, draws horizontal and vertical
' dimension lines with their text, and searches a library file for matching components. Pan and
' zoom routines change the shared OffsetW, OffsetH and DrawScale, then call ResetOrigin and
' DrawObject to redraw. The mouse handlers pass Zooming, MouseMoved, StartZoomX/Y and SizeX/Y from
' button-down through move to button-up. The dimension routines draw with the shared Gr, Pn,
' StartW/StartH, EndWFit/EndHFit, AlignTo and TextStr, so a caller must set these before each
' call. GoSearch reads the selected tab-separated library file and builds ListView1 columns from
' its second line; for each data row it hands the .Component field to CompareCAE, whose Found and
' FatalError flags decide whether the row is listed or the search stops.
Partial Public Class CAE
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Declarations "

#End Region

#Region " Pan and Zoom for Picture Box "

    ''' <summary>
    ''' Draws one-pixel grid dots outward from the origin into the four quadrants. The step is
    ''' 50/DrawScale drawing units, snapped down to 1000, 500, 200 or 100, with anything at or below
    ''' 100 becoming 50. For example, DrawScale 0.2 gives 250, which snaps to 200; txtGrid shows
    ''' "2.00" and the dots are 40 pixels apart.
    ''' </summary>
    Public Sub DrawGrid()
        'Draw Grid Points
        'slow - requires re-calculation for each draw - but good enough

        Dim myBrush As SolidBrush 'brush for grid points
        Dim myGridW As Integer 'Grid intervals in Width direction
        Dim mySt As Integer 'Start position for grid
        Dim myGridStep As Integer
        Dim i, j As Integer
        Dim myOriginW As Integer 'Origin (0,0) left
        Dim myOriginH As Integer 'Origin (0,0) top

        ' ScaleTransform multiplies into Gr's current transform, so dividing here makes the
        ' coordinates below screen pixels. Each exit multiplies back by DrawScale so Gr leaves as
        ' it came in.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        i = PictureBoxViewer.Width
        j = PictureBoxViewer.Height
        ' Converts the origin from drawing units to pixels so it matches the pixel-space loops.
        myOriginW = OriginW * DrawScale
        myOriginH = OriginH * DrawScale
        myBrush = New SolidBrush(grGrid)
        myGridStep = 50 / DrawScale

        'restrict grid to zoom within limits

        If myGridStep > 2000 Then
            ' A step over 2000 units (DrawScale below 0.025) draws no grid. The scale must still
            ' be restored before leaving.
            Gr.ScaleTransform(DrawScale, DrawScale)
            Exit Sub
        ElseIf myGridStep > 1000 Then
            myGridStep = 1000
        ElseIf myGridStep > 500 Then
            myGridStep = 500
        ElseIf myGridStep > 200 Then
            myGridStep = 200
        ElseIf myGridStep > 100 Then
            myGridStep = 100
        Else
            myGridStep = 50
        End If

        ' Shows the step in hundreds of drawing units. The format has no required integer digit,
        ' so a step of 50 displays as ".50".
        txtGrid.Text = ((myGridStep / 100).ToString("#.00"))

        ' Converts the snapped step back to pixels, e.g. 200 units × 0.2 = 40 pixels.
        myGridStep *= DrawScale

        'Draw Grid from origin to left/up
        mySt = myOriginH
        ' Covers the origin row and the rows above it. The inner loops fill columns left of the
        ' origin (including it) and right of it, within the viewer width i. A coordinate of
        ' exactly 0 is never drawn because the tests use > 0.
        While mySt > 0
            myGridW = myOriginW
            While myGridW > 0
                Gr.FillRectangle(myBrush, myGridW, mySt, 1, 1)
                myGridW -= myGridStep
            End While
            'Draw Grid from origin to right/up
            myGridW = myOriginW + myGridStep
            While myGridW < i
                Gr.FillRectangle(myBrush, myGridW, mySt, 1, 1)
                myGridW += myGridStep
            End While
            mySt -= myGridStep
        End While
        'Draw Grid from origin to left/down
        mySt = myOriginH + myGridStep
        ' Rows below start one step down so the origin row is not drawn twice. They stop at the
        ' viewer height j.
        While mySt < j
            myGridW = myOriginW
            While myGridW > 0
                Gr.FillRectangle(myBrush, myGridW, mySt, 1, 1)
                myGridW -= myGridStep
            End While
            'Draw Grid from origin to right/down
            myGridW = myOriginW + myGridStep
            While myGridW < i
                Gr.FillRectangle(myBrush, myGridW, mySt, 1, 1)
                myGridW += myGridStep
            End While
            mySt += myGridStep
        End While
        Gr.ScaleTransform(DrawScale, DrawScale)
    End Sub

    ''' <summary>
    ''' Re-homes the view on a form resize only when the viewer is larger than 200 pixels both ways
    ''' and EnableResize is set.
    ''' </summary>
    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
            Call Home()
        End If
    End Sub

    ''' <summary>
    ''' A left press starts a rubber-band zoom and records its start point in pixels. A press
    ''' already in progress keeps its original start point, and any other button cancels zooming.
    ''' </summary>
    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles PictureBoxViewer.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Zooming = False Then
                Zooming = True
                MouseMoved = False
                StartZoomX = e.X
                StartZoomY = e.Y
            End If
        Else
            Zooming = False
        End If

    End Sub

    ''' <summary>
    ''' Always records the cursor position, because ZoomIn, ZoomOut and Center zoom or centre about
    ''' MouseX/MouseY. During a zoom it redraws the picture with DrawObject and overlays the
    ''' rectangle in pixel space. If the left button was released outside this control, Zooming is
    ''' cleared but this last move still draws.
    ''' </summary>
    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                                                            Handles PictureBoxViewer.MouseMove
        MouseX = e.X
        MouseY = e.Y
        If Zooming = True Then
            If MouseButtons <> Windows.Forms.MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If
            Call DrawObject()
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
            'Draw rubberband
            Pn = New Pen(Color.White)
            Pn.Width = 1

            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY

            ' DrawRectangle needs positive width and height, so the corner nearest the top left is
            ' used. Example: a start of (100,80) with the mouse at (60,120) gives SizeX -40 and
            ' SizeY 40, so the rectangle is drawn at (60,80), 40×40.
            If SizeX < 0 And SizeY < 0 Then
                Gr.DrawRectangle(Pn, e.X, e.Y, 0 - SizeX, 0 - SizeY)
            ElseIf SizeX < 0 Then
                Gr.DrawRectangle(Pn, e.X, StartZoomY, 0 - SizeX, SizeY)
            ElseIf SizeY < 0 Then
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, 0 - SizeY)
            Else
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If
            Pn.Dispose()
            ' A drag counts only once both extents exceed 10 pixels. After that, MouseMoved stays
            ' True until release even if the mouse comes back.
            If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then
                MouseMoved = True
            End If
            Gr.ScaleTransform(DrawScale, DrawScale)
            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Zooms so the dragged rectangle fills the window, centred on the rectangle's middle. It also
    ''' refreshes WindowW/WindowH, which ZoomIn, ZoomOut and the pan routines read. SizeX/SizeY keep
    ''' their last values, so only the MouseMoved test keeps a plain click from reusing them.
    ''' </summary>
    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles PictureBoxViewer.MouseUp

        If SizeX <> 0 And SizeY <> 0 And MouseMoved Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            Dim myCenterX As Integer = WindowW / 2
            Dim myCenterY As Integer = WindowH / 2
            Dim myZoomCenterX As Integer = StartZoomX + CInt(SizeX / 2)
            Dim myZoomCenterY As Integer = StartZoomY + CInt(SizeY / 2)
            Dim myScaleX, myScaleY As Single
            ' The offset shift uses the old DrawScale to turn the pixel distance into drawing
            ' units, so it must come before the scale changes. Example: in an 800×600 window, a
            ' zoom centre at (200,150) with DrawScale 2 adds 100 to OffsetW and 75 to OffsetH.
            OffsetW += CInt((myCenterX - myZoomCenterX) / DrawScale)
            OffsetH += CInt((myCenterY - myZoomCenterY) / DrawScale)
            myScaleX = Math.Abs(WindowW / SizeX)
            myScaleY = Math.Abs(WindowH / SizeY)
            ' The smaller ratio is used so the whole rectangle fits. Example: dragging 200×100 in
            ' an 800×600 window gives ratios 4 and 6, so DrawScale is multiplied by 4.
            If myScaleX < myScaleY Then
                DrawScale = DrawScale * myScaleX
            Else
                DrawScale = DrawScale * myScaleY
            End If
            ResetOrigin()
        End If
        Zooming = False
        MouseMoved = False
        Call DrawObject()
    End Sub

    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles PictureBoxViewer.MouseLeave
        ' Parks the recorded cursor at the viewer centre. Menu-driven zoom and Center then keep
        ' the view centre rather than pulling toward the last cursor position.
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub

    ''' <summary>
    ''' PageUp/NumPad9 zoom in, PageDown/NumPad3 zoom out, and NumPad4/6/8/2 pan. Home/NumPad7
    ''' re-home, Insert/NumPad0 centre on the cursor, and Escape redraws to erase a rubber band.
    ''' Every key clears Zooming.
    ''' </summary>
    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles PictureBoxViewer.KeyDown

        If e.KeyCode = Keys.PageUp Then
            Call ZoomIn()
        ElseIf e.KeyCode = Keys.NumPad9 Then
            Call ZoomIn()
        ElseIf e.KeyCode = Keys.PageDown Then
            Call ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad3 Then
            Call ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad4 Then
            Call PanLeft()
        ElseIf e.KeyCode = Keys.NumPad6 Then
            Call PanRight()
        ElseIf e.KeyCode = Keys.NumPad8 Then
            Call PanUp()
        ElseIf e.KeyCode = Keys.NumPad2 Then
            Call PanDown()
        ElseIf e.KeyCode = Keys.Home Then
            Call Home()
        ElseIf e.KeyCode = Keys.NumPad7 Then
            Call Home()
        ElseIf e.KeyCode = Keys.Insert Then
            Call Center()
        ElseIf e.KeyCode = Keys.NumPad0 Then
            Call Center()
        ElseIf e.KeyCode = Keys.Escape Then
            Call DrawObject()
            Me.Refresh()
        End If
        Zooming = False
    End Sub

    ''' <summary>
    ''' Restores the home offsets, then InitView and ResetOrigin recompute the view before
    ''' DrawObject paints it. Select returns keyboard focus to the viewer so KeyDown keeps working
    ''' after a menu click.
    ''' </summary>
    Public Sub Home()
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        Call InitView()
        Call ResetOrigin()
        Call DrawObject()
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' First moves the point under the cursor to the window centre using the current scale, then
    ''' scales by 1.25. Example: WindowW 800, MouseX 600 and DrawScale 2 lower OffsetW by 100.
    ''' </summary>
    Public Sub ZoomIn()
        OffsetH += CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW += CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        DrawScale = DrawScale * 1.25
        Call ResetOrigin()
        Call DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub ZoomOut()
        OffsetH += CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW += CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        ' The 0.75 factor is not the inverse of 1.25, so one zoom in followed by one zoom out
        ' leaves DrawScale at 0.9375 of its start.
        DrawScale = DrawScale * 0.75
        Call ResetOrigin()
        Call DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanUp()
        ' Pans by a quarter of the window height in drawing units. Example: WindowH 600 at
        ' DrawScale 2 moves 75 units.
        OffsetH += CInt(0.25 * (WindowH / DrawScale))
        Call ResetOrigin()
        Call DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanDown()
        OffsetH -= CInt(0.25 * (WindowH / DrawScale))
        Call ResetOrigin()
        Call DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanLeft()
        ' The horizontal pans use a quarter of WindowW, converted the same way as the vertical
        ' ones.
        OffsetW += CInt(0.25 * (WindowW / DrawScale))
        Call ResetOrigin()
        Call DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanRight()
        OffsetW -= CInt(0.25 * (WindowW / DrawScale))
        Call ResetOrigin()
        Call DrawObject()
        PictureBoxViewer.Select()
    End Sub

    ''' <summary>
    ''' Brings the point under the cursor to the viewer centre without changing DrawScale. The
    ''' centre comes from the live control size, not WindowW/WindowH.
    ''' </summary>
    Public Sub Center()
        Dim myCenterX As Single 'center of picturebox
        Dim myCenterY As Single
        myCenterX = CInt(PictureBoxViewer.Width / 2)
        myCenterY = CInt(PictureBoxViewer.Height / 2)
        OffsetW += CInt((myCenterX - MouseX) / DrawScale)
        OffsetH += CInt((myCenterY - MouseY) / DrawScale)
        Call ResetOrigin()
        Call DrawObject()
    End Sub

    ''' <summary>
    ''' The menu handlers below forward to the same routines the keyboard uses.
    ''' </summary>
    Private Sub MenuItemHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MenuItemHome.Click

        Call Home()

    End Sub

    Private Sub MenuItemZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MenuItemZoomIn.Click

        Call ZoomIn()

    End Sub

    Private Sub MenuItemZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MenuItemZoomOut.Click

        Call ZoomOut()

    End Sub

    Private Sub MenuItemPanUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MenuItemPanUp.Click

        Call PanUp()

    End Sub

    Private Sub MenuItemPanDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles MenuItemPanDown.Click

        Call PanDown()

    End Sub

    Private Sub MenuItemPanLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MenuItemPanLeft.Click

        Call PanLeft()

    End Sub

    Private Sub MenuItemPanRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MenuItemPanRight.Click

        Call PanRight()

    End Sub

#End Region

#Region "Dimension Drawing "

    ''' <summary>
    ''' Draws a horizontal dimension at y = AlignTo between StartW and EndWFit, labelled with
    ''' TextStr. The 5-wide pen and 48-point font are in drawing units because Gr is scaled. Pn must
    ''' be set before DrawExtensionH, which draws with it.
    ''' </summary>
    Public Sub DrawDimensH()
        If DrawDimens = True Then
            Dim myFieldSize As Integer 'size of field to draw 
            Dim myFS, myFE, myTS, myLE As Integer 'field start/end and text start/lenght and text end
            Dim myTH, myTD, myOffset As Integer 'text hieght and depth, extension line offset

            Dim myTextSize As SizeF 'length of dimensioning text
            Pn = New Pen(grText)
            Pn.Width = 5
            TextFont = New Font("System", 48, Drawing.FontStyle.Regular)
            'Compute text and arrow size based on total size compared to space needed
            myFS = StartW 'starting point
            myFE = EndWFit 'end point
            myTextSize = Gr.MeasureString(TextStr, TextFont)
            myTS = myTextSize.Width
            ' myTD is how far left of centre the text starts, and myLE is how far from centre each
            ' line stops. For text 200 wide, the text runs from centre-95 to centre+105 and the
            ' lines stop at centre±120.
            myTD = myTS * 0.5 - 5
            myLE = myTS * 0.5 + 20

            ' Centres the text vertically on the dimension line.
            myTH = AlignTo - CInt(myTextSize.Height / 2)
            DrawExtensionH()
            ' When the dimension does not fit, the text goes 10 units beyond EndWExtend. If the
            ' points are reversed, it ends 10 units short of EndWExtend instead.
            myOffset = EndWExtend + 10
            If StartW > EndWFit Then
                ' swap start and end
                myFS = EndWFit
                myFE = StartW
                myOffset = EndWExtend - myTS - 10
            End If
            ' The span must exceed the text width plus 100. Example: a 500 span with 200-wide text
            ' leaves 200, so it is drawn inside; a 250 span leaves -50, so it is drawn outside.
            myFieldSize = myFE - myFS - (myTS + 100)
            If myFieldSize > 0 Then
                Dim myCenter As Integer
                ' Uses the unswapped ends; the midpoint is the same in either order.
                myCenter = StartW + CInt(0.5 * (EndWFit - StartW)) 'center of dimension text
                Gr.DrawLine(Pn, myFS, AlignTo, myCenter - myLE, AlignTo)
                Gr.DrawLine(Pn, myFE, AlignTo, myCenter + myLE, AlignTo)
                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), myCenter - myTD, myTH)
            Else
                'Dimension Doesn't fit - Draw outside the extension lines
                Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), myOffset, myTH)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws extension lines from both measured points to 20 units past the dimension line, plus a
    ''' 20×20 diagonal tick where each one crosses it. The 20 is negated when the line lies above
    ''' StartH, so the overshoot always points away from the measured point.
    ''' </summary>
    Public Sub DrawExtensionH()
        Dim myFudge As Integer = 20 'default for above hole
        If AlignTo < StartH Then
            'extensions for dimensions above the hole
            myFudge = -20
        End If
        'Draw Extesion Lines
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + myFudge)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + myFudge)
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
    End Sub

    ''' <summary>
    ''' Vertical counterpart of DrawDimensH. The text stays horizontal, so the fit test and the gap
    ''' in the line use the text height rather than its width.
    ''' </summary>
    Public Sub DrawDimensV()
        If DrawDimens = True Then
            Dim myFieldSize As Integer 'size of field to draw 
            Dim myFS, myFE, myTS, myLE As Integer 'field start/end and text start/lenght and text end
            Dim myTH, myTD, myOffset As Integer 'text hieght and depth, extension line offset

            Dim myTextSize As SizeF 'length of dimensioning text
            Pn = New Pen(grText)
            Pn.Width = 5
            TextFont = New Font("System", 48, Drawing.FontStyle.Regular)
            'Compute text and arrow size based on total size compared to space needed
            myFS = StartH
            myFE = EndHFit
            myTextSize = Gr.MeasureString(TextStr, TextFont)
            myTS = myTextSize.Width
            ' myTD centres the text horizontally on AlignTo. myOffset centres it vertically on the
            ' point it labels.
            myTD = CInt(myTS * 0.5) - 5
            myTH = myTextSize.Height
            myOffset = 0.5 * myTH
            myLE = myTH * 0.5 + 20
            DrawExtensionV()
            If StartH > EndHFit Then
                ' swap start and end
                myFS = EndHFit
                myFE = StartH
            End If
            ' Example: a 400 span with 60-high text leaves 240, so it is drawn inside.
            myFieldSize = myFE - myFS - (myTH + 100)
            If myFieldSize > 0 Then
                Dim myCenter As Integer
                myCenter = StartH + CInt(0.5 * (EndHFit - StartH)) 'center of dimension text
                Gr.DrawLine(Pn, AlignTo, myFS, AlignTo, myCenter - myLE)
                Gr.DrawLine(Pn, AlignTo, myFE, AlignTo, myCenter + myLE)
                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - myTD, myCenter - myOffset)
            Else
                'Dimension Doesn't fit - Draw outside the extension lines
                If Offset = 0 Then
                    'test is for top/bottom of plate - draw in the center
                    Dim myDim() As Point = {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo - 40, EndHExtend)}
                    Gr.DrawLines(Pn, myDim)
                    Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - 60 - myTS, EndHExtend - myOffset)
                Else
                    Dim myDim() As Point = {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo + 40, EndHExtend)}
                    Gr.DrawLines(Pn, myDim)
                    Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo + 60, EndHExtend - myOffset)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Horizontal extension lines from both measured points to 20 units past the vertical dimension
    ''' line, with the same diagonal ticks as DrawExtensionH.
    ''' </summary>
    Public Sub DrawExtensionV()
        Dim myFudge As Integer = 20 'default for right of hole
        If AlignTo < StartW Then
            'extensions for dimensions left of the hole
            myFudge = -20
        End If
        'Draw Extesion Lines
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + myFudge, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + myFudge, EndHFit)
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
    End Sub

#End Region

#Region "Matching Criteria"

    ''' <summary>
    ''' Requires the file's first line to start with one of two accepted header strings and its
    ''' second line to hold tab-separated column names. It counts the lines for the progress bar,
    ''' then rewinds and loads each data row, listing only rows whose component CompareCAE accepts.
    ''' </summary>
    Public Sub GoSearch()
        Dim i As Long 'loop counter
        Dim h As Long 'record counter

        LastLibIndex = ComboBoxLibrary.SelectedIndex
        Found = False
        FatalError = False

        Cursor = Cursors.WaitCursor
        PFileName = ComboBoxLibrary.SelectedItem.ToString

        'create listview headers
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Sorting = SortOrder.None
        Dim varColName() As String
        Dim myColName As String
        Dim strRdLine As String
        ' An open failure goes to fileerrorcae, which skips exit_path. From here on, read failures
        ' go to readerrorcae, which resumes at exit_path so the streams are closed.
        On Error GoTo fileerrorcae
        Dim myFS As New System.IO.FileStream(PFileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim mySR As New System.IO.StreamReader(myFS)
        PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)
        On Error GoTo readerrorcae
        strRdLine = mySR.ReadLine
        If strRdLine.StartsWith("PrivaRio V3 text Libfile") _
        Or strRdLine.StartsWith("PrivaRio V4 text Libfile") Then
            'count records
            strRdLine = mySR.ReadLine
            varColName = strRdLine.Split(vbTab)
            For Each myColName In varColName
                myColName = myColName.Trim
                If myColName <> "" Then
                    ' Names starting with "." get a zero-width column. They are still present, so
                    ' the field positions still line up with the columns.
                    If myColName.ToUpper.StartsWith(".") Then
                        ListView1.Columns.Add(myColName, 0, HorizontalAlignment.Left) 'add dummy namews size 0
                    ElseIf myColName = "DESCRIPTION" Then
                        ListView1.Columns.Add(myColName, 380, HorizontalAlignment.Left)
                    Else
                        ListView1.Columns.Add(myColName, 140, HorizontalAlignment.Left)
                    End If
                End If
            Next
            ' h counts the column-name line plus each later line, giving the total behind the
            ' progress percentage.
            While Not strRdLine Is Nothing
                h = h + 1
                strRdLine = mySR.ReadLine
            End While
            ' Rewinds and skips the header and column-name lines so the loop starts on the first
            ' data row.
            mySR.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            strRdLine = mySR.ReadLine
            strRdLine = mySR.ReadLine
            strRdLine = mySR.ReadLine
            ProgressBar1.Visible = True
            i = 0
            While Not strRdLine Is Nothing
                i = i + 1
                ProgressBar1.Value = 100 * (i / h)
                varColName = strRdLine.Split(vbTab)
                Dim n As Integer
                Dim myColData As String
                Dim myColArrayList As New ArrayList
                For Each myColData In varColName
                    myColArrayList.Add(myColData)
                Next
                Found = False
                Dim myListViewItem As New ListViewItem
                ' Fields map to columns by position, and field 0 becomes the item text. A row with
                ' fewer fields than columns raises an error handled by readerrorcae.
                For n = 0 To ListView1.Columns.Count - 1
                    If n = 0 Then
                        myListViewItem.Text = myColArrayList.Item(n).ToString
                    Else
                        myListViewItem.SubItems.Add(myColArrayList.Item(n).ToString)
                    End If
                    ' Only the first .Component column that CompareCAE accepts matters; once Found
                    ' is True, later ones are not checked. Found is reset before each row.
                    If Found = False Then
                        If ListView1.Columns(n).Text.StartsWith(".Component") Then
                            strComponent = myColArrayList.Item(n).ToString
                            CompareCAE()
                            ' FatalError comes from CompareCAE and abandons the whole search, not
                            ' just this row.
                            If FatalError Then GoTo exit_path
                        End If
                    End If
                Next
                If Found = True Then
                    ListView1.Items.Add(myListViewItem)
                End If
                strRdLine = mySR.ReadLine
            End While
        Else
            Call ModuleMessages.Messages.MessageUnrFileFormat()
            GoTo exit_path
        End If
        GoTo exit_path
fileerrorcae:
        Call ModuleMessages.Messages.MessageErrFileOpen(PFileName)
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Exit Sub
readerrorcae:
        Call ModuleMessages.Messages.MessageErrFileRead()
        Resume exit_path
exit_path:
        mySR.Close()
        myFS.Close()
        ' From here errors are ignored, so a failure in these UI steps, such as TopItem being
        ' Nothing on an empty list, does not stop the cleanup.
        On Error Resume Next
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Enableload = True
        If ListView1.Items.Count < 1 Then
            Call ModuleMessages.Messages.MessageNoMatch()
        End If
        ' Rows are added in file order and sorted once here by the item text.
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()
    End Sub

    ''' <summary>
    ''' Decodes strComponent, then splits it on ";". The first field must be "CAE"; each later field
    ''' up to the eleventh is checked against one search box. A decoded empty string or a different
    ''' first field simply leaves Found False.
    ''' </summary>
    Public Sub CompareCAE()
        On Error GoTo CompareComponentErr
        Dim n As Integer = 0
        strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)
        If strComponent = "" Then Exit Sub
        Dim varCheckData() As String
        Dim DataBase As String
        Dim myDataCheckTolMx As Double
        Dim myDataCheckTolMn As Double
        varCheckData = strComponent.Split(";")
        For Each DataBase In varCheckData
            n = n + 1
            DataBase = DataBase.ToString
            If n = 1 Then
                If DataBase <> "CAE" Then
                    Exit Sub
                End If
            ElseIf n > 1 Then
                ' Each field is converted with MainForm1.ConvFactor_u2mm and widened by ±MatchTol.
                ' Example: a field of 10, a factor of 25.4 and MatchTol 0.5 give 253.5–254.5, so
                ' an entry of 254 passes and 255 rejects. Fields past the eleventh are still
                ' converted, so a non-numeric one raises an error.
                myDataCheckTolMx = MainForm1.ConvFactor_u2mm * CType(DataBase, Double) + MatchTol
                myDataCheckTolMn = MainForm1.ConvFactor_u2mm * CType(DataBase, Double) - MatchTol
                ' Empty or non-numeric boxes impose no limit. Any entered value outside its window
                ' exits with Found still False.
                If n = 2 And IsNumeric(TextBoxLmin.Text) Then
                    If CType(TextBoxLmin.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxLmin.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 3 And IsNumeric(TextBoxLmax.Text) Then
                    If CType(TextBoxLmax.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxLmax.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 4 And IsNumeric(TextBoxSmin.Text) Then
                    If CType(TextBoxSmin.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxSmin.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 5 And IsNumeric(TextBoxSmax.Text) Then
                    If CType(TextBoxSmax.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxSmax.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 6 And IsNumeric(TextBoxTmin.Text) Then
                    If CType(TextBoxTmin.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxTmin.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 7 And IsNumeric(TextBoxTmax.Text) Then
                    If CType(TextBoxTmax.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxTmax.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 8 And IsNumeric(TextBoxWmin.Text) Then
                    If CType(TextBoxWmin.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxWmin.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 9 And IsNumeric(TextBoxWmax.Text) Then
                    If CType(TextBoxWmax.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxWmax.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 10 And IsNumeric(TextBoxABmax.Text) Then
                    If CType(TextBoxABmax.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxABmax.Text, Double) < myDataCheckTolMn Then Exit Sub
                ElseIf n = 11 And IsNumeric(TextBoxHmax.Text) Then
                    If CType(TextBoxHmax.Text, Double) > myDataCheckTolMx _
                    Or CType(TextBoxHmax.Text, Double) < myDataCheckTolMn Then Exit Sub
                End If
            End If
        Next
        ' Found is set only when every present limit falls inside its window.
        Found = True
        Exit Sub
CompareComponentErr:
        ' A malformed component reports an error, resets the library choice to index 0 and sets
        ' FatalError, which makes GoSearch stop.
        Call ModuleMessages.Messages.MessageErrDataStream(strComponent)
        ComboBoxLibrary.SelectedIndex = 0
        FatalError = True
        On Error Resume Next
    End Sub

#End Region

End Class
