' Draws dimension annotations for a package drawing, handles zoom, pan and rubber-band zoom on the
' viewer picture box, and searches a tab-separated library file for components that match the
' values typed into the form. The view methods adjust the shared OffsetW, OffsetH and DrawScale,
' then call ResetOrigin and DrawObject to repaint, so those two calls must follow any offset or
' scale change. Mouse handlers share Zooming, MouseMoved, StartZoomX/Y and SizeX/Y across
' MouseDown, MouseMove and MouseUp. GoSearch reads the library, and for each row passes the
' component column to CompareSOT223, which sets Found or FatalError to decide whether the row is
' listed.
Option Strict Off
Option Explicit On 

Partial Public Class SOT223
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Draws a horizontal dimension at height AlignTo between StartW and EndWFit, labelled with
	''' TextStr. When the span has room, the line is split around a centred label. Otherwise one
	''' line runs to EndWExtend with the label beside it. Example: StartW 100, EndWFit 600, text
	''' width 200 gives SpaceAvail 200, Pos 350 and LineValue 120, so lines run 100 to 230 and 600
	''' to 470, with the text at x 255.
	''' </summary>
	Sub DrawDimensH()
  		If DrawDimens = True Then
			Pn = New System.Drawing.Pen(grText)
			Pn.Width = 5
			'creating a font [font name, size, style]
			TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
			Dim tmp1, tmp2, LineValue, AlignText, OffsetLine, GetTextWidth As Integer
			tmp1 = CInt(StartW)
			tmp2 = EndWFit
			'get the size of the text using the selected font
			Dim TextSize As SizeF = Gr.MeasureString(TextStr, TextFont)
			GetTextWidth = CInt(TextSize.Width)
			' The label is placed half its width minus 5 left of the midpoint, so it sits slightly
			' right of true centre inside the gap.
			OffsetLine = CInt(0.5 * GetTextWidth - 5)
			LineValue = CInt(0.5 * GetTextWidth) + 20
			' Raises the text by half its height so it is vertically centred on the dimension
			' line.
			AlignText = AlignTo - CInt(TextSize.Height / 2)
			
			DrawExtensionH()
			Dim AlignTextExt As Integer
			' By default the label goes 10 units to the right of the extended line end.
			AlignTextExt = EndWExtend + 10
			' Measurements may run right to left; tmp1 and tmp2 are swapped so tmp1 is always the
			' smaller x. The label then moves to the left of EndWExtend.
			If StartW > EndWFit Then
				tmp1 = EndWFit
				tmp2 = CInt(StartW)
				AlignTextExt = EndWExtend - GetTextWidth - 10
			End If
			Dim SpaceAvail As Integer
			'if length of line is not high enough the extend the line to the right
			SpaceAvail = tmp2 - tmp1 - (GetTextWidth + 100)
			
			' The label needs its own width plus 100 units of clear span; with less room the
			' dimension is drawn outside the span.
			If SpaceAvail > 0 Then
				Dim Pos As Integer
				' Midpoint of the span, valid in either direction because the signed
				' half-difference is added to StartW.
				Pos = StartW + CInt(0.5 * (EndWFit - StartW))
				Gr.DrawLine(Pn, tmp1, AlignTo, Pos - LineValue, AlignTo)
				Gr.DrawLine(Pn, tmp2, AlignTo, Pos + LineValue, AlignTo)
				Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), Pos - OffsetLine, AlignText)
				
			Else
				Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
				Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), AlignTextExt, AlignText)
			End If
		End If
	End Sub
	
	''' <summary>
	''' Extension lines run from each measured point to 20 units past the dimension line, and a
	''' short 45-degree tick marks each end on the line.
	''' </summary>
	Sub DrawExtensionH()
		Dim Line As Integer
		Line = 20
		' When the dimension line lies above the start point, the overshoot must also point
		' upward, so the sign flips.
		If AlignTo < StartH Then Line = -20
		'extension lines
		Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + Line)
		Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + Line)
		'cross markers
		Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
		Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
	End Sub
	
	''' <summary>
	''' Vertical counterpart of DrawDimensH: the dimension runs along x = AlignTo between StartH and
	''' EndHFit. The gap in the line is sized from the text height, not its width, because the label
	''' sits across the line.
	''' </summary>
	Sub DrawDimensV()
		If DrawDimens = True Then
			Pn = New System.Drawing.Pen(grText)
			Pn.Width = 5
			'creating a font [font name, size, style]
			TextFont = New System.Drawing.Font("System", 48, FontStyle.Regular)
			Dim tmp3, tmp4, LineValue, AlignText, OffsetLine, GetTextHeight, GetTextWidth As Integer
			tmp3 = CInt(StartH)
			tmp4 = EndHFit
			'get the size of the text using the selected font
			Dim TextSize As SizeF = Gr.MeasureString(TextStr, TextFont)
			GetTextWidth = CInt(TextSize.Width)
			OffsetLine = CInt(0.5 * GetTextWidth) - 5
			GetTextHeight = CInt(TextSize.Height)
			AlignText = CInt(0.5 * GetTextHeight)
			LineValue = CInt(0.5 * GetTextHeight) + 20
			
			DrawExtensionV()
			' The two y values are ordered so that tmp3 is always the smaller one.
			If StartH > EndHFit Then
				tmp3 = EndHFit
				tmp4 = CInt(StartH)
			End If
			Dim SpaceAvail As Integer
			' The room needed is text height plus 100 units along the vertical span.
			SpaceAvail = tmp4 - tmp3 - (GetTextHeight + 100)
			If SpaceAvail > 0 Then
				Dim Pos As Integer
				Pos = StartH + CInt(0.5 * (EndHFit - StartH))
				Gr.DrawLine(Pn, AlignTo, tmp3, AlignTo, Pos - LineValue)
				Gr.DrawLine(Pn, AlignTo, tmp4, AlignTo, Pos + LineValue)
				Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), AlignTo - OffsetLine, Pos - AlignText)
				
			Else
				' With too little room, a leader runs from StartH to EndHExtend, then 40 units
				' sideways. The label sits 60 units out, left of the line when Offset is 0 and
				' right of it otherwise, centred on EndHExtend.
				If Offset = 0 Then
					Gr.DrawLines(Pn, New System.Drawing.Point(){New System.Drawing.Point(AlignTo, StartH), New System.Drawing.Point(AlignTo, EndHExtend), New System.Drawing.Point(AlignTo - 40, EndHExtend)})
					Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), AlignTo - 60 - GetTextWidth, EndHExtend - AlignText)
					
				Else
					Gr.DrawLines(Pn, New System.Drawing.Point(){New System.Drawing.Point(AlignTo, StartH), New System.Drawing.Point(AlignTo, EndHExtend), New System.Drawing.Point(AlignTo + 40, EndHExtend)})
					Gr.DrawString(TextStr, TextFont, New System.Drawing.SolidBrush(grText), AlignTo + 60, EndHExtend - AlignText)
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Horizontal extension lines from both measured points to 20 units past x = AlignTo, with a
	''' tick at each end on the dimension line.
	''' </summary>
	Sub DrawExtensionV()
		Dim Line As Integer
		Line = 20
		' The overshoot points left when the dimension line is left of the start point.
		If AlignTo < StartW Then Line = -20
		'extension lines
		Gr.DrawLine(Pn, StartW, StartH, AlignTo + Line, StartH)
		Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + Line, EndHFit)
		'cross markers
		Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
		Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)
	End Sub
	
	
	
	''' <summary>
	''' Resize events can fire while the form is still being built. The size check waits until the
	''' picture box is larger than 200 in both directions before Home rebuilds the view.
	''' </summary>
	Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		'check to see if the pic box height and width have been initialized
		If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize = True Then
			Home()
		End If
	End Sub
	
	
	''' <summary>
	''' A left press starts a rubber-band zoom at the pointer. Any other button cancels a zoom in
	''' progress.
	''' </summary>
	Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
		If e.Button = System.Windows.Forms.MouseButtons.Left Then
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
	
	Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
		' The pointer position is stored on every move, even with no drag, because ZoomIn, ZoomOut
		' and Center zoom or centre on it.
		MouseX = e.X
		MouseY = e.Y
		If Zooming = True Then
			' If the button was released where no MouseUp arrived, such as outside the control,
			' the drag is abandoned. The rectangle is still drawn once more on this pass.
			If Not System.Windows.Forms.Control.MouseButtons = System.Windows.Forms.MouseButtons.Left Then
				Zooming = False
				MouseMoved = False
			End If
			' Repainting the object erases the previous rectangle. The scale is then undone
			' temporarily so the rectangle is drawn in raw pixel coordinates, and restored
			' afterwards.
			DrawObject()
			'clear screen
			Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
			Pn = New System.Drawing.Pen(System.Drawing.Color.White)
			Pn.Width = 1
			' The size is signed. The branches below move the corner to the top-left and pass
			' positive width and height for every drag direction.
			SizeX = e.X - StartZoomX
			SizeY = e.Y - StartZoomY
			If SizeX < 0 And SizeY < 0 Then
				Gr.DrawRectangle(Pn, e.X, e.Y, -SizeX, -SizeY)
			ElseIf SizeX < 0 Then
				Gr.DrawRectangle(Pn, e.X, StartZoomY, -SizeX, SizeY)
			ElseIf SizeY < 0 Then
				Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, -SizeY)
			Else
				Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
			End If
			' Only a drag wider and taller than 10 pixels counts as a zoom, so a plain click does
			' not rescale the view.
			If Math.Abs(SizeX) > 10 And Math.Abs(SizeY) > 10 Then
				MouseMoved = True
			End If
			Gr.ScaleTransform(DrawScale, DrawScale)
			Me.Refresh()
		End If
	End Sub
	
	''' <summary>
	''' Centres the view on the dragged rectangle, then scales by the smaller of the
	''' window-to-rectangle ratios so the whole rectangle fits. Example: window 800 by 600 and drag
	''' 200 by 100 give ratios 4 and 6, so DrawScale is multiplied by 4.
	''' </summary>
	Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
		If SizeX <> 0 And SizeY <> 0 And MouseMoved = True Then
			Dim CenterX, CenterY As Integer
			Dim ChgOffsetX, ChgOffsetY As Integer
			Dim ZoomScaleX, ZoomScaleY As Single
			WindowW = PictureBoxViewer.Width
			WindowH = PictureBoxViewer.Height
			' Pixel distance between window centre and rectangle centre, divided by DrawScale,
			' gives the offset change in drawing units. Adding half a negative size still finds
			' the centre.
			ChgOffsetX = WindowW / 2
			ChgOffsetY = WindowH / 2
			CenterX = StartZoomX + CInt(SizeX / 2)
			CenterY = StartZoomY + CInt(SizeY / 2)
			OffsetW = OffsetW + CInt((ChgOffsetX - CenterX) / DrawScale)
			OffsetH = OffsetH + CInt((ChgOffsetY - CenterY) / DrawScale)
			ZoomScaleX = Math.Abs(WindowW / SizeX)
			ZoomScaleY = Math.Abs(WindowH / SizeY)
			If ZoomScaleX < ZoomScaleY Then
				DrawScale = DrawScale * ZoomScaleX
			Else
				DrawScale = DrawScale * ZoomScaleY
			End If
			ResetOrigin()
		End If
		Zooming = False
		MouseMoved = False
		DrawObject()
	End Sub
	
	''' <summary>
	''' Resetting the pointer to the centre after it leaves stops keyboard zoom and Center from
	''' shifting the view toward a stale edge position.
	''' </summary>
	Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
		MouseX = PictureBoxViewer.Width / 2
		MouseY = PictureBoxViewer.Height / 2
	End Sub
	
	''' <summary>
	''' Keyboard view control: PageUp/PageDown or NumPad 9/3 zoom, NumPad 4/6/8/2 pan, Home or
	''' NumPad 7 reset, Insert or NumPad 0 centre on the pointer.
	''' </summary>
	Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
		If e.KeyCode = System.Windows.Forms.Keys.PageUp Then
			ZoomIn()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad9 Then
			ZoomIn()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.PageDown Then
			ZoomOut()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad3 Then
			ZoomOut()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad4 Then
			PanLeft()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad6 Then
			PanRight()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad8 Then
			PanUp()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad2 Then
			PanDown()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.Home Then
			Home()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad7 Then
			Home()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.Insert Then
			Center()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad0 Then
			Center()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
			' Escape repaints the object, which clears any rubber-band rectangle left on screen.
			DrawObject()
			Me.Refresh()
		End If
		' Any key press ends a rubber-band drag in progress.
		Zooming = False
	End Sub
	
	''' <summary>
	''' Restores the stored home offsets, then InitView, ResetOrigin and DrawObject run in that
	''' order to rebuild the view.
	''' </summary>
	Sub Home()
		OffsetW = OffsetWHome
		OffsetH = OffsetHHome
		InitView()
		ResetOrigin()
		DrawObject()
		' Focus returns to the picture box so its KeyDown handler keeps receiving the zoom and pan
		' keys after a menu or button click.
		PictureBoxViewer.Select()
	End Sub
	
	Sub ZoomIn()
		' Zoom steps are not inverses: one zoom in and one zoom out leave 1.25 x 0.75 = 0.9375 of
		' the scale.
		' This shifts the view so the point under the pointer moves toward the window centre.
		OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
		OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
		' Example of the shift: with DrawScale 2 and the pointer 100 pixels right of centre,
		' OffsetW drops by 50 units before the scale becomes 2.5.
		DrawScale = DrawScale * 1.25
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	Sub ZoomOut()
		OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
		OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
		' Uses the same pointer-centring shift as ZoomIn, then shrinks the scale by a quarter.
		DrawScale = DrawScale * 0.75
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	Sub PanUp()
		' Each pan step is a quarter of the window in drawing units. Example: WindowH 600 at
		' DrawScale 2 moves OffsetH by 75.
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
	
	''' <summary>
	''' Moves the point under the pointer to the window centre without changing scale. It reads the
	''' live picture box size rather than WindowW and WindowH.
	''' </summary>
	Sub Center()
		Dim CenterX, CenterY As Integer
		CenterX = PictureBoxViewer.Width / 2
		CenterY = PictureBoxViewer.Height / 2
		OffsetW = OffsetW + CInt((CenterX - MouseX) / DrawScale)
		OffsetH = OffsetH + CInt((CenterY - MouseY) / DrawScale)
		ResetOrigin()
		DrawObject()
	End Sub
	
	Private Sub MenuItemHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
		Home()
	End Sub
	
	Private Sub MenuItemZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
		ZoomIn()
	End Sub
	
	Private Sub MenuItemZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
		ZoomOut()
	End Sub
	
	Private Sub MenuItemPanUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
		PanUp()
	End Sub
	
	Private Sub MenuItemPanDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
		PanDown()
	End Sub
	
	Private Sub MenuItemPanLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
		PanLeft()
	End Sub
	
	Private Sub MenuItemPanRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
		PanRight()
	End Sub
	
	''' <summary>
	''' Loads the selected library file. Its first line must carry a known header, and its second
	''' line names the tab-separated columns. Each later row is kept only if its component column
	''' passes CompareSOT223.
	''' </summary>
	Sub GoSearch()
		Dim TotalItems As Long
		LastLibIndex = ComboBoxLibrary.SelectedIndex
		FatalError = False
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		PFileName = ComboBoxLibrary.SelectedItem.ToString
		ListView1.Items.Clear()
		ListView1.Columns.Clear()
		ListView1.Sorting = System.Windows.Forms.SortOrder.None
		
		' Open failures go to ErrHandler, which exits without touching the reader. No reader
		' exists to close at that point.
		On Error GoTo ErrHandler
		Dim PFileStream As New System.IO.FileStream(PFileName, IO.FileMode.Open, IO.FileAccess.Read)
		Dim PFileReader As New IO.StreamReader(PFileStream)
		Dim LineBuf As String, Db As String
		Dim AData() As String
		Dim AEnum As IEnumerator
		Dim i As Integer
		
		PFileLastWriteTime = IO.File.GetLastWriteTimeUtc(PFileName)
		
		On Error GoTo ErrHandlerRead
		LineBuf = PFileReader.ReadLine()
		' Any other header is reported as an unrecognised format, and the list stays empty.
		If LineBuf.StartsWith("PrivaRio V3 text Libfile") Or LineBuf.StartsWith("PrivaRio V4 text Libfile") Then
			LineBuf = PFileReader.ReadLine
			AData = LineBuf.Split(vbTab)
			AEnum = AData.GetEnumerator
			' From here on, errors are routed to the read handler below.
			On Error GoTo ErrHandlerRead
			
			While AEnum.MoveNext
				Db = AEnum.Current.ToString
				Db = Db.Trim
				If Db <> "" Then
					' Columns whose names start with a dot get zero width, so they stay in the row
					' data but are hidden. Description gets a wider column than the rest.
					If Db.ToUpper.StartsWith(".") Then
						ListView1.Columns.Add(Db, 0, HorizontalAlignment.Left)
					Else
						If Db.ToUpper = "DESCRIPTION" Then
							ListView1.Columns.Add(Db, 360, HorizontalAlignment.Left)
						Else
							ListView1.Columns.Add(Db, 140, HorizontalAlignment.Left)
						End If
					End If
				End If
			End While
			
			'count the total number of entries
			While Not LineBuf Is Nothing
				' The count includes the column-name line. Example: 4 data rows give TotalItems 5,
				' so the progress bar steps 20, 40, 60, 80.
				TotalItems = TotalItems + 1
				LineBuf = PFileReader.ReadLine()
			End While
			PFileReader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
			
			' After rewinding, three reads skip the header and column lines and load the first
			' data row.
			LineBuf = PFileReader.ReadLine()
			LineBuf = PFileReader.ReadLine()
			LineBuf = PFileReader.ReadLine()
			ProgressBar1.Visible = True
			Dim ProgressCount As Long
			Dim LvItems As ArrayList
			Dim Li As ListViewItem
			'get all other lines
			While Not LineBuf Is Nothing
				ProgressCount = ProgressCount + 1
				ProgressBar1.Value = 100 * (ProgressCount / TotalItems)
				AData = LineBuf.Split(vbTab)
				AEnum = AData.GetEnumerator
				LvItems = New ArrayList
				While AEnum.MoveNext
					Db = AEnum.Current.ToString
					LvItems.Add(Db)
				End While
				' Found must be cleared per row, because only CompareSOT223 sets it.
				Found = False
				Li = New ListViewItem
				' Row values are matched to columns by position. The loop runs over the column
				' count taken from the second line.
				For i = 0 To ListView1.Columns.Count - 1
					If i = 0 Then 'Add the first item
						Li.Text = LvItems(i).ToString
					Else 'Add the subsequent items
						Li.SubItems.Add(LvItems(i).ToString)
					End If
					' Once a component column has matched, later component columns in the same row
					' are not checked again.
					If Found = False Then
						If ListView1.Columns.Item(i).Text.StartsWith(".Component") Then
							strComponent = LvItems(i).ToString
							CompareSOT223()
							' A data error in the component field stops the whole search, not just
							' the current row.
							If FatalError Then GoTo EndTryRead
						End If
					End If
				Next
				If Found = True Then
					ListView1.Items.Add(Li)
				End If
				LineBuf = PFileReader.ReadLine()
			End While
		Else
			ModuleMessages.Messages.MessageUnrFileFormat()
		End If
		GoTo EndTryRead
' Open failure: report it, restore the progress bar and cursor, and leave.
ErrHandler: 
		ModuleMessages.Messages.MessageErrFileOpen(PFileName)
		ProgressBar1.Visible = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Exit Sub
' Any read error is reported once, and control resumes at the shared cleanup so the reader and
' stream are closed.
ErrHandlerRead: 
		ModuleMessages.Messages.MessageErrFileRead()
		Resume EndTryRead
EndTryRead: 
		PFileReader.Close()
		PFileStream.Close()
		' From here, errors in the cleanup are ignored so the cursor and list state are always
		' restored.
		On Error Resume Next
		ProgressBar1.Visible = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Enableload = True
		If ListView1.Items.Count < 1 Then
			ModuleMessages.Messages.MessageNoMatch()
		End If
		' Sorting was switched off while rows were added and is applied once at the end.
		ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
		ListView1.TopItem.Selected = True
		ListView1.Select()
	End Sub
	
	''' <summary>
	''' Sets Found only when every criterion passes. The component string is decrypted with a shared
	''' key, then split on semicolons. Field 1 must be the package name, field 3 the pin count, and
	''' fields 2 and 4 to 14 are converted dimensions compared with the matching text boxes. A blank
	''' or non-numeric box skips its criterion.
	''' </summary>
	Sub CompareSOT223()
		On Error GoTo CompErrData
		Dim i As Integer
		i = 0
		
		' An empty decryption result leaves Found False, so the row is dropped without an error.
		strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)
		If strComponent = "" Then
			Exit Sub
		End If
		Dim AData() As String
		Dim AEnum As IEnumerator
		Dim Ds As String
		Dim Var1, Var2 As Double
		
		AData = strComponent.Split(CChar(";"))
		AEnum = AData.GetEnumerator
		Do While AEnum.MoveNext
			i = i + 1
			Ds = AEnum.Current.ToString
			If i = 1 Then
				If Ds <> "SOT223" Then
					Exit Sub
				End If
			ElseIf i = 3 And IsNumeric(TextBoxPins.Text) = True Then
				' Pin count must match exactly, with no tolerance.
				If CInt(Ds) <> CInt(TextBoxPins.Text) Then
					Exit Sub
				End If
			Else
				' Each field is converted by ConvFactor_u2mm and widened by MatchTol on both
				' sides. Example: a field converting to 6.50 with MatchTol 0.05 accepts entries
				' from 6.45 to 6.55.
				Var2 = MainForm1.ConvFactor_u2mm * CInt(Ds) - MatchTol
				Var1 = MainForm1.ConvFactor_u2mm * CInt(Ds) + MatchTol
				If i = 2 And IsNumeric(TextBoxPitch.Text) = True Then
					' Pitch uses a fixed tolerance of 0.005 instead of MatchTol.
					Var2 = MainForm1.ConvFactor_u2mm * CInt(Ds) - 0.005
					Var1 = MainForm1.ConvFactor_u2mm * CInt(Ds) + 0.005
					If CDbl(TextBoxPitch.Text) > Var1 Or CDbl(TextBoxPitch.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 4 And IsNumeric(TextBoxLmin.Text) = True Then
					If CDbl(TextBoxLmin.Text) > Var1 Or CDbl(TextBoxLmin.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 5 And IsNumeric(TextBoxLmax.Text) = True Then
					If CDbl(TextBoxLmax.Text) > Var1 Or CDbl(TextBoxLmax.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 6 And IsNumeric(TextBoxTmin.Text) = True Then
					If CDbl(TextBoxTmin.Text) > Var1 Or CDbl(TextBoxTmin.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 7 And IsNumeric(TextBoxTmax.Text) = True Then
					If CDbl(TextBoxTmax.Text) > Var1 Or CDbl(TextBoxTmax.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 8 And IsNumeric(TextBoxW1min.Text) = True Then
					If CDbl(TextBoxW1min.Text) > Var1 Or CDbl(TextBoxW1min.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 9 And IsNumeric(TextBoxW1max.Text) = True Then
					If CDbl(TextBoxW1max.Text) > Var1 Or CDbl(TextBoxW1max.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 10 And IsNumeric(TextBoxW2min.Text) = True Then
					If CDbl(TextBoxW2min.Text) > Var1 Or CDbl(TextBoxW2min.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 11 And IsNumeric(TextBoxW2max.Text) = True Then
					If CDbl(TextBoxW2max.Text) > Var1 Or CDbl(TextBoxW2max.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 12 And IsNumeric(TextBoxAmax.Text) = True Then
					If CDbl(TextBoxAmax.Text) > Var1 Or CDbl(TextBoxAmax.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 13 And IsNumeric(TextBoxBmax.Text) = True Then
					If CDbl(TextBoxBmax.Text) > Var1 Or CDbl(TextBoxBmax.Text) < Var2 Then
						Exit Sub
					End If
				ElseIf i = 14 And IsNumeric(TextBoxHmax.Text) = True Then
					If CDbl(TextBoxHmax.Text) > Var1 Or CDbl(TextBoxHmax.Text) < Var2 Then
						Exit Sub
					End If
				End If
			End If
		Loop 
		' Reached only when no field caused an early exit.
		Found = True
		Exit Sub
' A malformed field is reported, and the library selection is reset to the first entry. FatalError
' makes GoSearch stop reading.
CompErrData: 
		ModuleMessages.Messages.MessageErrDataStream(strComponent)
		ComboBoxLibrary.SelectedIndex = 0
		FatalError = True
		On Error Resume Next
	End Sub
	
#Region " Windows Form Designer generated code "
	
#End Region 
End Class
