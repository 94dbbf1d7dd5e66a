' Draws a computed land pattern onto the shared Graphics object Gr: pads, pin numbers, dimension
' annotations and a dot grid. It also handles zoom and pan from a mouse drag rectangle, keys and
' menu items, and searches a tab-delimited library file into ListView1. The drawing methods talk
' through shared fields: the caller sets StartW, StartH, EndWFit, EndHFit, the extension ends,
' AlignTo, Offset and TextStr, then DrawDimensH or DrawDimensV reads them and calls the matching
' extension routine. Every view change adjusts OffsetW, OffsetH or DrawScale, then calls
' ResetOrigin before DrawObject. A zoom runs in order: MouseDown arms Zooming, MouseMove draws the
' box, MouseUp applies it.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class LCC
	Inherits System.Windows.Forms.Form

	'-------------------------------------------
	'Component Pin Pitch in W Direction

	'Window variables
	'Work area

	'-------------------------------------------
	'-------------------------------------------

	'Picturebox.MouseDown, PictureBox.MouseMove, PictureBox.MouseUp

	Public Sub DrawCalculatedLand()

		' These two brushes are local and are disposed after the pad loop, whereas Pn and TextFont
		' are form fields that are replaced on each call.
		Dim FinePitchBrush As New SolidBrush(grLand)
		Dim TextBrush As New SolidBrush(grText)
		Dim PadW As Integer = PadX
		Dim P As Integer

		' Only the font size uses PadW, so pin numbers stay at least size 5 even when pads are
		' narrower than that.
		If PadW < 5 Then
			PadW = 5
		End If

		TextFont = New Font("System", PadW)

		'Draw pads
		Pn = New Pen(grLand)
		' Pins run from 1 to PinsTotal. PadLocation(0, P) is the W coordinate and PadLocation(1,
		' P) the H coordinate, both scaled by 100. H is subtracted because screen H grows
		' downward. For example, OriginW 400 and PadLocation(0, P) 1.5 give StartW 550.
		For P = 1 To ModuleQuadCalc.QuadCalc.PinsTotal

			StartW = OriginW + 100 * ModuleQuadCalc.QuadCalc.PadLocation(0, P) 'W 2008-10-01
			StartH = OriginH - 100 * ModuleQuadCalc.QuadCalc.PadLocation(1, P) 'H

			' With the pen as wide as PadX, a line drawn along the pad length paints a filled
			' rectangle PadX wide.
			Pn.Width = PadX

			'Draw a line wide of a pad located x,w

			'Draw ends of line half the width less to avoid round end

			'Draw pin names
			'Part text
			TextStr = P.ToString("0")
			'Get width and height of text
			Dim PinNumberSize As SizeF = Gr.MeasureString(TextStr, TextFont)

			' Half the text size is subtracted from the pad centre so the number is centred on the
			' pad.
			Dim TextShiftW As Single = PinNumberSize.Width / 2
			Dim TextShiftH As Single = PinNumberSize.Height / 2

			' Shape "R" is a single thick line. Any other shape becomes two filled circles of
			' diameter PadX at the ends, joined by a line shortened by HalfPadX at each end.
			' Rotation 0 lays the pad along W; any other rotation lays it along H.
			If (ModuleQuadCalc.QuadCalc.txtPadShape = "R") Then
				If (ModuleQuadCalc.QuadCalc.PadRotation(P) = 0) Then
					Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
				Else
					'Horizontal if pad 1
					If (P = 1) Then
						' Pad 1 uses HalfPadY2 for its half length, so its length can differ from
						' the other pads.
						Gr.DrawLine(Pn, StartW, StartH - HalfPadY2, StartW, StartH + HalfPadY2)
					Else
						Gr.DrawLine(Pn, StartW, StartH - HalfPadY, StartW, StartH + HalfPadY)
					End If
				End If
			Else
				If (ModuleQuadCalc.QuadCalc.PadRotation(P) = 0) Then
					' Circle at the left end: its left edge sits at StartW - HalfPadY, so the
					' pad's outer end lines up with the square version.
					Gr.FillEllipse(FinePitchBrush, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
					Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
					Gr.FillEllipse(FinePitchBrush, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
				Else
					'Horizontal if pad 1
					If (P = 1) Then
						Gr.FillEllipse(FinePitchBrush, StartW - HalfPadX, StartH - HalfPadY2, PadX, PadX)
						Gr.DrawLine(Pn, StartW, StartH - HalfPadY2 + HalfPadX, StartW, StartH + HalfPadY2 - HalfPadX)
						Gr.FillEllipse(FinePitchBrush, StartW - HalfPadX, StartH + HalfPadY2 - PadX, PadX, PadX)
					Else
						Gr.FillEllipse(FinePitchBrush, StartW - HalfPadX, StartH - HalfPadY, PadX, PadX)
						Gr.DrawLine(Pn, StartW, StartH - HalfPadY + HalfPadX, StartW, StartH + HalfPadY - HalfPadX)
						Gr.FillEllipse(FinePitchBrush, StartW - HalfPadX, StartH + HalfPadY - PadX, PadX, PadX)
					End If
				End If
			End If

			' A number is drawn only when the global switch and this pin's own flag are both true.
			If (DrawPinNumbers And ModuleQuadCalc.QuadCalc.DrawPinNumber(P)) Then
				'Draw pin number on pad
				Gr.DrawString(TextStr, TextFont, TextBrush, New PointF(StartW - TextShiftW, StartH - TextShiftH))
			End If

		Next P
		TextBrush.Dispose()
		FinePitchBrush.Dispose()

		'Draw dimensions
		If (DrawDimens And LandIsTop) Then
			'C1
			StartW = OriginPad1AW + HalfPadY
			StartH = OriginPad1AH - 20
			EndWFit = OriginPadnAW + HalfPadY
			' EndWExtend is where the dimension line runs out to when the text does not fit
			' between the extension lines.
			EndWExtend = EndWFit + 40
			EndHFit = StartH
			AlignTo = OriginCYVH - 60
			TextStr = "C1"
			DrawDimensH()

			'C2
			StartW = OriginPad1BW - 20
			' C2 is vertical, measured 20 units left of pad 1B, from pad nB to pad 1B.
			StartH = OriginPadnBH + HalfPadY
			EndWFit = StartW
			EndHFit = OriginPad1BH + HalfPadY
			EndHExtend = EndHFit - 40
			AlignTo = OriginCYVW - 60
			' Offset 0 makes DrawDimensV put the leader and text to the left of AlignTo; Offset 1
			' puts them to the right.
			Offset = 0
			TextStr = "C2"
			DrawDimensV()

			'X
			StartW = OriginPad1BW + PadX
			' X spans the pad width of pad 1B, from its left edge to PadX past it.
			StartH = OriginH + HalfCW + HalfPadY
			EndWFit = OriginPad1BW
			EndWExtend = EndWFit - 40
			EndHFit = StartH
			AlignTo = OriginCYVH + CYVH + 60
			TextStr = "X"
			DrawDimensH()

			'Y
			StartW = OriginPadnBW + PadX + 20
			' Y spans the pad length, HalfPadY either side of OriginH + HalfCW.
			StartH = OriginH + HalfCW - HalfPadY
			EndWFit = StartW
			EndHFit = OriginH + HalfCW + HalfPadY
			EndHExtend = EndHFit + 40
			AlignTo = OriginCYVW + CYVW + 60
			Offset = 1
			TextStr = "Y"
			DrawDimensV()

			'E
			If (PinCountW > 1) Then
				' E is the pitch between two adjacent pins on one side, so it is only drawn when a
				' side has more than one pin.
				StartW = OriginPadnAW + PadY + 20
				StartH = OriginPad1AH + HalfPadX + drawPitch
				EndWFit = StartW
				EndHFit = OriginPad1AH + HalfPadX
				EndHExtend = EndHFit - 40
				AlignTo = OriginCYVW + CYVW + 60
				Offset = 1
				TextStr = "E"
				DrawDimensV()
			End If
		End If

	End Sub

	Public Sub DrawGrid()
		' The scale transform is divided out so the grid is drawn in pixel units; the transform is
		' restored at the end of the method.
		Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

		Dim GridBrush As SolidBrush
		Dim GridStepW As Integer
		Dim GridH0 As Integer
		Dim GridW0 As Integer
		Dim ScaledGridStepW As Integer
		Dim GridH As Integer
		Dim GridW As Integer
		Dim ViewH As Integer
		Dim ViewW As Integer = PictureBoxViewer.Width
		ViewH = PictureBoxViewer.Height

		'Grid origin in pixels
		GridW0 = OriginW * DrawScale
		' Converting the drawing origin to pixels makes a grid dot always fall on the origin.
		GridH0 = OriginH * DrawScale

		GridBrush = New SolidBrush(grGrid)

		'Scale step
		ScaledGridStepW = 50 / DrawScale

		' When one 50-pixel spacing would exceed 2000 drawing units, no grid is drawn and txtGrid
		' keeps its old text.
		If ScaledGridStepW > 2000 Then
		Else
			If ScaledGridStepW > 1000 Then
				' The step is the largest of 1000, 500, 200, 100 or 50 units below the scaled
				' step. For example, DrawScale 0.2 gives 250, so the step is 200, txtGrid shows
				' "2.00" and dots are 40 pixels apart.
				GridStepW = 1000
			ElseIf ScaledGridStepW > 500 Then
				GridStepW = 500
			ElseIf ScaledGridStepW > 200 Then
				GridStepW = 200
			ElseIf ScaledGridStepW > 100 Then
				GridStepW = 100
			Else
				GridStepW = 50
			End If
			'Gridline spacing in mm
			txtGrid.Text = (GridStepW / 100).ToString("#.00")

			' This converts the step back to pixels. Over the ranges above, dot spacing stays at
			' roughly 20 pixels or more.
			GridStepW = GridStepW * DrawScale

			'Y/ H grid pixels
			GridH = GridH0
			' The loops walk outward from the origin into the four quadrants. The second pass of
			' each pair starts one step past the origin so that row or column is not drawn twice.
			Do While GridH > 0
				GridW = GridW0
				Do While GridW > 0
					Gr.FillRectangle(GridBrush, GridW, GridH, 1, 1)
					GridW = GridW - GridStepW
				Loop
				GridW = GridW0 + GridStepW
				Do While GridW < ViewW
					Gr.FillRectangle(GridBrush, GridW, GridH, 1, 1)
					GridW = GridW + GridStepW
				Loop
				GridH = GridH - GridStepW
			Loop
			GridH = GridH0 + GridStepW
			Do While GridH < ViewH
				GridW = GridW0
				Do While GridW > 0
					Gr.FillRectangle(GridBrush, GridW, GridH, 1, 1)
					GridW = GridW - GridStepW
				Loop
				GridW = GridW0 + GridStepW
				Do While GridW < ViewW
					Gr.FillRectangle(GridBrush, GridW, GridH, 1, 1)
					GridW = GridW + GridStepW
				Loop
				GridH = GridH + GridStepW
			Loop
		End If
		Gr.ScaleTransform(DrawScale, DrawScale)

	End Sub

	Public Sub DrawDimensH()
		Dim DimenH As Integer

		' When DrawDimens is off, nothing is drawn and the shared fields are left untouched.
		If (DrawDimens) Then
			'Write dimension to drawing
			Pn = New Pen(grText)

			Pn.Width = 5

			'Text size set to 48
			TextFont = New Font("System", 48)

			Dim DimenStartH As Integer = StartW
			DimenH = EndWFit

			'Draw dimensional extension lines
			'Size of text at current font size
			Dim HSize As Integer
			' The text is measured in the same font it is drawn in, so the width check and
			' centring match the drawn string.
			Dim TextSize As SizeF = Gr.MeasureString(TextStr, TextFont)

			HSize = TextSize.Width
			Dim HRcd As Integer = CInt(0.5 * HSize) - 5
			' HR2 is the gap left either side of the line's midpoint for the text, half the text
			' width plus 20.
			Dim HR2 As Integer = CInt(0.5 * HSize) + 20

			' This is the vertical text position, chosen so the text height is centred on AlignTo.
			Dim X As Single = AlignTo - TextSize.Height / 2

			'EndWExtend 	EndWFit	   AlignTo		    StartW
			'				|			|				|
			'				o===========+         o=========o

			DrawExtensionH()

			Dim TextW As Integer = EndWExtend + 10
			'Distance between dimension cross bars
			Dim DxH As Integer

			' Swapping ensures DimenStartH is the smaller coordinate. When the span runs leftward,
			' the fallback text is placed to the left of EndWExtend instead of to its right.
			If (StartW > EndWFit) Then
				DimenStartH = EndWFit
				DimenH = StartW
				TextW = EndWExtend - HSize - 10
			End If

			'Dimension line and text
			'Measure between extension lines 100 units > text size to fit
			DxH = (DimenH - DimenStartH) - (HSize + 100)
			' The text fits when the span exceeds the text width by more than 100. For example, a
			' span of 400 with text 100 wide gives 200, so the line is split and the text centred.
			If (DxH > 0) Then
				'Dimension line fits between the dimensional extension lines

				'Break dimension to text

				Dim DxHC As Single = StartW + CInt(0.5 * (EndWFit - StartW))

				'Draw dimension arrow H
				Gr.DrawLine(Pn, DimenStartH, AlignTo, DxHC - HR2, AlignTo)
				Gr.DrawLine(Pn, DimenH, AlignTo, DxHC + HR2, AlignTo)

				Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), New PointF(DxHC - HRcd, X))
			Else
				'Draw dimension arrow H
				Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
				Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), New PointF(TextW, X))
			End If
		End If

	End Sub

	Public Sub DrawExtensionH()
		'Dimension(StartW, EndWFit, AlignTo)

		Dim ExtensionOffsetH As Single = 20

		' The extension lines overshoot AlignTo by 20 on the side away from the measured points.
		' For example, with StartH 500 and AlignTo 400 they end at 380.
		If (AlignTo < StartH) Then
			ExtensionOffsetH = -20
		End If
		'Draw an indicator for each coordinate

		'  StartW      EndFit  Aligned
		'o---------o	      -+-
		Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + ExtensionOffsetH)


		'EndFit  Aligned
		'   |	   -+-
		Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + ExtensionOffsetH)

		'Draw indicator for each extension line

		'      /	   .

		'   x    x    x

		'   .	   /
		Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)

		' The short 45-degree ticks mark where each extension line meets the dimension line.
		Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)

	End Sub

	Public Sub DrawDimensV()
		Dim DimenV As Integer

		' This is the vertical counterpart of DrawDimensH. The fit test uses the text height, and
		' the gap HR2 is half that height plus 20.
		If (DrawDimens) Then
			'Write dimension to drawing
			Pn = New Pen(grText)

			Pn.Width = 5

			'Text size set to 48
			TextFont = New Font("System", 48)

			Dim DimenStartV As Integer = StartH
			DimenV = EndHFit

			'Draw dimensional extension lines
			'Size of text at current font size
			Dim VSize As Integer
			Dim HSize As Integer
			Dim HRcd As Integer
			Dim VRcd As Integer
			Dim HR2 As Integer
			Dim TextSize As SizeF = Gr.MeasureString(TextStr, TextFont)

			HSize = TextSize.Width
			HRcd = CInt(0.5 * HSize) - 5
			VSize = TextSize.Height
			VRcd = CInt(0.5 * VSize)
			HR2 = CInt(0.5 * VSize) + 20

			DrawExtensionV()

			'Distance between dimension cross bars
			Dim DxV As Integer

			'StartH		  EndHFit	 AlignTo
			'|				|		|
			'				o=======+=========o

			If (StartH > EndHFit) Then
				'Text at the top
				DimenStartV = EndHFit
				' Swapping ensures DimenStartV is the smaller H.
				DimenV = StartH
			End If

			'Dimension line and text
			'Measure between extension lines
			DxV = (DimenV - DimenStartV) - (VSize + 100)
			' This is the same rule as the horizontal case: the span must exceed the text height
			' by more than 100.
			If (DxV > 0) Then
				'Dimension line fits between the dimensional extension lines
				'Break dimension to text
				Dim DxVC As Single = StartH + CInt(0.5 * (EndHFit - StartH))

				'Draw dimension arrows V
				Gr.DrawLine(Pn, AlignTo, DimenStartV, AlignTo, DxVC - HR2)
				Gr.DrawLine(Pn, AlignTo, DimenV, AlignTo, DxVC + HR2)
				Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), New PointF(AlignTo - HRcd, DxVC - VRcd))
			Else
				'Draw dimension text and arrows V
				If (Offset = 0) Then
					' When the text does not fit, an L-shaped leader runs from StartH to
					' EndHExtend, then 40 units sideways. Here the leader goes left and the text
					' ends 60 units left of AlignTo.
					Dim Point1 As Point = New Point(AlignTo, StartH)
					Dim Point2 As Point = New Point(AlignTo, EndHExtend)
					Dim Point3 As Point = New Point(AlignTo - 40, EndHExtend)

					Dim Points() As Point = {Point1, Point2, Point3}

					Gr.DrawLines(Pn, Points)
					Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), New PointF(AlignTo - 60 - HSize, EndHExtend - VRcd))
				Else
					' With Offset 1 the leader turns right and the text starts 60 units right of
					' AlignTo.
					Dim Point1 As Point = New Point(AlignTo, StartH)
					Dim Point2 As Point = New Point(AlignTo, EndHExtend)
					Dim Point3 As Point = New Point(AlignTo + 40, EndHExtend)

					Dim Points() As Point = {Point1, Point2, Point3}

					Gr.DrawLines(Pn, Points)
					Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), New PointF(AlignTo + 60, EndHExtend - VRcd))
				End If
			End If
		End If

	End Sub

	Public Sub DrawExtensionV()
		'Dimension(StartH, EndHFit, AlignTo)

		Dim ExtensionOffsetV As Single = 20

		' The horizontal extension lines overshoot AlignTo by 20 on the side away from StartW.
		If (AlignTo < StartW) Then
			ExtensionOffsetV = -20
		End If
		'Draw extension lines, not dimension
		'Draw indicator for each coordinate

		'              |	        -+-
		Gr.DrawLine(Pn, StartW, StartH, AlignTo + ExtensionOffsetV, StartH)

		'              |	        -+-
		Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + ExtensionOffsetV, EndHFit)

		'          \	    \

		'  x    x    x

		'          /       /
		Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)

		Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)

	End Sub

	'Ensure a change in window size does not distort the image.
	'On a resize event, ensure that the new window contains the view.
	'Recalculate offset, origin, and re-display image.
	Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

		' Home resets the view only when both viewer sides exceed 200 pixels and EnableResize is
		' set.
		If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
			Home()
		End If

	End Sub

	'Picturebox.MouseDown, PictureBox.MouseMove, PictureBox.MouseUp
	Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
		' The left button arms a drag zoom. A second MouseDown while armed keeps the first start
		' point, and any other button cancels the zoom.
		If e.Button = Windows.Forms.MouseButtons.Left Then
			If Not Me.Zooming Then
				Me.Zooming = True
				Me.MouseMoved = False
				Me.StartZoomX = e.X
				Me.StartZoomY = e.Y
			End If
		Else
			Zooming = False
		End If
	End Sub

	Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
		' The last mouse position is stored even when not zooming, because ZoomIn, ZoomOut and
		' Center use it as their focus point.
		Me.MouseX = e.X
		Me.MouseY = e.Y
		If Me.Zooming Then
			' If the left button is no longer down, for example released outside the control,
			' zooming stops, but this frame is still drawn.
			If Windows.Forms.Control.MouseButtons <> Windows.Forms.MouseButtons.Left Then
				Me.Zooming = False
				Me.MouseMoved = False
			End If
			' Redrawing the scene first erases the previous drag rectangle.
			DrawObject()

			Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

			Pn = New Pen(Color.White)
			Pn.Width = 1
			SizeX = e.X - StartZoomX
			SizeY = e.Y - StartZoomY
			' Corners are reordered so DrawRectangle always gets positive sizes. For example,
			' start (100,100) and mouse (60,130) give a 40 by 30 rectangle at (60,100).
			If SizeX < 0 And SizeY < 0 Then
				Gr.DrawRectangle(Pn, e.X, e.Y, -SizeX, -SizeY)
			ElseIf SizeX < 0 Then
				Gr.DrawRectangle(Pn, e.X, StartZoomY, -SizeX, SizeY)
			ElseIf SizeY < 0 Then
				Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, -SizeY)
			Else
				Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
			End If

			' The drag only counts once it exceeds 10 pixels on both axes. Smaller drags are
			' treated by FinishZoom as clicks and do not zoom.
			If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then
				Me.MouseMoved = True
			End If

			Gr.ScaleTransform(DrawScale, DrawScale)
			Me.Refresh()
		End If
	End Sub

	Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
		'Set origin center of zoom image
		'Scale
		'Redraw
		'Use the current width and height of the window relative to
		'the current SizeX and SizeY to calculate the scale change.
		Dim XScale As Single
		Dim YScale As Single
		Dim ZoomOriginX As Single
		Dim ZoomOriginY As Single
		Dim ZoomX As Integer
		Dim ZoomY As Integer

		' A zero-size or too-small drag skips the zoom, but the flags are still cleared and the
		' scene redrawn.
		If Not ((SizeX = 0) Or (SizeY = 0)) And Me.MouseMoved Then

			WindowW = PictureBoxViewer.Width
			WindowH = PictureBoxViewer.Height
			ZoomOriginX = CInt(WindowW / 2)
			ZoomOriginY = CInt(WindowH / 2)
			ZoomX = StartZoomX + CInt(SizeX / 2)
			ZoomY = StartZoomY + CInt(SizeY / 2)

			' The pixel distance from the box centre to the window centre is divided by the
			' current DrawScale, so the offset moves in drawing units.
			OffsetW = OffsetW + CInt((ZoomOriginX - ZoomX) / DrawScale)
			OffsetH = OffsetH + CInt((ZoomOriginY - ZoomY) / DrawScale)

			' Abs lets a drag in any direction work. The smaller ratio is used so the whole box
			' stays visible. For example, a window of 800 by 600 with a box of 200 by 100 gives
			' ratios 4 and 6, so DrawScale is multiplied by 4.
			XScale = Math.Abs(WindowW / SizeX)
			YScale = Math.Abs(WindowH / SizeY)


			If XScale < YScale Then
				DrawScale = DrawScale * XScale
			Else
				DrawScale = DrawScale * YScale
			End If

			Me.ResetOrigin()
		End If
		Me.Zooming = False
		Me.MouseMoved = False
		DrawObject()
	End Sub

	'Picturebox.MouseLeave
	Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave

		' Moving the focus point to the centre makes key or menu zooms after the pointer leaves
		' zoom about the centre, without panning.
		Me.MouseX = PictureBoxViewer.Width / 2
		Me.MouseY = PictureBoxViewer.Height / 2

	End Sub

	'Picturebox.KeyDown
	Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
		' PageUp and PageDown have numeric keypad equivalents. Escape just redraws the scene,
		' which removes any drag rectangle.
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

		' Any key press cancels a drag zoom in progress.
		Zooming = False
	End Sub

	'Pictureboxviewer, User Home key
	'Home button
	Public Sub Home()
		' The stored home offsets are restored, then InitView and ResetOrigin run before the
		' redraw.
		OffsetW = OffsetWHome
		OffsetH = OffsetHHome

		InitView()
		ResetOrigin()
		DrawObject()

		' Focus goes back to the viewer so its KeyDown handler keeps receiving keys.
		Me.PictureBoxViewer.Select()
	End Sub

	'PictureBoxViewer key PageUp
	Public Sub ZoomIn()
		' The offset is shifted first, using the current scale, so the point under the mouse moves
		' to the window centre. For example, WindowW 800, MouseX 500 and DrawScale 2 lower OffsetW
		' by 50. The scale is then raised by 1.25.
		OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
		OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
		DrawScale = DrawScale * 1.25
		ResetOrigin()

		DrawObject()
		Me.PictureBoxViewer.Select()
	End Sub

	'PictureBoxViewer key PageDown
	Public Sub ZoomOut()
		OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
		OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
		' The factor is 0.75 rather than 1 / 1.25, so ZoomIn followed by ZoomOut leaves DrawScale
		' at 0.9375 of its start.
		DrawScale = DrawScale * 0.75
		ResetOrigin()
		DrawObject()

		Me.PictureBoxViewer.Select()
	End Sub

	Public Sub PanUp()
		' A pan moves a quarter of the window in drawing units. For example, WindowH 600 at
		' DrawScale 2 moves 75 units.
		OffsetH = OffsetH + CInt(WindowH / DrawScale * 0.25)
		ResetOrigin()
		DrawObject()

		Me.PictureBoxViewer.Select()
	End Sub

	Public Sub PanDown()
		OffsetH = OffsetH - CInt(WindowH / DrawScale * 0.25)
		ResetOrigin()
		DrawObject()

		Me.PictureBoxViewer.Select()
	End Sub

	Public Sub PanLeft()
		OffsetW = OffsetW + CInt(WindowW / DrawScale * 0.25)
		ResetOrigin()
		DrawObject()

		Me.PictureBoxViewer.Select()
	End Sub

	Public Sub PanRight()
		OffsetW = OffsetW - CInt(WindowW / DrawScale * 0.25)
		ResetOrigin()
		DrawObject()

		Me.PictureBoxViewer.Select()
	End Sub

	Public Sub Center()
		Dim MidW As Integer
		Dim MidH As Integer

		' Unlike ZoomIn and ZoomOut, this uses the viewer's current size and leaves the scale
		' unchanged.
		MidW = PictureBoxViewer.Width / 2
		MidH = PictureBoxViewer.Height / 2
		OffsetW = OffsetW + CInt((MidW - MouseX) / DrawScale)
		OffsetH = OffsetH + CInt((MidH - MouseY) / DrawScale)
		ResetOrigin()
		DrawObject()
	End Sub

	'MenuItemView
	Private Sub MenuItemHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
		' The menu items call the same routines as the keys, so both paths behave the same.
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

	'SearchToolStripMenuItem
	Public Sub GoSearch()


		' Reads the library chosen in ComboBoxLibrary. The first line must be a known header, the
		' second holds tab-separated column names, and each later line is a row. Rows are counted
		' for the progress bar, the file is rewound, and each row is parsed. A row is added to
		' ListView1 only when CompareLCC sets Found for its .Component value.
		Dim LibLen As Long
		Dim LibFile As FileStream
		Dim sr As StreamReader
		Dim ReadLine As String
		Dim LnParse() As String

		Dim LnParseEnum As System.Collections.IEnumerator
		Dim Buffer As String
		Dim I As Integer
		Dim LineCount As Long

		LastLibIndex = ComboBoxLibrary.SelectedIndex
		Found = False
		FatalError = False

		Cursor = Cursors.WaitCursor

		' PFileName is both the displayed item text and the path that is opened.
		PFileName = ComboBoxLibrary.SelectedItem.ToString


		ListView1.Items.Clear()
		ListView1.Columns.Clear()
		ListView1.Sorting = SortOrder.None

		'Read Libfile 
		On Error GoTo OpenError
		' An open failure jumps to OpenError, which reports it and exits without reaching the
		' close calls.
		LibFile = New FileStream(PFileName, FileMode.Open, FileAccess.Read)

		sr = New StreamReader(LibFile)

		'Capture last change date/time
		'to check change in file.
		PFileLastWriteTime = File.GetLastWriteTimeUtc(PFileName)

		On Error GoTo ReadError
		'Get description
		ReadLine = sr.ReadLine

		' Only these two header lines are accepted. Any other header shows a format message and
		' goes straight to cleanup.
		If ReadLine.StartsWith("PrivaRio V3 text Libfile") Or ReadLine.StartsWith("PrivaRio V4 text Libfile") Then

			'Get columns
			ReadLine = sr.ReadLine

			LnParse = ReadLine.Split(ControlChars.Tab)
			LnParseEnum = LnParse.GetEnumerator()

			'Build column header
			On Error GoTo ReadError
			' From here a short row or a failing read goes to ReadError, which closes the file.
			While LnParseEnum.MoveNext()
				Buffer = LnParseEnum.Current.ToString
				Buffer = Buffer.Trim()
				If Not (Buffer = "") Then
					If Buffer.ToUpper.StartsWith(".") Then
						' Columns whose names start with "." get width 0, so they are hidden but
						' still hold values, such as the .Component value used for matching.
						ListView1.Columns.Add(Buffer, 0, HorizontalAlignment.Left)
					ElseIf Buffer.ToUpper = "DESCRIPTION" Then
						ListView1.Columns.Add(Buffer, 380, HorizontalAlignment.Left)
					ElseIf Buffer.ToUpper = "LAND PATTERN" Then
						ListView1.Columns.Add(Buffer, 180, HorizontalAlignment.Left)
					Else
						ListView1.Columns.Add(Buffer, 140, HorizontalAlignment.Left)
					End If
				End If
			End While

			' Determine the rows in file.
			While Not (ReadLine Is Nothing)
				LibLen = LibLen + 1
				ReadLine = sr.ReadLine
			End While


			'If ReadLine is nothing we are at the end of file
			'Read again from the start of the file
			sr.BaseStream.Seek(0, SeekOrigin.Begin)
			ReadLine = sr.ReadLine() 'Description
			ReadLine = sr.ReadLine() 'Columns
			ReadLine = sr.ReadLine() 'First row

			ProgressBar1.Visible = True

			LineCount = 0
			While Not (ReadLine Is Nothing)
				'Count lines read
				LineCount = LineCount + 1
				ProgressBar1.Value = 100 * (LineCount / LibLen)

				LnParse = ReadLine.Split(ControlChars.Tab)
				LnParseEnum = LnParse.GetEnumerator()
				Dim strLnParse As New System.Collections.ArrayList
				While LnParseEnum.MoveNext()
					Buffer = LnParseEnum.Current.ToString
					strLnParse.Add(Buffer)
				End While

				Found = False
				Dim LstV As New ListViewItem

				For I = 0 To ListView1.Columns.Count - 1
					If I = 0 Then
						LstV.Text = strLnParse.Item(I).ToString
					Else
						LstV.SubItems.Add(strLnParse.Item(I).ToString)
					End If

					' Found is reset for each row and tested after CompareLCC, which receives the
					' value through strComponent. Once Found is true, later .Component columns in
					' the row are not checked.
					If Not Found Then
						If ListView1.Columns.Item(I).Text.StartsWith(".Component") Then
							strComponent = strLnParse.Item(I).ToString
							CompareLCC()
						End If
					End If
				Next I

				If Found Then
					ListView1.Items.Add(LstV)
				End If
				' A FatalError ends the whole search at cleanup, keeping the rows added so far.
				If FatalError Then GoTo LinHer

				ReadLine = sr.ReadLine
			End While

		Else
			ModuleMessages.Messages.MessageUnrFileFormat()

		End If

		' A normal finish skips both error handlers and goes to cleanup.
		GoTo LinHer

OpenError:


		ModuleMessages.Messages.MessageErrFileOpen(PFileName)

		ProgressBar1.Visible = False
		Cursor = Cursors.Default
		Exit Sub


ReadError:
		ModuleMessages.Messages.MessageErrFileRead()
		' Clearing the active error lets cleanup run as ordinary code.
		On Error GoTo -1

LinHer:
		sr.Close()
		LibFile.Close()
		' From here failures are ignored, so the remaining UI steps run even when, for example,
		' TopItem is Nothing because no row matched.
		On Error Resume Next
		ProgressBar1.Visible = False
		Cursor = Cursors.Default
		Enableload = True
		If ListView1.Items.Count < 1 Then
			ModuleMessages.Messages.MessageNoMatch()
		End If

		' Switching to ascending sort orders the rows by the first column before the top item is
		' selected.
		ListView1.Sorting = SortOrder.Ascending
		ListView1.TopItem.Selected = True
		ListView1.Select()

	End Sub

End Class
