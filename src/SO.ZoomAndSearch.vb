' Handles view navigation and footprint search for the SO form. Drag zoom spans two mouse events:
' ScaleZoom tracks the pointer in MouseX/MouseY, draws the rubber-band rectangle and keeps the
' signed drag size in SizeX/SizeY. FinishZoom then turns that rectangle into new offsets and a new
' DrawScale. Keyboard and menu handlers change the same offset and scale fields through ZoomIn,
' ZoomOut, the Pan methods, Center and Home, and each of those calls ResetOrigin before
' DrawObject. GoSearch reads the selected tab-separated library file and passes each record's
' .Component field to CompareSOIC, which sets Found when every filled-in text box is within
' tolerance; only records with Found set are listed.
Option Strict Off
Option Explicit On

Imports System.Drawing.Graphics

Partial Public Class SO
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Cached picture box size in pixels, assigned in FinishZoom and read by ZoomIn, ZoomOut and
	''' the Pan methods, so those use the size from the last drag zoom rather than the live control
	''' size.
	''' </summary>
	Dim WindowW As Integer
	Dim WindowH As Integer
	''' <summary>
	''' Offsets that Home copies back into OffsetW/OffsetH; nothing in this file assigns them.
	''' </summary>
	Dim OffsetWHome As Integer
	Dim OffsetHHome As Integer
	''' <summary>
	''' Pan offsets in drawing units: every change in this file is a pixel distance divided by
	''' DrawScale, so the same shift on screen needs a smaller offset change at higher zoom.
	''' </summary>
	Dim OffsetW As Integer
	Dim OffsetH As Integer
	''' <summary>
	''' Set True at the end of every GoSearch that got past opening the file, whatever the search
	''' result was.
	''' </summary>
	Dim Enableload As Boolean
	Dim PFileName As String 'footprint library file name
	''' <summary>
	''' UTC write time of the library file, captured right after it is opened.
	''' </summary>
	Dim PFileLastWriteTime As Date
	''' <summary>
	''' Holds the raw .Component field text until CompareSOIC overwrites it with the decrypted text.
	''' </summary>
	Dim strComponent As String
	Dim Value As String
	''' <summary>
	''' Result flag of CompareSOIC; GoSearch clears it before each record and adds the record only
	''' if it is True afterwards.
	''' </summary>
	Dim Found As Boolean
    Dim LastLibIndex As Integer
	Dim Attributes(), Values(), ColumnText() As String
	Dim NumberofAttributes As Integer
	Dim OldSearchStr, NewSearchStr As String
	Dim LItems As ListView.SelectedListViewItemCollection
	Dim LItem As ListViewItem
	Dim LandNameColumn As Integer
	Dim SearchLandName, ListviewSelectedPart As String
	'Temporary zooming variables
	Dim MouseX As Integer
	Dim MouseY As Integer
	''' <summary>
	''' Signed drag extent from StartZoom to the pointer; negative when dragging left or up. It
	''' persists after MouseMove so that FinishZoom can read it on MouseUp.
	''' </summary>
	Dim SizeX As Integer
	Dim SizeY As Integer

	'Performs temp zooming process
	Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
		
		'gets current mouse position (used for zooming and panning)
		MouseX = e.X
		' Updated on every move, even when not zooming, so that keyboard zooms and Center use the
		' current cursor spot.
		MouseY = e.Y
		
		'Temporary changes view to zoom scale
		If Zooming = True Then
			'End zooming process due to other mouse button press
			If Windows.Forms.Control.MouseButtons <> MouseButtons.Left Then
				' Control.MouseButtons is the live button state, so releasing the left button or
				' pressing a second one ends the drag on the next move.
				Zooming = False
				MouseMoved = False
			End If
			' Redraws the scene first, so the previous rectangle is erased before the new one is
			' drawn.
			DrawObject()
			
			'Applies temporary scaling to display
			Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
			
			'Draws zoom area rectangle based on knowing the correct aspect ratio
			Pn = New System.Drawing.Pen(System.Drawing.Color.White)
			' The pair of ScaleTransform calls around this block returns the transform to its
			' starting scale, so only the rectangle is drawn with its scale divided by DrawScale.
			Pn.Width = 1
			SizeX = e.X - StartZoomX
			SizeY = e.Y - StartZoomY
			' DrawRectangle needs a positive width and height, so each drag direction picks the
			' corner nearest the origin. Example: start (300,200), pointer (100,150) gives SizeX
			' -200 and SizeY -50, so the rectangle is drawn at (100,150) with size 200x50.
			If SizeX < 0 And SizeY < 0 Then
				Gr.DrawRectangle(Pn, e.X, e.Y, -SizeX, -SizeY)
			ElseIf SizeX < 0 Then 
				Gr.DrawRectangle(Pn, e.X, StartZoomY, -SizeX, SizeY)
			ElseIf SizeY < 0 Then 
				Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, -SizeY)
			Else
				Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
			End If
			Pn.Dispose()
			' A drag counts as a zoom only once both sides exceed 10 pixels; FinishZoom ignores
			' smaller drags, so a simple click does not zoom.
			If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then
				MouseMoved = True
			End If
			
			'remove temporary display scaling
			Gr.ScaleTransform(DrawScale, DrawScale)
			
			Me.Refresh()
		End If
	End Sub
	
	'Performs zooming process (selects appropriate zoom based on larger rectangle side)
	Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
		
		Dim infMouseX As Integer
		Dim infMouseY As Integer
		Dim infMidMouseX As Integer
		Dim infMidMouseY As Integer
		Dim DeltaX As Single
		Dim DeltaY As Single
		' Requires a real drag (MouseMoved). SizeX/SizeY still hold the extent of the last move,
		' because MouseUp does not update them.
		If Not (SizeX = 0) And Not (SizeY = 0) And (MouseMoved = True) Then
			
			'determine center of mapped screen
			WindowW = PictureBoxViewer.Width
			WindowH = PictureBoxViewer.Height
			' Assigning the Double quotient to an Integer rounds half to even, so a width of 801
			' gives 400.
			infMidMouseX = WindowW / 2
			infMidMouseY = WindowH / 2
			
			'get current center of zoom
			infMouseX = StartZoomX + CInt(SizeX / 2)
			infMouseY = StartZoomY + CInt(SizeY / 2)
			
			'set offset to make current center of zoom the center of screen
			OffsetW = OffsetW + CInt((infMidMouseX - infMouseX) / DrawScale)
			OffsetH = OffsetH + CInt((infMidMouseY - infMouseY) / DrawScale)
			
			'finds appropriate zoom based on larger rectangle side
			DeltaX = Math.Abs(WindowW / SizeX)
			DeltaY = Math.Abs(WindowH / SizeY)
			If DeltaX < DeltaY Then
				DrawScale = DrawScale * DeltaX
			Else
				DrawScale = DrawScale * DeltaY
			End If
			
			ResetOrigin()
		End If
		
		' Reached on every mouse up, zoomed or not, so the rubber band is cleared and the drag
		' state is reset.
		Zooming = False
		MouseMoved = False
		DrawObject()
	End Sub
	
	Sub PictureBoxViewer_MouseLeave(Byval sender As Object, Byval e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
		' Parking the zoom point at the box center makes keyboard and menu zooms after the pointer
		' leaves act on the center, as long as WindowW/WindowH match the box size.
		MouseX = PictureBoxViewer.Width / 2
		MouseY = PictureBoxViewer.Height / 2
	End Sub
	
	''' <summary>
	''' Each navigation action has a paging key and a numeric-keypad twin. Escape only redraws,
	''' which removes a drag rectangle in progress.
	''' </summary>
	Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
		'Zoom and Pan Functions for arrow keys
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
		' Cleared after any key, so a keypress during a drag cancels it.
		Zooming = False
	End Sub
	
	'Returns view to original settings
	Sub Home()
		' Offsets are restored before ResetOrigin runs, so the origin is rebuilt from the home
		' values.
		OffsetW = OffsetWHome
		OffsetH = OffsetHHome
		InitView()
		ResetOrigin()
		DrawObject()
		' Returns focus to the picture box so its KeyDown handler keeps receiving keys after menu
		' use; the zoom and pan methods below do the same.
		PictureBoxViewer.Select()
	End Sub
	
	'Zooms view in .25x the current base unit
	'Keeps mouse cursor as the center of zoom (centers view if mouse not used)
	Sub ZoomIn()
		' Shifts the view so the cursor spot moves to the window center, computed at the old
		' scale. Example: WindowW 800, MouseX 500 and DrawScale 2 give OffsetW += CInt(-100/2) =
		' -50.
		OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
		OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
		' ZoomIn followed by ZoomOut multiplies the scale by 1.25 x 0.75 = 0.9375, so the two do
		' not cancel.
		DrawScale = DrawScale * 1.25
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	'Zooms view out .25x the current base unit
	'Keeps mouse cursor as the center of zoom (centers view if mouse not used)
	Sub ZoomOut()
		' Same recentering as ZoomIn, done at the old scale before shrinking.
		OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
		OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
		DrawScale = DrawScale * 0.75
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	'Pans graphics upward by .25x window area
	Sub PanUp()
		' Moves a quarter of the window height in drawing units. Example: WindowH 600 and
		' DrawScale 2 give 0.25 x 300 = 75; PanDown subtracts the same amount.
		OffsetH = OffsetH + CInt(0.25 * (WindowH / DrawScale))
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	'Pans graphics downward by .25x window area
	Sub PanDown()
		OffsetH = OffsetH - CInt(0.25 * (WindowH / DrawScale))
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	'Pans graphics left by .25x window area
	Sub PanLeft()
		' A quarter of the window width in drawing units; PanRight applies the opposite sign.
		OffsetW = OffsetW + CInt(0.25 * (WindowW / DrawScale))
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	'Pans graphics right by .25x window area
	Sub PanRight()
		OffsetW = OffsetW - CInt(0.25 * (WindowW / DrawScale))
		ResetOrigin()
		DrawObject()
		PictureBoxViewer.Select()
	End Sub
	
	
	
	'Resets the graphics origin based on the offsets.
	'Puts Cursor arrow location as center of zoom
	Sub Center()
		Dim infMouseX As Integer
		Dim infMouseY As Integer
		
		'determine center of mapped screen
		infMouseX = PictureBoxViewer.Width / 2
		infMouseY = PictureBoxViewer.Height / 2
		
		'set offset to make Mouse arrow location as center of screen
		OffsetW = OffsetW + CInt((infMouseX - MouseX) / DrawScale)
		OffsetH = OffsetH + CInt((infMouseY - MouseY) / DrawScale)
		ResetOrigin()
		DrawObject()
	End Sub
	
	Private Sub MenuItemHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
		Me.Home()
	End Sub
	
	Private Sub MenuItemZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
		Me.ZoomIn()
	End Sub
	
	Private Sub MenuItemZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
		Me.ZoomOut()
	End Sub
	
	Private Sub MenuItemPanUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
		Me.PanUp()
	End Sub
	
	Private Sub MenuItemPanDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
		Me.PanDown()
	End Sub
	
	Private Sub MenuItemPanLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
		Me.PanLeft()
	End Sub
	
	Private Sub MenuItemPanRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
		Me.PanRight()
	End Sub
	
	'begin the search
	Sub GoSearch()
        ' Records which library entry was searched, before the file is opened.
        LastLibIndex = ComboBoxLibrary.SelectedIndex
        FatalError = False
		'activate waiting cursor
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		PFileName = ComboBoxLibrary.SelectedItem.ToString
		ListView1.Items.Clear()
		ListView1.Columns.Clear()
		' No sorting while items are added, so records keep file order until Ascending is set
		' after the fill.
		ListView1.Sorting = System.Windows.Forms.SortOrder.None
		
		' Open failures go to fileopenerror, which exits without touching the reader or the
		' stream.
		On Error GoTo fileopenerror
		Dim inStrm As New System.IO.FileStream(PFileName, IO.FileMode.Open, IO.FileAccess.Read)
		Dim l As System.IO.StreamReader = New System.IO.StreamReader(inStrm)
		PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)
		
		On Error GoTo fileReaderror
		Dim line As String = l.ReadLine
		
		' The first line must carry one of the two format headers; any other file gets the
		' unrecognized-format message and an empty list. An empty file leaves line as Nothing,
		' which raises an error and goes to fileReaderror.
		If line.StartsWith("PrivaRio V3 text Libfile") Or line.StartsWith("PrivaRio V4 text Libfile") Then
			
			' The second line holds the tab-separated column names. A file with no second line
			' fails at Split and goes to fileReaderror.
			line = l.ReadLine
			Dim strarr() As String = line.Split(vbTab)
			Dim rec As System.Collections.IEnumerator = strarr.GetEnumerator
			Dim header As String
			
			' From here on, errors go to fileReaderror, which still reaches proceed.
			On Error GoTo fileReaderror
			While rec.MoveNext
				header = rec.Current.ToString
				header = Trim(header)
				' Blank header cells get no column. Names starting with a dot get zero width, so
				' they are hidden but still hold data. DESCRIPTION, in any case, gets 440 pixels
				' and all other columns get 140.
				If header <> "" Then
					If header.ToUpper.StartsWith(".") Then
                        ListView1.Columns.Add(header, 0, HorizontalAlignment.Left)
                    Else
                        If header.ToUpper = "DESCRIPTION" Then
							ListView1.Columns.Add(header, 440, HorizontalAlignment.Left)
						Else
							ListView1.Columns.Add(header, 140, HorizontalAlignment.Left)
						End If
					End If
				End If
			End While
			
			' Calculate number of records
			Dim nRecords As Long
			' The count starts on the header line already held in line, so nRecords is the number
			' of lines after the format line. Example: a format line, a header line and 4 records
			' give 5.
			While Not line Is Nothing
				nRecords = nRecords + 1
				line = l.ReadLine
			End While
			' Rewinds after reading to the end. The three reads skip the format and header lines
			' and load the first record into line.
			l.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
			line = l.ReadLine
			line = l.ReadLine
			line = l.ReadLine
			ProgressBar1.Visible = True
			
			Dim jj As Long
			Dim subitem As String
			Dim lineArrayList As System.Collections.ArrayList
			jj = 0
			While Not line Is Nothing
				
				jj = jj + 1
                ' jj never reaches nRecords, which also counts the header line, so the value stays
                ' below 100. With 4 records and nRecords 5 it goes 20, 40, 60 and 80.
                ProgressBar1.Value = CInt(100 * (jj / nRecords))
				strarr = line.Split(vbTab)
				rec = strarr.GetEnumerator
				lineArrayList = New System.Collections.ArrayList
				While rec.MoveNext
					subitem = rec.Current.ToString
					lineArrayList.Add(subitem)
				End While
				' Found is reset per record; only CompareSOIC sets it.
				Found = False
				Dim item As New ListViewItem
				Dim i As Integer
				' Each record must have at least as many tab fields as there are header columns.
				' A short line goes to fileReaderror, which closes the streams at proceed.
				For i = 0 To ListView1.Columns.Count - 1
					If i = 0 Then
						item.Text = lineArrayList.Item(i).ToString
					Else
						item.SubItems.Add(lineArrayList.Item(i).ToString)
					End If
					If Not Found Then
                        ' Every column whose header starts with .Component is compared, until one
                        ' comparison sets Found.
                        If ListView1.Columns.Item(i).Text.StartsWith(".Component") Then
                            strComponent = lineArrayList.Item(i).ToString
                            CompareSOIC()
                            ' A data error in CompareSOIC stops the whole search at once; rows
                            ' already added stay in the list.
                            If FatalError Then GoTo proceed
                        End If
					End If
				Next
				If Found Then
					ListView1.Items.Add(item)
				End If
				line = l.ReadLine
			End While
			
		Else
			ModuleMessages.Messages.MessageUnrFileFormat()
		End If
		' A normal finish and an unrecognized format both skip the two error handlers and go
		' straight to cleanup.
		GoTo proceed
fileopenerror: 
        ModuleMessages.Messages.MessageErrFileOpen(PFileName)
        ProgressBar1.Visible = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Exit Sub
		
fileReaderror: 
		ModuleMessages.Messages.MessageErrFileRead()
		' Resume clears the error and continues at proceed, so the streams are still closed after
		' a read failure.
		Resume proceed
proceed: 

		l.Close()
		inStrm.Close()
		
		' Errors are ignored from here on, so with an empty list TopItem is Nothing and the
		' selection line fails silently.
		On Error Resume Next
		ProgressBar1.Visible = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Enableload = True
		
		If ListView1.Items.Count < 1 Then
			ModuleMessages.Messages.MessageNoMatch()
		End If
		' Sorting is switched on only after all items are added, so the list is sorted once, by
		' the first column.
		ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
		ListView1.TopItem.Selected = True
		ListView1.Select()
		
	End Sub
	
	Sub CompareSOIC()
		
		On Error GoTo DataStreamError
		
		' One-based position of the current semicolon field; field 1 is the package type tag, and
		' the later fields are compared by position.
		Dim intField As Integer
        intField = 0
		
		' strComponent is overwritten here, so DataStreamError reports the decrypted text. An
		' empty result leaves Found False, and the record is skipped without any error.
		strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)

		If strComponent = "" Then
			Exit Sub
		End If

		Dim lowbound As Double
		Dim uppbound As Double
        ' Field positions differ per package: SOD has 2-10 for Lmin through Hmax; SOJ has 2 pitch,
        ' 3 pins and 4-12 for Lmin through Hmax; SOIC/CFP adds 10-13 for the T2/W2 tab sizes and
        ' puts Amax, Bmax and Hmax at 14-16.
        Dim strarr() As String = strComponent.Split(CChar(";"))
		Dim en As System.Collections.IEnumerator = strarr.GetEnumerator
		Dim objectName As String
		
        
        ' Any failed check exits with Found still False; only getting past every field reaches
        ' Found = True. A text box that is not numeric, including an empty one, does not filter on
        ' its field.
        While en.MoveNext
            intField = intField + 1
            objectName = en.Current.ToString
            ' The mode is chosen by priority: the DrawSOD flag first, then DrawSOJ, then the SOIC
            ' branch, where DrawCFP switches the expected tag to CFP.
            If DrawSOD Then
                'Start SOD comparison
                If intField = 1 Then
                    If objectName <> "SOD" Then
                        Exit Sub
                    End If
                End If
                If intField > 1 Then

                    '±% input value tolerance
                    lowbound = CSng(ConvFactor_u2mm * CSng(objectName) - MatchTol)
                    uppbound = CSng(ConvFactor_u2mm * CSng(objectName) + MatchTol)
                    If intField = 2 And IsNumeric(TextBoxLmin.Text) Then
                        If CSng(TextBoxLmin.Text) > uppbound Or CSng(TextBoxLmin.Text) < lowbound Then Exit Sub
                    ElseIf intField = 3 And IsNumeric(TextBoxLmax.Text) Then
                        If CSng(TextBoxLmax.Text) > uppbound Or CSng(TextBoxLmax.Text) < lowbound Then Exit Sub
                    ElseIf intField = 4 And IsNumeric(TextBoxT1min.Text) Then
                        If CSng(TextBoxT1min.Text) > uppbound Or CSng(TextBoxT1min.Text) < lowbound Then Exit Sub
                    ElseIf intField = 5 And IsNumeric(TextBoxT1max.Text) Then
                        If CSng(TextBoxT1max.Text) > uppbound Or CSng(TextBoxT1max.Text) < lowbound Then Exit Sub
                    ElseIf intField = 6 And IsNumeric(TextBoxW1min.Text) Then
                        If CSng(TextBoxW1min.Text) > uppbound Or CSng(TextBoxW1min.Text) < lowbound Then Exit Sub
                    ElseIf intField = 7 And IsNumeric(TextBoxW1max.Text) Then
                        If CSng(TextBoxW1max.Text) > uppbound Or CSng(TextBoxW1max.Text) < lowbound Then Exit Sub
                    ElseIf intField = 8 And IsNumeric(TextBoxAmax.Text) Then
                        If CSng(TextBoxAmax.Text) > uppbound Or CSng(TextBoxAmax.Text) < lowbound Then Exit Sub
                    ElseIf intField = 9 And IsNumeric(TextBoxBmax.Text) Then
                        If CSng(TextBoxBmax.Text) > uppbound Or CSng(TextBoxBmax.Text) < lowbound Then Exit Sub
                    ElseIf intField = 10 And IsNumeric(TextBoxHmax.Text) Then
                        If CSng(TextBoxHmax.Text) > uppbound Or CSng(TextBoxHmax.Text) < lowbound Then Exit Sub
                    End If
                End If
            Else
                If DrawSOJ Then
                    'Start SOJ comparison
                    If intField = 1 Then
                        If objectName <> "SOJ" Then
                            Exit Sub
                        End If
                    End If
                    ' The pin count is compared as text, so 14 matches 14 but 14.0 does not.
                    If intField = 3 And IsNumeric(TextBoxPins.Text) Then
                        If objectName <> TextBoxPins.Text Then
                            Exit Sub
                        End If
                    ElseIf intField > 1 Then
                        lowbound = ConvFactor_u2mm * CSng(objectName) - MatchTol
                        uppbound = ConvFactor_u2mm * CSng(objectName) + MatchTol
                        If intField = 2 And IsNumeric(TextBoxPitch.Text) Then
                            ' Pitch uses a fixed window of plus or minus 0.005 instead of
                            ' MatchTol.
                            lowbound = CSng(ConvFactor_u2mm * CSng(objectName) - 0.005)
                            uppbound = CSng(ConvFactor_u2mm * CSng(objectName) + 0.005)
                            If CSng(TextBoxPitch.Text) > uppbound Or CSng(TextBoxPitch.Text) < lowbound Then Exit Sub
                        ElseIf intField = 4 And IsNumeric(TextBoxLmin.Text) Then
                            If CSng(TextBoxLmin.Text) > uppbound Or CSng(TextBoxLmin.Text) < lowbound Then Exit Sub
                        ElseIf intField = 5 And IsNumeric(TextBoxLmax.Text) Then
                            If CSng(TextBoxLmax.Text) > uppbound Or CSng(TextBoxLmax.Text) < lowbound Then Exit Sub
                        ElseIf intField = 6 And IsNumeric(TextBoxT1min.Text) Then
                            If CSng(TextBoxT1min.Text) > uppbound Or CSng(TextBoxT1min.Text) < lowbound Then Exit Sub
                        ElseIf intField = 7 And IsNumeric(TextBoxT1max.Text) Then
                            If CSng(TextBoxT1max.Text) > uppbound Or CSng(TextBoxT1max.Text) < lowbound Then Exit Sub
                        ElseIf intField = 8 And IsNumeric(TextBoxW1min.Text) Then
                            If CSng(TextBoxW1min.Text) > uppbound Or CSng(TextBoxW1min.Text) < lowbound Then Exit Sub
                        ElseIf intField = 9 And IsNumeric(TextBoxW1max.Text) Then
                            If CSng(TextBoxW1max.Text) > uppbound Or CSng(TextBoxW1max.Text) < lowbound Then Exit Sub
                        ElseIf intField = 10 And IsNumeric(TextBoxAmax.Text) Then
                            If CSng(TextBoxAmax.Text) > uppbound Or CSng(TextBoxAmax.Text) < lowbound Then Exit Sub
                        ElseIf intField = 11 And IsNumeric(TextBoxBmax.Text) Then
                            If CSng(TextBoxBmax.Text) > uppbound Or CSng(TextBoxBmax.Text) < lowbound Then Exit Sub
                        ElseIf intField = 12 And IsNumeric(TextBoxHmax.Text) Then
                            If CSng(TextBoxHmax.Text) > uppbound Or CSng(TextBoxHmax.Text) < lowbound Then Exit Sub
                        End If
                    End If
                Else
                    'Start SOIC Comparison
                    If intField = 1 Then
                        If DrawCFP Then
                            If objectName <> "CFP" Then
                                Exit Sub
                            End If
                        Else
                            If objectName <> "SOIC" Then
                                Exit Sub
                            End If
                        End If
                    ElseIf intField = 3 And IsNumeric(TextBoxPins.Text) Then
                        If objectName <> TextBoxPins.Text Then
                            Exit Sub
                        End If
                    ElseIf intField > 1 Then
                        lowbound = CSng(ConvFactor_u2mm * CSng(objectName) - MatchTol)
                        uppbound = CSng(ConvFactor_u2mm * CSng(objectName) + MatchTol)
                        If intField = 2 And IsNumeric(TextBoxPitch.Text) Then
                            lowbound = CSng(ConvFactor_u2mm * CSng(objectName) - 0.005)
                            uppbound = CSng(ConvFactor_u2mm * CSng(objectName) + 0.005)
                            If CSng(TextBoxPitch.Text) > uppbound Or CSng(TextBoxPitch.Text) < lowbound Then Exit Sub
                        ElseIf intField = 4 And IsNumeric(TextBoxLmin.Text) Then
                            If CSng(TextBoxLmin.Text) > uppbound Or CSng(TextBoxLmin.Text) < lowbound Then Exit Sub
                        ElseIf intField = 5 And IsNumeric(TextBoxLmax.Text) Then
                            If CSng(TextBoxLmax.Text) > uppbound Or CSng(TextBoxLmax.Text) < lowbound Then Exit Sub
                        ElseIf intField = 6 And IsNumeric(TextBoxT1min.Text) Then
                            If CSng(TextBoxT1min.Text) > uppbound Or CSng(TextBoxT1min.Text) < lowbound Then Exit Sub
                        ElseIf intField = 7 And IsNumeric(TextBoxT1max.Text) Then
                            If CSng(TextBoxT1max.Text) > uppbound Or CSng(TextBoxT1max.Text) < lowbound Then Exit Sub
                        ElseIf intField = 8 And IsNumeric(TextBoxW1min.Text) Then
                            If CSng(TextBoxW1min.Text) > uppbound Or CSng(TextBoxW1min.Text) < lowbound Then Exit Sub
                        ElseIf intField = 9 And IsNumeric(TextBoxW1max.Text) Then
                            If CSng(TextBoxW1max.Text) > uppbound Or CSng(TextBoxW1max.Text) < lowbound Then Exit Sub
                        ElseIf intField > 9 And intField < 14 Then
                            If CheckBoxTab.Checked Then
                                ' With the tab box checked, a part whose tab fields have lowbound
                                ' of 0 or less is rejected; otherwise each filled T2/W2 box must
                                ' fall within the window.
                                If lowbound > 0 Then
                                    If intField = 10 And IsNumeric(TextBoxT2min.Text) Then
                                        If CSng(TextBoxT2min.Text) > uppbound Or CSng(TextBoxT2min.Text) < lowbound Or lowbound = 0 Then Exit Sub
                                    ElseIf intField = 11 And IsNumeric(TextBoxT2max.Text) Then
                                        If CSng(TextBoxT2max.Text) > uppbound Or CSng(TextBoxT2max.Text) < lowbound Or lowbound = 0 Then Exit Sub
                                    ElseIf intField = 12 And IsNumeric(TextBoxW2min.Text) Then
                                        If CSng(TextBoxW2min.Text) > uppbound Or CSng(TextBoxW2min.Text) < lowbound Or lowbound = 0 Then Exit Sub
                                    ElseIf intField = 13 And IsNumeric(TextBoxW2max.Text) Then
                                        If CSng(TextBoxW2max.Text) > uppbound Or CSng(TextBoxW2max.Text) < lowbound Or lowbound = 0 Then Exit Sub
                                    End If
                                Else
                                    Exit Sub
                                End If
                            Else
                                ' With the tab box unchecked, any tab field whose lowbound is
                                ' above 0 rejects the part, so only parts without tabs pass.
                                If intField = 10 And lowbound > 0 Then Exit Sub
                                If intField = 11 And lowbound > 0 Then Exit Sub
                                If intField = 12 And lowbound > 0 Then Exit Sub
                                If intField = 13 And lowbound > 0 Then Exit Sub
                            End If
                        ElseIf intField = 14 And IsNumeric(TextBoxAmax.Text) Then
                            If CSng(TextBoxAmax.Text) > uppbound Or CSng(TextBoxAmax.Text) < lowbound Then Exit Sub
                        ElseIf intField = 15 And IsNumeric(TextBoxBmax.Text) Then
                            If CSng(TextBoxBmax.Text) > uppbound Or CSng(TextBoxBmax.Text) < lowbound Then Exit Sub
                        ElseIf intField = 16 And IsNumeric(TextBoxHmax.Text) Then
                            ' Fields after 16 are still converted to numbers but have no
                            ' comparison.
                            If CSng(TextBoxHmax.Text) > uppbound Or CSng(TextBoxHmax.Text) < lowbound Then Exit Sub
                        End If
                    End If
                End If
            End If
        End While
		' Reached only after every field passed; GoSearch then adds the record.
		Found = True
		Exit Sub
		
DataStreamError: 
		ModuleMessages.Messages.MessageErrDataStream(strComponent)
		' Tells GoSearch to stop reading further records.
		FatalError = True
		On Error Resume Next
		
	End Sub
End Class
