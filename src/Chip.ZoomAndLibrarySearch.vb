' Provides interactive zoom and pan for the drawing shown in PictureBoxViewer, plus a search of a
' tab-separated library file whose matching rows are listed in ListView1. View state lives in
' DrawScale and OffsetW/OffsetH; each zoom, pan or home action changes them, then calls
' ResetOrigin and DrawObject to redraw. Mouse zoom spans three events: MouseDown records the start
' corner, MouseMove draws a rubber-band rectangle, and MouseUp turns that rectangle into a new
' offset and scale. GoSearch reads the file in two passes and calls CompareCHP for each row; the
' two share the Found and FatalError flags.
Imports System.IO
Imports System.Math
Imports ELMEDEX.ModuleUtility.Utilities
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleTwoPinCalc.TwoPinCalc

Partial Public Class Chip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tolerance subtracted from and added to each converted library dimension in CompareCHP to
    ''' form the window a user entry must fall within.
    ''' </summary>
    Private MatchTol As Single
    Private grText As Color
    ''' <summary>
    ''' Current zoom factor; pan and zoom steps divide screen pixel distances by it to convert them
    ''' into drawing units.
    ''' </summary>
    Private DrawScale As Single
    Private WindowW As Integer
    Private WindowH As Integer
    ''' <summary>
    ''' Offsets restored by Home, while OffsetW/OffsetH below hold the offsets that zoom and pan
    ''' keep changing.
    ''' </summary>
    Private OffsetWHome As Integer
    Private OffsetHHome As Integer
    Private OffsetW As Integer
    Private OffsetH As Integer
    Private DrawDimens As Boolean
    Private EnableResize As Boolean
    Private Gr As Graphics
    Private Pn As Pen
    ''' <summary>
    ''' StartW/StartH and EndWFit/EndHFit are the two points being dimensioned, and AlignTo is the
    ''' coordinate where the dimension line is drawn.
    ''' </summary>
    Private StartW As Single
    Private StartH As Single
    Private EndWFit As Integer
    Private EndHFit As Integer
    ''' <summary>
    ''' Y position where the leader ends when the label does not fit between the dimension lines.
    ''' </summary>
    Private EndHExtend As Integer
    Private AlignTo As Integer
    ''' <summary>
    ''' In DrawDimensV, zero puts the leader and label to the left of the dimension line; any other
    ''' value puts them to the right.
    ''' </summary>
    Dim Offset As Integer
    Private TextStr As String
    Private TextFont As Font
    Private Enableload As Boolean
    Private PFileName As String
    Private PFileLastWriteTime As DateTime
    Private strComponent As String
    Private Value As String
    ''' <summary>
    ''' Set True by CompareCHP only when a row passes every filter; GoSearch clears it before each
    ''' row.
    ''' </summary>
    Private Found As Boolean
    ''' <summary>
    ''' Set by CompareCHP on a read or parse error so that GoSearch stops reading further rows.
    ''' </summary>
    Private FatalError As Boolean
    Private LastLibIndex As Integer
    ''' <summary>
    ''' True from a left-button MouseDown until release, Escape, any key press or a cancelled drag.
    ''' </summary>
    Private Zooming As Boolean
    ''' <summary>
    ''' Becomes True only once the drag exceeds 10 pixels on both axes; FinishZoom ignores smaller
    ''' drags.
    ''' </summary>
    Private MouseMoved As Boolean
    ''' <summary>
    ''' Last pointer position, used as the zoom and centre point; MouseLeave resets it to the viewer
    ''' centre.
    ''' </summary>
    Private MouseX As Integer
    Private MouseY As Integer
    Private StartZoomX As Integer
    Private StartZoomY As Integer
    ''' <summary>
    ''' Signed drag extent from the start corner; a negative value means the drag went left or up.
    ''' </summary>
    Private SizeX As Integer
    Private SizeY As Integer

    ''' <summary>
    ''' Draws vertical extension lines from both points to 20 units past the dimension line at
    ''' AlignTo, with a short diagonal tick at each crossing.
    ''' </summary>
    Public Sub DrawExtensionH()
        Dim x As Integer = 20
        ' When the dimension line lies above the start point, the overshoot flips to -20 so the
        ' extension lines still run past AlignTo.
        If AlignTo < StartH Then x = -20
        'Draw extension lines
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + x)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + x)

        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
    End Sub
    ''' <summary>
    ''' Draws a vertical dimension along x = AlignTo between StartH and EndHFit, labelled with
    ''' TextStr, and does nothing unless DrawDimens is set; the pen and font fields are disposed and
    ''' recreated on each call.
    ''' </summary>
    Public Sub DrawDimensV()

        If DrawDimens Then

            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New System.Drawing.Font("System", 48)
            Dim TextBrush As New System.Drawing.SolidBrush(grText)

            'Store intial constants
            Dim StartY As Integer = StartH
            Dim EndY As Integer = EndHFit
            Dim LineA As Integer
            Dim LineB As Integer
            Dim gRoom As Integer
            Dim textW As Integer
            Dim textH As Integer
            Dim txtWt2 As Integer
            Dim txtHt2 As Integer

            'Draw graphic text
            'Initialize temps
            Dim newsize As SizeF
            ' The measured label size decides whether it fits between the arrows; LineA is half
            ' the text height plus 20, the gap left above and below the label centre.
            newsize = Gr.MeasureString(TextStr, TextFont)
            textW = CInt(newsize.Width)
            txtWt2 = CInt(0.5 * textW) - 5
            textH = CInt(newsize.Height)
            txtHt2 = CInt(0.5 * textH)
            LineA = CInt(0.5 * textH) + 20

            DrawExtensionV()

            'Switch in event start is lower
            If StartH > EndHFit Then
                StartY = EndHFit
                EndY = StartH
            End If

            'Determine which way dimension lines should point
            gRoom = EndY - StartY - (textH + 100)

            'room for the text
            If gRoom > 0 Then
                ' Midpoint of the original StartH and EndHFit, which is the same whichever point
                ' is larger.
                Dim txtc As Integer = StartH + CInt(0.5 * (EndHFit - StartH))

                'Draw dimension lines
                Gr.DrawLine(Pn, AlignTo, StartY, AlignTo, txtc - LineA)
                Gr.DrawLine(Pn, AlignTo, EndY, AlignTo, txtc + LineA)

                'Draw text for dimension
                Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - txtWt2, txtc - txtHt2)
            Else
                ' Not enough room: a leader runs from StartH to EndHExtend and then 40 units
                ' sideways, with the label placed 60 units from the line on that side.
                If Offset = 0 Then
                    Dim TriY() As Point = New Point() {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo - 40, EndHExtend)}
                    Gr.DrawLines(Pn, TriY)
                    'Draw text for dimension
                    Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - 60 - textW, EndHExtend - txtHt2)
                Else
                    Dim TriY() As Point = New Point() {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo + 40, EndHExtend)}
                    Gr.DrawLines(Pn, TriY)
                    'Draw text for dimension
                    Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo + 60, EndHExtend - txtHt2)
                End If
            End If
            ' Only the brush is local; Pn and TextFont stay in fields and are disposed on the next
            ' call.
            TextBrush.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Horizontal counterpart of DrawExtensionH: draws extension lines at both y positions out to
    ''' AlignTo plus a 20-unit overshoot, with ticks at AlignTo.
    ''' </summary>
    Public Sub DrawExtensionV()
        Dim x As Integer = 20
        If AlignTo < StartW Then x = -20
        'Draw extension lines
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + x, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + x, EndHFit)

        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
    End Sub
    ''' <summary>
    ''' Re-fits the view only when the viewer exceeds 200 pixels on both axes and EnableResize is
    ''' set; VB's And evaluates all three operands.
    ''' </summary>
    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Resize window to small
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
            Home() 'Auto-Fit Window
        End If
    End Sub
    'Initiate zoom with mouse clicked
    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
        ' A left press starts a zoom and any other button cancels it; a repeated press while
        ' zooming keeps the original corner.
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
        ' The pointer is recorded even when not zooming, so keyboard zoom and Center act on the
        ' latest position.
        MouseX = e.X
        MouseY = e.Y

        If Zooming Then
            ' Releasing the button outside MouseUp cancels the zoom, but the rectangle is still
            ' drawn once in this pass.
            If MouseButtons <> Windows.Forms.MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If

            'Redraw everything without the zoom
            DrawObject()

            ' Temporarily undoes the drawing scale on Gr so the rectangle is drawn in raw pixels
            ' matching e.X/e.Y; the scale is restored afterward.
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

            'Create pen.
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(Color.White)
            Pn.Width = 1

            'Draw zoom area
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY
            ' DrawRectangle needs a non-negative width and height, so the corner uses the smaller
            ' coordinate on each axis. Example: start (100,100) and pointer (60,130) give SizeX
            ' -40, so the rectangle is at (60,100) with size 40x30.
            If SizeX < 0 And SizeY < 0 Then
                Gr.DrawRectangle(Pn, e.X, e.Y, -SizeX, -SizeY)
            ElseIf SizeX < 0 Then
                Gr.DrawRectangle(Pn, e.X, StartZoomY, -SizeX, SizeY)
            ElseIf SizeY < 0 Then
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, -SizeY)
            Else
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If

            'Check for suffient mouse movement
            If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then MouseMoved = True

            Gr.ScaleTransform(DrawScale, DrawScale)
            Refresh()
        End If
    End Sub
    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        'Check zooming and mouse movement
        If SizeX = 0 Or SizeY = 0 Then GoTo FinishZoom1

        If MouseMoved Then
            'Determine the window dimensions and get the center
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height

            Dim CenterPCHP1X As Integer = CInt(WindowW / 2)
            Dim CenterPCHP1Y As Integer = CInt(WindowH / 2)

            'Get the center of the selection
            Dim SelectionCenterX As Integer
            Dim SelectionCenterY As Integer
            Dim HeightFactor As Single
            Dim WidthFactor As Single

            ' Selection centre in pixels; with a negative SizeX, halving it still lands between
            ' the two corners.
            SelectionCenterX = StartZoomX + CInt(SizeX / 2)
            SelectionCenterY = StartZoomY + CInt(SizeY / 2)

            'Translate the offset of the center of the selection
            'to the center of the window
            OffsetW += CInt((CenterPCHP1X - SelectionCenterX) / DrawScale)
            OffsetH += CInt((CenterPCHP1Y - SelectionCenterY) / DrawScale)

            'Compare the selection ratio with the window ratio to
            'find limiting dimension and calculate factor based on this dimension
            WidthFactor = Abs(WindowW / SizeX)
            HeightFactor = Abs(WindowH / SizeY)

            If WidthFactor < HeightFactor Then
                DrawScale *= WidthFactor
            Else
                DrawScale *= HeightFactor
            End If

            'Adjust offset to center selection in window.
            ResetOrigin()
        End If

' Runs on both paths; the redraw also erases the rubber-band rectangle.
FinishZoom1:
        'Finished Zooming
        Zooming = False
        MouseMoved = False
        DrawObject()
    End Sub
    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
        'Set zoom center to center screen
        MouseX = CInt(PictureBoxViewer.Width / 2)
        MouseY = CInt(PictureBoxViewer.Height / 2)
    End Sub
    ''' <summary>
    ''' PageUp/NumPad9 zoom in, PageDown/NumPad3 zoom out, NumPad4/6/8/2 pan, Home/NumPad7 re-fit,
    ''' Insert/NumPad0 centre on the pointer, and Escape redraws.
    ''' </summary>
    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        'Browse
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

            'Stop Zooming
        ElseIf e.KeyCode = Keys.Escape Then
            DrawObject()
            Refresh()
        End If

        'Stop Zooming
        Zooming = False
    End Sub
    ''' <summary>
    ''' Restores the saved offsets and reinitialises the view before ResetOrigin, so DrawObject uses
    ''' the refreshed origin; Select returns focus so keys keep reaching the KeyDown handler.
    ''' </summary>
    Public Sub Home()
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub ZoomIn()
        ' Shifts the point under the pointer to the window centre before scaling by 1.25. Example:
        ' WindowW 800, MouseX 600 and DrawScale 2 give OffsetW += (-600 + 400) / 2 = -100.
        OffsetH += CInt((-MouseY + CInt(WindowH / 2)) / DrawScale)
        OffsetW += CInt((-MouseX + CInt(WindowW / 2)) / DrawScale)
        DrawScale *= 1.25
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub ZoomOut()
        OffsetH += CInt((-MouseY + CInt(WindowH / 2)) / DrawScale)
        OffsetW += CInt((-MouseX + CInt(WindowW / 2)) / DrawScale)
        ' Zooming in and then out multiplies the scale by 1.25 × 0.75 = 0.9375, so the pair does
        ' not return exactly to the previous scale.
        DrawScale *= 0.75
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanUp()
        ' Each pan step moves a quarter of the window, expressed in drawing units. Example:
        ' WindowH 600 and DrawScale 2 give 75.
        OffsetH += CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanDown()
        OffsetH -= CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanLeft()
        OffsetW += CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub PanRight()
        OffsetW -= CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Public Sub Center()
        ' These locals shadow the WindowW/WindowH fields and hold half the viewer size. Centring
        ' moves the pointer's point to the middle without changing the scale.
        Dim WindowW As Single = CInt(PictureBoxViewer.Width / 2)
        Dim WindowH As Single = CInt(PictureBoxViewer.Height / 2)

        OffsetW += CInt((WindowW - MouseX) / DrawScale)
        OffsetH += CInt((WindowH - MouseY) / DrawScale)
        ResetOrigin()
        DrawObject()
    End Sub
    ''' <summary>
    ''' The menu items delegate to the same routines as the keyboard shortcuts.
    ''' </summary>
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
    Public Sub GoSearch()

        ' FatalError is cleared so an error from an earlier search does not stop this one.
        LastLibIndex = ComboBoxLibrary.SelectedIndex
        FatalError = False

        Cursor = Cursors.WaitCursor

        'Store file name that the matchic will search
        PFileName = ComboBoxLibrary.SelectedItem.ToString

        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Sorting = SortOrder.None

        'Read each CHIP record and compare
        On Error GoTo FileOpenErr
        Dim fs As New FileStream(PFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim sr As New StreamReader(fs)
        PFileLastWriteTime = File.GetLastWriteTimeUtc(PFileName)

        Dim Records() As String
        Dim Record As System.Collections.IEnumerator
        Dim Field As String
        Dim FileVersion As String
        Dim LineNo As Long
        ' From here on, errors jump to ReadError, which shows a message and then falls through to
        ' the EndRead cleanup.
        On Error GoTo ReadError
        FileVersion = sr.ReadLine
        ' The first line must start with one of the two accepted header prefixes; otherwise the
        ' file is rejected as an unrecognised format.
        If Not FileVersion.StartsWith("PrivaRio V3 text Libfile") And Not FileVersion.StartsWith("PrivaRio V4 text Libfile") Then
            GoTo FileFormatError
        End If
        Dim Colname As String
        ' The second line holds tab-separated column names. Blank names are skipped, names
        ' starting with "." get zero-width (hidden) columns, DESCRIPTION gets 340 pixels, and the
        ' others get 140.
        Colname = sr.ReadLine
        Records = Colname.Split(vbTab)
        Record = Records.GetEnumerator
        On Error GoTo ReadError
        While Record.MoveNext
            Field = Record.Current.ToString
            Field = Field.Trim
            If Field <> "" Then
                If Field.ToUpper.StartsWith(".") Then
                    ListView1.Columns.Add(Field, 0, System.Windows.Forms.HorizontalAlignment.Left) 'HIDE DEFAULT ADDITIONAL NOTES
                Else
                    If Field.ToUpper = "DESCRIPTION" Then
                        ListView1.Columns.Add(Field, 340, System.Windows.Forms.HorizontalAlignment.Left)
                    Else
                        ListView1.Columns.Add(Field, 140, System.Windows.Forms.HorizontalAlignment.Left)
                    End If
                End If
            End If
        End While
        ' The first pass only counts lines for the progress bar. The column line is included, so 3
        ' data rows give a LineCount of 4, and the last row shows 75%.
        Dim LineCount As Long
        While Not Colname Is Nothing
            LineCount = LineCount + 1
            Colname = sr.ReadLine
        End While
        'Rewind to top of file
        sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
        Colname = sr.ReadLine 'Skip version
        Colname = sr.ReadLine 'Skip column line
        Colname = sr.ReadLine 'Read first record
        'Start reading actual data
        ProgressBar1.Visible = True
        LineNo = 0
        While Not Colname Is Nothing
            LineNo = LineNo + 1
            ProgressBar1.Value = CInt(100 * (LineNo / LineCount))
            Records = Colname.Split(vbTab)
            Record = Records.GetEnumerator
            Dim CompArr As New ArrayList
            While Record.MoveNext
                Field = Record.Current.ToString
                CompArr.Add(Field)
            End While
            'Finally add the arraylist to the listview
            Found = False
            Dim item As New ListViewItem
            Dim I As Integer
            ' Fields are mapped to columns by position, and the loop runs over the column count
            ' rather than the field count.
            For I = 0 To ListView1.Columns.Count - 1
                If I = 0 Then
                    item.Text = CompArr(I).ToString
                Else
                    item.SubItems.Add(CompArr(I).ToString)
                End If
                ' Each column whose header starts with ".Component" is tested until one matches,
                ' and later ones in the same row are then skipped.
                If Not Found Then
                    If ListView1.Columns(I).Text.StartsWith(".Component") Then
                        strComponent = CompArr(I).ToString
                        CompareCHP()
                    End If
                End If
            Next I
            ' Only matching rows are listed; a FatalError set by CompareCHP abandons the rest of
            ' the file.
            If Found Then ListView1.Items.Add(item)
            If FatalError Then GoTo EndRead
            Colname = sr.ReadLine
        End While
        GoTo EndRead
FileOpenErr:
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        MessageErrFileOpen(PFileName)
        Exit Sub
FileFormatError:
        MessageUnrFileFormat()
        GoTo EndRead
ReadError:
        MessageErrFileRead()
        ' Clears the active error so execution can continue into the cleanup below.
        On Error GoTo -1
EndRead:
        'Close the text file
        sr.Close()
        fs.Close()

        ' Cleanup ignores errors, so selecting item 0 does nothing when no row matched.
        On Error Resume Next

        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Enableload = True
        If ListView1.Items.Count < 1 Then
            MessageNoMatch()
        End If
        ListView1.Sorting = SortOrder.Ascending
        ListView1.Items.Item(0).Selected = True
        ListView1.Select()
    End Sub
    ''' <summary>
    ''' Tests strComponent against the filters and sets Found only when every field passes; any
    ''' early Exit Sub means no match. Fields are ';'-separated: the first must be "CHP", the second
    ''' is a family code, and the third onward are numeric dimensions.
    ''' </summary>
    Public Sub CompareCHP()
        On Error GoTo FileReadErr
        'Decrypt the component column
        Dim Pos As Integer = 0 'Used for each sub match criteria
        ' An empty result from DecryptComponent counts as no match.
        strComponent = DecryptComponent(strComponent, ComponentPW)
        If strComponent = "" Then Exit Sub
        'Read in the mandatory fields
        Dim i As System.Collections.IEnumerator
        Dim parsed() As String
        Dim ComponentDataField As String
        parsed = strComponent.Split(CChar(";"))
        i = parsed.GetEnumerator

        Dim bl As Double
        Dim bu As Double
        While i.MoveNext
            Pos = Pos + 1
            ComponentDataField = i.Current.ToString
            If Pos = 1 Then
                If ComponentDataField <> "CHP" Then
                    'Line Not Relevant>..> Skip....No Exception
                    Exit Sub
                End If
            ElseIf Pos = 2 Then
                ' An index of 0 or above 6 applies no family filter.
                If ComboBoxFamily.SelectedIndex = 1 Then
                    If ComponentDataField <> CapCFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 2 Then
                    If ComponentDataField <> CapCPFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 3 Then
                    If ComponentDataField <> CapCWRFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 4 Then
                    If ComponentDataField <> IndCFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 5 Then
                    If ComponentDataField <> LEDCFamily Then Exit Sub
                ElseIf ComboBoxFamily.SelectedIndex = 6 Then
                    If ComponentDataField <> ResCFamily Then Exit Sub
                End If
            ElseIf Pos > 2 Then
                ' Each value is converted with ConvFactor_u2mm and widened by MatchTol. Example:
                ' with a factor of 1, a value of 2.0 and MatchTol 0.1, an entry of 1.95 passes and
                ' 2.2 fails.
                bl = MainForm1.ConvFactor_u2mm * CDbl(ComponentDataField) - MatchTol
                bu = MainForm1.ConvFactor_u2mm * CDbl(ComponentDataField) + MatchTol
                'bl-Lower boundry bu-Upper boundry
                If Pos = 3 And IsNumeric(TextBoxLmin.Text) Then
                    If CDbl(TextBoxLmin.Text) > bu Or CDbl(TextBoxLmin.Text) < bl Then Exit Sub
                End If
                If Pos = 4 And IsNumeric(TextBoxLmax.Text) Then
                    If CDbl(TextBoxLmax.Text) > bu Or CDbl(TextBoxLmax.Text) < bl Then Exit Sub
                End If
                If Pos = 5 And IsNumeric(TextBoxTmin.Text) Then
                    If CDbl(TextBoxTmin.Text) > bu Or CDbl(TextBoxTmin.Text) < bl Then Exit Sub
                End If
                If Pos = 6 And IsNumeric(TextBoxTmax.Text) Then
                    If CDbl(TextBoxTmax.Text) > bu Or CDbl(TextBoxTmax.Text) < bl Then Exit Sub
                End If
                If Pos = 7 And IsNumeric(TextBoxWmin.Text) Then
                    If CDbl(TextBoxWmin.Text) > bu Or CDbl(TextBoxWmin.Text) < bl Then Exit Sub
                End If
                If Pos = 8 And IsNumeric(TextBoxWmax.Text) Then
                    If CDbl(TextBoxWmax.Text) > bu Or CDbl(TextBoxWmax.Text) < bl Then Exit Sub
                End If

                If Pos = 9 And IsNumeric(TextBoxHmax.Text) Then
                    If CDbl(TextBoxHmax.Text) > bu Or CDbl(TextBoxHmax.Text) < bl Then Exit Sub
                End If
            End If
        End While
        Found = True
        Exit Sub
' Any error, such as a non-numeric dimension field, reports the component text, resets the library
' selection to the first entry and sets FatalError so GoSearch stops reading.
FileReadErr:
        MessageErrDataStream(strComponent)
        ComboBoxLibrary.SelectedIndex = 0
        FatalError = True
        On Error Resume Next
    End Sub
End Class
