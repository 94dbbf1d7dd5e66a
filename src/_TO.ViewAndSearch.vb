' Draws the viewer overlays (dot grid and dimension lines), handles zoom, pan and rubber-band zoom
' for the picture box, and searches a tab-separated library file for rows whose component data
' match the numbers typed in the form. The drawing routines share the form fields Gr, Pn,
' TextFont, DrawScale and the StartW/StartH/EndWFit/EndHFit/AlignTo/TextStr values, which the
' caller sets before each dimension call. Each view change (zoom, pan, centre, home, box zoom)
' first adjusts OffsetW, OffsetH or DrawScale and then calls ResetOrigin followed by DrawObject.
' The search runs file row by row, hands each component field to CompareTO, and keeps a row only
' when CompareTO sets Found; CompareTO sets FatalError so that GoSearch stops on bad data.
Option Strict Off
Option Explicit On

Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleUtility.Utilities

Partial Public Class _TO
    Inherits System.Windows.Forms.Form

    'MATCHING VARIABLES
    'drawing functions

    'Parameters Read from .lib file
    'ZOOMING VARIABLES

    Sub DrawGrid()
        Dim dotX, dotY, ScaledGridSize, GridSize, DotW, DotH As Integer
        Dim brs As System.Drawing.SolidBrush

        ' The scale is divided out here so that positions computed as model value times DrawScale
        ' can be drawn directly; every exit, including the early one, multiplies it back so the
        ' caller's transform is left unchanged.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        DotW = PictureBoxViewer.Width
        DotH = PictureBoxViewer.Height
        dotX = OriginW * DrawScale
        dotY = OriginH * DrawScale
        brs = New SolidBrush(grDot)

        ' The grid step is picked so dots stay readable: for example, DrawScale 0.1 gives
        ' ScaledGridSize 500, which falls to the 200 band, shows "2.00" and spaces dots 20 pixels
        ' apart. Across all bands the spacing stays roughly 20 to 50 pixels, so the loops below
        ' always advance.
        ScaledGridSize = 50 / DrawScale
        ' Below DrawScale 0.025 the grid would be too dense, so it is skipped entirely after
        ' restoring the scale.
        If ScaledGridSize > 2000 Then
            Gr.ScaleTransform(DrawScale, DrawScale)
            Exit Sub
        ElseIf ScaledGridSize > 1000 Then
            GridSize = 1000
        ElseIf ScaledGridSize > 500 Then
            GridSize = 500
        ElseIf ScaledGridSize > 200 Then
            GridSize = 200
        ElseIf ScaledGridSize > 100 Then
            GridSize = 100
        Else
            GridSize = 50
        End If
        txtGrid.Text = (GridSize / 100).ToString("#.00")

        GridSize = GridSize * DrawScale
        Dim y As Integer = dotY
        Dim x As Integer

        ' The dots are laid out in four sweeps outward from the origin dot: the rows at and above
        ' it first, then the rows below. Each sweep goes left from the origin column, then right
        ' starting one step away so that no column is drawn twice. Positions at exactly 0 are
        ' never drawn, because each loop stops at 0.
        Do While y > 0
            x = dotX
            Do While x > 0
                Gr.FillRectangle(brs, x, y, 1, 1)
                x -= GridSize
            Loop
            x = dotX + GridSize
            Do While x < DotW
                Gr.FillRectangle(brs, x, y, 1, 1)
                x += GridSize
            Loop
            y -= GridSize
        Loop
        y = dotY + GridSize
        Do While y < DotH
            x = dotX
            Do While x > 0
                Gr.FillRectangle(brs, x, y, 1, 1)
                x -= GridSize
            Loop
            x = dotX + GridSize
            Do While x < DotW
                Gr.FillRectangle(brs, x, y, 1, 1)
                x += GridSize
            Loop
            y += GridSize
        Loop
        Gr.ScaleTransform(DrawScale, DrawScale)
    End Sub

    ''' <summary>
    ''' This draws a horizontal dimension between StartW and EndWFit at height AlignTo, using the
    ''' shared fields set by the caller. Pn must be created before DrawExtensionH, which draws with
    ''' it.
    ''' </summary>
    Sub DrawDimensH()
        If DrawDimens Then
            ' The pen and font are rebuilt on every call and the previous ones are disposed.
            ' DrawExtensionH relies on this Pn.
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5.0F
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Drawing.Font("System", 48, FontStyle.Regular)
            Dim lineAh, lineBh, sw, margin, limit, D, TextTop, ShowText As Integer
            Dim TextSizeF As SizeF
            'Draw Dim Text
            lineAh = StartW
            lineBh = EndWFit
            TextSizeF = Gr.MeasureString(TextStr, TextFont)
            sw = TextSizeF.Width
            ' margin nearly centres the text on Center_Line, and limit leaves a 20-unit gap on
            ' each side of it. For example, StartW 0, EndWFit 1000 and a text width of 200 give D
            ' = 700, so the lines run 0 to 380 and 1000 to 620, and the text starts at 405.
            margin = CInt(0.5 * sw) - 5
            limit = CInt(0.5 * sw) + 20
            TextTop = AlignTo - CInt(TextSizeF.Height / 2)
            DrawExtensionH()

            ' When there is no room, the text sits 10 units beyond EndWExtend. For a dimension
            ' drawn right to left it is placed before EndWExtend instead, so it stays outside the
            ' line.
            ShowText = EndWExtend + 10
            If StartW > EndWFit Then
                lineAh = EndWFit
                lineBh = StartW
                ShowText = EndWExtend - sw - 10
            End If

            ' The span must exceed the text width plus 100 units before the text is placed inside
            ' the dimension line.
            D = lineBh - lineAh - (sw + 100)
            If D > 0 Then
                Dim Center_Line As Integer

                Center_Line = StartW + CInt(0.5 * (EndWFit - StartW))

                'Close Space for Dimension Text
                Gr.DrawLine(Pn, lineAh, AlignTo, Center_Line - limit, AlignTo)
                Gr.DrawLine(Pn, lineBh, AlignTo, Center_Line + limit, AlignTo)

                Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), Center_Line - margin, TextTop)
            Else
                ' Too short to hold the text, so one unbroken line runs out to EndWExtend and the
                ' text goes beside it.
                Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)

                Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), ShowText, TextTop)
            End If
        End If

    End Sub

    Sub DrawExtensionH()
        Dim sa As Integer = 20
        ' Each extension line overshoots the dimension line by 20 units, away from the measured
        ' points. The sign flips when the dimension lies above them.
        If AlignTo < StartH Then sa = -20
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + sa)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + sa)
        ' These are two 20-unit diagonal ticks where the dimension line meets each extension line.
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
    End Sub

    Sub DrawDimensV()
        If DrawDimens Then
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5.0F
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Drawing.Font("System", 48, FontStyle.Regular)
            ' This mirrors DrawDimensH on the vertical axis. Here Center_Line is half the text
            ' height, used to centre the text vertically on a point rather than as a coordinate.
            Dim lineAv, lineBv, sw, sh, margin, limit, D, Center_Line As Integer
            Dim TextSizeF As SizeF
            'Draw Dim Text
            lineAv = StartH
            lineBv = EndHFit
            TextSizeF = Gr.MeasureString(TextStr, TextFont)
            sw = TextSizeF.Width
            sh = TextSizeF.Height
            margin = CInt(0.5 * sw) - 5
            Center_Line = CInt(0.5 * sh)
            limit = CInt(0.5 * sh) + 20
            DrawExtensionV()

            If StartH > EndHFit Then
                lineAv = EndHFit
                lineBv = StartH
            End If

            ' The room test uses the text height plus 100, because the text is laid across the
            ' vertical line.
            D = lineBv - lineAv - (sh + 100)

            If D > 0 Then
                Dim pt As Integer

                pt = CInt(StartH + (0.5 * (EndHFit - StartH)))

                'Close Space for Dimension Text
                Gr.DrawLine(Pn, AlignTo, lineAv, AlignTo, pt - limit)
                Gr.DrawLine(Pn, AlignTo, lineBv, AlignTo, pt + limit)

                Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), AlignTo - margin, pt - Center_Line)
            Else

                Dim p() As System.Drawing.Point
                ' When the text does not fit, a short 40-unit leader goes left, with the text
                ' right-aligned 60 units left of the line, when Offset is 0. Any other Offset puts
                ' the leader and text on the right.
                If Offset = 0 Then
                    p = New Point(2) {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo - 40, EndHExtend)}
                    Gr.DrawLines(Pn, p)
                    Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), (AlignTo - 60 - sw), EndHExtend - Center_Line)
                Else
                    p = New Point(2) {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo + 40, EndHExtend)}
                    Gr.DrawLines(Pn, p)
                    Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), AlignTo + 60, EndHExtend - Center_Line)
                End If
            End If
        End If

    End Sub

    Sub DrawExtensionV()
        Dim sa As Integer = 20
        ' The horizontal extension lines overshoot AlignTo by 20 units away from the start point,
        ' and the ticks are the same 20-unit diagonals as in DrawExtensionH.
        If AlignTo < StartW Then sa = -20
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + sa, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + sa, EndHFit)
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
    End Sub

    Private Sub ReSizeWindow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resizing resets the view only when resizing is enabled and the viewer is over 200 pixels
        ' in both directions, so a minimised or very small window leaves the view alone.
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then Home()
    End Sub

    Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
        ' A left press starts a rubber-band box at the press point, unless one is already running.
        ' Any other button cancels the zoom.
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

    Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        ' The mouse position is recorded on every move, even when not zooming, because ZoomIn,
        ' ZoomOut and Center shift the view by it.
        MouseX = e.X
        MouseY = e.Y
        If Zooming Then
            ' If the left button was released without a MouseUp reaching the viewer, zooming
            ' stops. The box is still drawn once for this move.
            If Not Control.MouseButtons = Windows.Forms.MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If
            ' The object is redrawn first so the previous box is erased, then the new box is drawn
            ' in pixel units under the divided scale.
            DrawObject()
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
            Pn = New Pen(Drawing.Color.White)
            Pn.Width = 1.0F
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY
            ' The rectangle is normalised to a positive width and height for each of the four drag
            ' directions, with the top-left corner taken from whichever point is smaller.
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
            'detect mouse had been moved before button was released 
            If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then MouseMoved = True 'mouse moved
            Gr.ScaleTransform(DrawScale, DrawScale)
            Me.Refresh()
        End If

    End Sub

    Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        Dim OldCentreX, OldCentreY, NewCentreX, NewCentreY As Integer
        Dim ScaleX, ScaleY As Single
        ' The view is first recentred on the box. The pixel shift is divided by the old DrawScale
        ' to give model units, so in an 800-wide window a 200-wide box starting at 100 moves
        ' OffsetW by 200 / DrawScale.
        If Not SizeX = 0 And Not SizeY = 0 And MouseMoved Then 'only zoom if a zoom box has been drawn(prevents zooming in after panning)
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            OldCentreX = CInt(WindowW / 2)
            OldCentreY = CInt(WindowH / 2)
            NewCentreX = StartZoomX + CInt(SizeX / 2)
            NewCentreY = StartZoomY + CInt(SizeY / 2)
            OffsetW = OffsetW + CInt((OldCentreX - NewCentreX) / DrawScale)
            OffsetH = OffsetH + CInt((OldCentreY - NewCentreY) / DrawScale)
            ' CInt rounds each ratio to a whole factor, and the smaller one is used so the whole
            ' box fits. In an 800x600 window a 200x100 box gives 4 and 6, so DrawScale is
            ' multiplied by 4. A box over about two thirds of the window gives 1, which only
            ' recentres the view.
            ScaleX = Math.Max(1, CInt(Math.Abs(WindowW / SizeX)))
            ScaleY = Math.Max(1, CInt(Math.Abs(WindowH / SizeY)))
            If ScaleX < ScaleY Then
                DrawScale = DrawScale * ScaleX
            Else
                DrawScale = DrawScale * ScaleY
            End If

            ResetOrigin()
        End If
        ' The state is cleared and the object redrawn on every release, which also erases any box
        ' left on screen.
        Zooming = False
        MouseMoved = False
        DrawObject()
    End Sub

    Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
        ' Once the mouse leaves, the stored position is the viewer centre, so keyboard and menu
        ' zooms then apply no shift.
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub

    Sub ViewPicture(ByVal sender As Object, ByVal e As KeyEventArgs) Handles PictureBoxViewer.KeyDown

        ' PageUp/PageDown and the numeric keypad keys give zoom, pan, home and centre. Escape only
        ' redraws, which clears a rubber-band box. Any key cancels a box drag in progress.
        If e.KeyCode = Keys.PageUp Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.NumPad9 Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.PageDown Then
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad3 Then
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad4 Then
            PanLeft()
        ElseIf e.KeyCode = Keys.NumPad6 Then
            PanRight()
        ElseIf e.KeyCode = Keys.NumPad8 Then
            PanUp()
        ElseIf e.KeyCode = Keys.NumPad2 Then
            PanDown()
        ElseIf e.KeyCode = Keys.Home Then
            Home()
        ElseIf e.KeyCode = Keys.NumPad7 Then
            Home()
        ElseIf e.KeyCode = Keys.Insert Then
            Center()
        ElseIf e.KeyCode = Keys.NumPad0 Then
            Center()
        ElseIf e.KeyCode = Keys.Escape Then
            DrawObject()
            Me.Refresh()
        End If
        Zooming = False
    End Sub

    Sub Home()
        ' Home restores the saved home offsets before InitView, then ResetOrigin and DrawObject
        ' run in the same order as the other view changes. Select returns keyboard focus to the
        ' viewer so its KeyDown handler keeps receiving keys.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Sub ZoomIn()
        ' Zoom in multiplies the scale by 1.25 and zoom out by 0.75. The view is shifted by the
        ' mouse's distance from the window centre, divided by the scale before the step.
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        ' For example, in an 800-wide window with the mouse at x 600 and DrawScale 2, OffsetW
        ' changes by -100 and DrawScale becomes 2.5.
        DrawScale = DrawScale * (5 / 4)
        ResetOrigin()
        DrawObject()

        PictureBoxViewer.Select()
    End Sub

    Sub ZoomOut()
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        ' The factor 0.75 is not the inverse of 1.25, so one zoom in followed by one zoom out
        ' leaves DrawScale at 0.9375 of its start value.
        DrawScale = DrawScale * (3 / 4)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Sub PanUp()
        ' Each pan step is a quarter of the window in model units. For example, WindowH 600 at
        ' DrawScale 2 moves OffsetH by 75. Up and left add to the offset, while down and right
        ' subtract.
        OffsetH = OffsetH + CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Sub PanDown()
        OffsetH = OffsetH - CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Sub PanLeft()
        OffsetW = OffsetW + CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Sub PanRight()
        OffsetW = OffsetW - CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Sub Center()
        Dim AtCentreW, AtCentreH As Single
        ' Unlike ZoomIn, this reads the viewer's current size instead of WindowW and WindowH, and
        ' it moves the point under the mouse to the centre without changing the scale.
        AtCentreW = CInt(PictureBoxViewer.Width / 2)
        AtCentreH = CInt(PictureBoxViewer.Height / 2)
        OffsetW = OffsetW + CInt((AtCentreW - MouseX) / DrawScale)
        OffsetH = OffsetH + CInt((AtCentreH - MouseY) / DrawScale)
        ResetOrigin()
        DrawObject()
    End Sub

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

    Sub GoSearch()
        Dim intLP As Integer
        Dim sr As System.IO.StreamReader
        Dim fs As System.IO.FileStream
        Dim strArray() As String
        Dim enumerator As System.Collections.IEnumerator
        Dim strLine As String
        Dim currentItem As String
        Dim ThisFileSize As Long
        Dim FilePos As Long
        ' The search reads the library chosen in the combo box from the start. Failures to open go
        ' to ErrFileOpen, and failures while reading go to ErrFileRead.
        LastLibIndex = ComboBoxLibrary.SelectedIndex
        FatalError = False
        Me.Cursor = Cursors.WaitCursor
        PFileName = ComboBoxLibrary.SelectedItem.ToString

        ' Clear the Listview.
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ' Sorting stays off while rows are added, so they arrive in file order. It is switched to
        ' ascending at the end.
        ListView1.Sorting = SortOrder.None

        On Error GoTo ErrFileOpen
        fs = New System.IO.FileStream(PFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        sr = New System.IO.StreamReader(fs)
        PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)
        On Error GoTo ErrFileRead
        strLine = sr.ReadLine
        ' Only files whose first line begins with one of the two accepted header signatures are
        ' read. The second line holds the tab-separated column titles.
        If strLine.StartsWith("PrivaRio V3 text Libfile") Or strLine.StartsWith("PrivaRio V4 text Libfile") Then
            strLine = sr.ReadLine
            strArray = strLine.Split(ControlChars.Tab)

            enumerator = strArray.GetEnumerator
            On Error GoTo ErrFileRead
            While enumerator.MoveNext
                currentItem = enumerator.Current.ToString
                currentItem = currentItem.Trim
                If Not currentItem = "" Then
                    ' Columns whose titles begin with "." are added with zero width, so they are
                    ' hidden but still hold data such as the component field. DESCRIPTION gets a
                    ' wide column, and blank titles add no column.
                    If currentItem.ToUpper.StartsWith(".") Then
                        ListView1.Columns.Add(currentItem, 0, HorizontalAlignment.Left)
                    Else
                        If currentItem.ToUpper = "DESCRIPTION" Then
                            ListView1.Columns.Add(currentItem, 360, HorizontalAlignment.Left)
                        Else
                            ListView1.Columns.Add(currentItem, 140, HorizontalAlignment.Left)
                        End If
                    End If
                End If
            End While


            ' This pass only counts lines for the progress bar: the titles line plus every data
            ' line. The file is then reread from the start, skipping the signature and title
            ' lines.
            Do While Not strLine Is Nothing
                ThisFileSize += 1
                strLine = sr.ReadLine
            Loop
            sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            strLine = sr.ReadLine
            strLine = sr.ReadLine
            strLine = sr.ReadLine
            Me.ProgressBar1.Visible = True
            FilePos = 0
            Do While Not strLine Is Nothing
                FilePos += 1
                ' Progress is the data line number over that count, so with 4 data rows it peaks
                ' at 80 rather than 100.
                ProgressBar1.Value = 100 * (FilePos / ThisFileSize)

                strArray = strLine.Split(ControlChars.Tab)

                enumerator = strArray.GetEnumerator
                Dim vals As New ArrayList()


                While enumerator.MoveNext

                    currentItem = enumerator.Current.ToString

                    vals.Add(currentItem)

                End While

                Found = False


                Dim itm As New ListViewItem

                ' The row is built column by column. The first column whose title starts with
                ' ".COMPONENT" is passed to CompareTO, and once a row is found no further
                ' component columns are checked.
                For intLP = 0 To ListView1.Columns.Count - 1

                    If intLP = 0 Then

                        itm.Text = vals(intLP).ToString

                    Else
                        itm.SubItems.Add(vals(intLP).ToString)

                    End If
                    If Not Found Then
                        If ListView1.Columns.Item(intLP).Text.ToUpper.StartsWith(".COMPONENT") Then
                            strComponent = vals(intLP).ToString
                            CompareTO()
                            ' CompareTO sets FatalError when a component cannot be read, which
                            ' ends the whole search.
                            If FatalError Then GoTo ExitSub
                        End If
                    End If

                Next

                ' Only rows that CompareTO marked as matching are shown.
                If Found Then
                    ListView1.Items.Add(itm)

                End If
                strLine = sr.ReadLine
            Loop
        Else
            MessageUnrFileFormat()
        End If
        GoTo ExitSub
' An open failure shows its message, restores the cursor and returns without the usual
' end-of-search steps.
ErrFileOpen:
        MessageErrFileOpen(PFileName)

        Me.ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        Exit Sub

ErrFileRead:
        MessageErrFileRead()
        ' A read error shows its message and then continues at the common exit so the reader is
        ' closed and the UI restored.
        Resume ExitSub
ExitSub:
        sr.Close()
        fs.Close()
        ' From here errors are ignored, so for example an empty list with no top item does not
        ' stop the remaining lines.
        On Error Resume Next
        Me.ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        Enableload = True
        If ListView1.Items.Count < 1 Then

            MessageNoMatch()
        End If
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()
    End Sub

    Sub CompareTO()
        On Error GoTo errorStream
        Dim counter As Integer = 0
        ' The component text is decrypted with ComponentPW. An empty result returns at once and
        ' leaves Found unset.
        strComponent = DecryptComponent(strComponent, ComponentPW)
        Select Case strComponent
            Case Is = "" 'Don't check empty strComponent, just abort
                Exit Sub
        End Select
        Dim strArray() As String
        Dim enumerator As System.Collections.IEnumerator
        Dim currentItem As String
        Dim dValue, dValueH, dValueL As Double
        ' The fields are separated by ";". Field 1 must be "TO", and field 3 (pins) must equal the
        ' typed text exactly as a string, so "8" and "8.0" do not match.
        strArray = strComponent.Split(";"c)

        enumerator = strArray.GetEnumerator

        While enumerator.MoveNext
            counter += 1
            currentItem = enumerator.Current.ToString
            If counter = 1 Then 'check TO type
                Select Case currentItem
                    Case Is = "TO"
                    Case Else
                        Exit Sub
                End Select
            ElseIf counter = 3 And IsNumeric(TextBoxPins.Text) Then
                Select Case currentItem
                    Case Is <> TextBoxPins.Text
                        Exit Sub
                End Select
            Else
                ' Each field other than 1 is converted to a number and scaled, and the typed value
                ' must lie within MatchTol of it. For example, with a scaled value of 2.54 and a
                ' MatchTol of 0.05, any pitch from 2.49 to 2.59 passes. An empty or non-numeric
                ' box skips that field's check.
                dValue = CDbl(currentItem) ' Convert value read from .lib file
                dValueH = MainForm1.ConvFactor_u2mm * dValue + MatchTol
                dValueL = MainForm1.ConvFactor_u2mm * dValue - MatchTol
                ' Fields 12, 13 and those after 17 are converted but not compared, so they can
                ' still raise a conversion error.
                If counter = 2 And IsNumeric(TextBoxPitch.Text) Then 'Pitch value is on the second place
                    If CDbl(TextBoxPitch.Text) > dValueH Or CDbl(TextBoxPitch.Text) < dValueL Then Exit Sub
                ElseIf counter = 4 And IsNumeric(TextBoxLmin.Text) Then
                    If CDbl(TextBoxLmin.Text) > dValueH Or CDbl(TextBoxLmin.Text) < dValueL Then Exit Sub
                ElseIf counter = 5 And IsNumeric(TextBoxLmax.Text) Then
                    If CDbl(TextBoxLmax.Text) > dValueH Or CDbl(TextBoxLmax.Text) < dValueL Then Exit Sub
                ElseIf counter = 6 And IsNumeric(TextBoxT1min.Text) Then
                    If CDbl(TextBoxT1min.Text) > dValueH Or CDbl(TextBoxT1min.Text) < dValueL Then Exit Sub
                ElseIf counter = 7 And IsNumeric(TextBoxT1max.Text) Then
                    If CDbl(TextBoxT1max.Text) > dValueH Or CDbl(TextBoxT1max.Text) < dValueL Then Exit Sub

                ElseIf counter = 8 And IsNumeric(TextBoxW1min.Text) Then
                    If CDbl(TextBoxW1min.Text) > dValueH Or CDbl(TextBoxW1min.Text) < dValueL Then Exit Sub
                ElseIf counter = 9 And IsNumeric(TextBoxW1max.Text) Then
                    If CDbl(TextBoxW1max.Text) > dValueH Or CDbl(TextBoxW1max.Text) < dValueL Then Exit Sub
                ElseIf counter = 10 And IsNumeric(TextBoxT2min.Text) Then
                    If CDbl(TextBoxT2min.Text) > dValueH Or CDbl(TextBoxT2min.Text) < dValueL Then Exit Sub
                ElseIf counter = 11 And IsNumeric(TextBoxT2max.Text) Then
                    If CDbl(TextBoxT2max.Text) > dValueH Or CDbl(TextBoxT2max.Text) < dValueL Then Exit Sub
                ElseIf counter = 14 And IsNumeric(TextBoxT3min.Text) Then
                    If CDbl(TextBoxT3min.Text) > dValueH Or CDbl(TextBoxT3min.Text) < dValueL Then Exit Sub
                ElseIf counter = 15 And IsNumeric(TextBoxAmax.Text) Then
                    If CDbl(TextBoxAmax.Text) > dValueH Or CDbl(TextBoxAmax.Text) < dValueL Then Exit Sub
                ElseIf counter = 16 And IsNumeric(TextBoxBmax.Text) Then
                    If CDbl(TextBoxBmax.Text) > dValueH Or CDbl(TextBoxBmax.Text) < dValueL Then Exit Sub
                ElseIf counter = 17 And IsNumeric(TextBoxHmax.Text) Then
                    If CDbl(TextBoxHmax.Text) > dValueH Or CDbl(TextBoxHmax.Text) < dValueL Then Exit Sub
                End If
            End If
        End While
        ' Found is set only when every checked field passed, because each failed check leaves
        ' through Exit Sub first.
        Found = True
        Exit Sub

errorStream:
        ' Any error, such as a field that will not convert, reports the component, resets the
        ' library selection to the first entry and sets FatalError so GoSearch stops reading.
        MessageErrDataStream(strComponent)
        ComboBoxLibrary.SelectedIndex = 0
        FatalError = True
        On Error Resume Next
    End Sub

End Class
