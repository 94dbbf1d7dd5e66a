' Draws a computed land pattern, dimension annotations and a dot grid onto the shared Graphics
' `Gr`, handles mouse and keyboard zoom and pan, and fills a list with matching rows from a
' tab-separated library file. Pads come from `DualCalc.PadLocation`, multiplied by 100 and offset
' from the origin fields. `DrawDimensH` and `DrawDimensV` take no arguments and read their inputs
' from form fields such as `StartW`, `StartH`, `EndWFit`, `EndHFit`, `AlignTo`, `TextStr` and
' `Offset`, so every caller must set those fields first. Every view change follows the same order:
' adjust `OffsetW`/`OffsetH` and `DrawScale`, then call `ResetOrigin`, then `DrawObject`.
' `GoSearch` reads the file's header line into columns and hands each row's component value to
' `CompareSOT23`, listing the row only when `Found` is true afterwards.
Option Strict Off
Option Explicit On
Imports ELMEDEX.ModuleDualCalc.DualCalc
Imports ELMEDEX.ModuleMessages.Messages

Partial Public Class SOT23
	Inherits System.Windows.Forms.Form
#Region "Code Common to all Footprints"

#End Region
#Region "Land Pattern Calculation and Drawing Code"
	''' <summary>
	''' Draws each pad at its computed centre with an optional pin number, then, when dimensions are
	''' on and `LandIsTop` is set, loads the shared dimension fields and calls
	''' `DrawDimensH`/`DrawDimensV` for C, E, X and Y.
	''' </summary>
	Public Sub DrawCalculatedLand()
	
	    Dim i As Integer
        Dim j As Integer, k As Integer
        Dim objSize As SizeF
	
		Br = New SolidBrush(grLand)
		Pn = New Pen(grLand)
	
	    ' Get Pad Diameter to calculate text size
        i = PadX
		' Keeps the font size at least 5. For example, a `PadX` of 3 still gives size 5.
		If i < 5 Then i = 5
		TextFont = New Font("System", i, FontStyle.Regular)
	
		' Do for Number or Pins
		For Pin As Integer = 1 To DualCalc.Pins
		' Calculate pad center for pin
			StartW = OriginW + CInt(100 * DualCalc.PadLocation(0, Pin))
			' Y is subtracted because screen H grows downward. For example, `OriginH` 1000 and a
			' pad Y of 0.95 give `StartH` 905.
			StartH = OriginH - CInt(100 * DualCalc.PadLocation(1, Pin))

            ' Draw pads
            Pn.Width = PadX

            ' Draw Pin Number
            TextStr = Pin.ToString("0")
            ' `k` and `j` are half the text width and height, used to centre the pin number on the
            ' pad centre.
            objSize = Gr.MeasureString(TextStr, TextFont)
            k = CInt(CSng(objSize.Width / 2))
            j = CInt(CSng(objSize.Height / 2))

            ' With the pen width set to `PadX`, shape "R" is one thick line `PadY` long, which
            ' gives a rectangle. Any other shape is two `PadX` circles at the ends joined by a
            ' line inset by `HalfPadX`, which gives a rounded pad.
            Select Case DualCalc.txtPadShape
                Case "R"
                    Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
                Case Else
                    Gr.FillEllipse(Br, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
                    Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
                    Gr.FillEllipse(Br, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
            End Select
            ' Needs both the global `DrawPinNumbers` flag and the per-pin `DrawPinNumber(Pin)`
            ' flag to be true.
            If (DrawPinNumbers And DualCalc.DrawPinNumber(Pin)) Then Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - k, StartH - j)
		Next
	
		If (DrawDimens And LandIsTop) Then
			' Below 4 pins, E and X are placed against `OriginH`. Otherwise they are placed from
			' `OriginPad1H` using `drawPitch`.
			If PinCount < 4 Then
			' Draw Dimensions to Pad 1 '
            StartW = OriginW - HalfC
            ' C is drawn 20 above pad 1, with its dimension line at `OriginCYVH` - 60.
            StartH = OriginPad1H - 20
            EndWFit = OriginW + HalfC
            EndWExtend = EndWFit + 40

			EndHFit = OriginH - HalfPadX - 20
			AlignTo = OriginCYVH - 60
	
			TextStr = "C"
			DrawDimensH()
	
            StartW = OriginW + HalfC - HalfPadY - 20
            StartH = OriginH
            EndWFit = OriginW - HalfC - HalfPadY - 20
            EndHFit = OriginPad1H + HalfPadX
			EndHExtend = EndHFit - 40
			AlignTo = OriginCYVW - 60
			' `Offset` 0 makes `DrawDimensV`, when the text does not fit, bend its leader and text
			' to the left. `Offset` 1 bends them to the right.
			Offset = 0
			TextStr = "E"
			DrawDimensV()
	
            StartW = OriginW + HalfC + HalfPadY + 10
            StartH = OriginH - HalfPadX
            EndWFit = StartW
            EndHFit = StartH + PadX
			EndHExtend = EndHFit + 40
			AlignTo = OriginCYVW + CYV1 + 60
			Offset = 1
			TextStr = "X"
			DrawDimensV()
		Else
		' Draw Dimensions to PAD 1
        StartW = OriginW - HalfC
        StartH = OriginPad1H - 20
        EndWFit = OriginW + HalfC
        EndWExtend = EndWFit + 40
        ' `EndHFit` equals `StartH` here, so both C extension lines start at the same height.
        EndHFit = CInt(StartH)
        AlignTo = OriginCYVH - 60
        TextStr = "C"
        DrawDimensH()

		StartW = OriginW - HalfC - HalfPadY - 20
		' E spans from pad 1's lower edge down one `drawPitch`.
		StartH = OriginPad1H + HalfPadX + drawPitch
		EndWFit = StartW
		EndHFit = OriginPad1H + HalfPadX
		EndHExtend = EndHFit - 40
		AlignTo = OriginCYVW - 60
		Offset = 0
		TextStr = "E"
		DrawDimensV()
	
		StartW = OriginW + HalfC + HalfPadY + 10
		' X is measured at the last pad of the column. For example, `PinCount2` 3 and `drawPitch`
		' 95 put it 190 below pad 1.
		StartH = OriginPad1H + drawPitch * (PinCount2 - 1)
		EndWFit = StartW
		EndHFit = StartH + PadX
		EndHExtend = EndHFit + 40
		AlignTo = OriginCYVW + CYV1 + 60
		Offset = 1
		TextStr = "X"
		DrawDimensV()
	End If
	
		'	Draw Dimension Y
        StartW = OriginPad1W + PadY
        ' Y spans `PadY` from `OriginPad1W` and sits 10 below the lower edge of the last pad.
        StartH = OriginPad1H + drawPitch * (PinCount2 - 1) + HalfPadX + 10
		EndWFit = OriginPad1W
        EndWExtend = EndWFit - 40
		EndHFit = CInt(StartH)
		AlignTo = OriginCYVH + CYV2 + 60
		TextStr = "Y"
		DrawDimensH()
	
		' Resets the pen to width 5 and the font to size 48, the text style the dimension methods
		' also use; the pad loop had set them to `PadX`-based sizes.
		Pn = New Pen(grText)
		Pn.Width = 5
		TextFont = New Font("System", 48, FontStyle.Regular)
	End If
	End Sub
	
	''' <summary>
	''' Draws one-pixel dots outward from the origin in all four directions, so that a dot always
	''' falls on the origin.
	''' </summary>
	Public Sub DrawGrid()

        ' Undoes the view scale so grid dots are one device pixel each. The matching
        ' ScaleTransform at the end, and the one before the early Exit Sub, must stay paired with
        ' this one.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
	
        ' `StartH` and `StartW` are locals with the same names as the shared dimension fields, so
        ' the grid loops leave the form's values untouched.
        Dim GridSize As Integer, ScaleW As Integer, ScaleH As Integer
        Dim SizeX As Integer, StartH As Integer, StartW As Integer
        Dim Grid As Integer, Center As Integer
        Dim Br As SolidBrush

        SizeX = PictureBoxViewer.Width
        ScaleH = PictureBoxViewer.Height
        ' `ScaleW`/`StartH` are the origin converted to device pixels, because the scale is undone
        ' above.
        ScaleW = CInt(OriginW * DrawScale)
        StartH = CInt(OriginH * DrawScale)
		Br = New SolidBrush(grGrid)

		
        ' `GridSize` is 50 device pixels expressed in drawing units. For example, `DrawScale` 0.2
        ' gives 250, which picks `Grid` 200, shown as "2.00", and then 200 × 0.2 = 40 pixels
        ' between dots.
        GridSize = CInt(50 / DrawScale)
        ' No grid is drawn beyond 2000 units, but the scale still has to be restored before
        ' leaving.
        If GridSize > 2000 Then
            Gr.ScaleTransform(DrawScale, DrawScale)
            Exit Sub
        ElseIf GridSize > 1000 Then
            Grid = 1000
        ElseIf GridSize > 500 Then
            Grid = 500
        ElseIf GridSize > 200 Then
            Grid = 200
        ElseIf GridSize > 100 Then
            Grid = 100
        Else
            Grid = 50
        End If

        ' Dividing by 100 shows the spacing in `PadLocation` units, since pads are drawn at 100
        ' drawing units per unit.
        Me.txtGrid.Text = (Grid / 100).ToString("#.00")
        Grid = CInt(Grid * DrawScale)

		' Rows from the origin upward, with dots from the origin column leftward and then from one
		' step right of it, so the origin column is drawn once.
		For Center = StartH To 1 Step -Grid
			For StartW = ScaleW To 1 Step -Grid
				Gr.FillRectangle(Br, StartW, Center, 1, 1)
	
			Next StartW
            For StartW = (ScaleW + Grid) To SizeX - 1 Step Grid
               Gr.FillRectangle(Br, StartW, Center, 1, 1)
	
			Next StartW
		Next Center
	
		' Rows below the origin start one step down, because the origin row was already drawn by
		' the first loop.
		For Center = (StartH + Grid) To ScaleH - 1 Step Grid
			For StartW = ScaleW To 1 Step -Grid
				Gr.FillRectangle(Br, StartW, Center, 1, 1)
	
			Next StartW
            For StartW = (ScaleW + Grid) To SizeX - 1 Step Grid
               Gr.FillRectangle(Br, StartW, Center, 1, 1)
	
			Next StartW
		Next Center
	
        Gr.ScaleTransform(DrawScale, DrawScale)
	End Sub
	
	Public Sub DrawDimensH()
	
		'	Draws a horizontal dimension'
        'TextStr = String that contains the text for the dimension
        'StartW, StartH = Start point of extension line
        'EndWFit = x location of termination of extension line if dimnesion fits between extension lines
        'EndWExtend = x location of termination of extension line if dimnesion needs to be extended outside the line
        'AlignTo = Horizonntal height of dimension
	
        Dim DimensStart As Integer, DimensEnd As Integer
        Dim ExtStart As Integer, ExtEnd As Integer
        Dim TextLen As Integer, TextH As Integer, TextV As Integer, SpaceAvail As Integer, End3 As Integer


		' Returns before drawing anything whenever `DrawDimens` is off.
		If DrawDimens = False Then Exit Sub
	
		Pn = New Pen(grText)
		Pn.Width = 5
	TextFont = New Font("System", 48, FontStyle.Regular)
	
		DimensStart = CInt(StartW)
		DimensEnd = EndWFit
	
        With Gr.MeasureString(TextStr, TextFont)
            TextLen = CInt(.Width)
            ' `TextH` centres the text on the midpoint, and `ExtStart` leaves a 20-unit gap on
            ' each side. For example, a text width of 40 gives `TextH` 15 and `ExtStart` 40.
            TextH = CInt(0.5 * TextLen) - 5
            ExtStart = CInt(0.5 * TextLen) + 20
            TextV = AlignTo - CInt(.Height / 2)
        End With
	
		DrawExtensionH()
	
		' When the text does not fit, it goes 10 past `EndWExtend`. When the dimension runs
		' leftward, it goes its own width plus 10 before `EndWExtend` instead.
		End3 = EndWExtend + 10
	
		' Orders the span so `DimensStart` is the smaller W, which keeps `SpaceAvail` positive
		' when there is room.
		If StartW > EndWFit Then
            DimensStart = EndWFit
            DimensEnd = CInt(StartW)
			End3 = EndWExtend - TextLen - 10
        End If

		' End of extension lines on the same side so we draw the dimension line '
        SpaceAvail = DimensEnd - DimensStart - (TextLen + 100)
		If SpaceAvail > 0 Then
            ' `ExtEnd` is the midpoint between `StartW` and `EndWFit` whichever is larger, and the
            ' two line pieces stop `ExtStart` either side of it.
            ExtEnd = CInt(StartW + CInt(0.5 * (EndWFit - StartW)))
			Gr.DrawLine(Pn, DimensStart, AlignTo, ExtEnd - ExtStart, AlignTo)
			Gr.DrawLine(Pn, DimensEnd, AlignTo, ExtEnd + ExtStart, AlignTo)
			Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), ExtEnd - TextH, TextV)
		Else
			' Draw dimension line and text to the right of the extension lines'
            Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), End3, TextV)
        End If
		
	End Sub
	
	''' <summary>
	''' Draws both extension lines to 20 past the dimension line and a 45° tick at each crossing.
	''' `Up` turns negative when the dimension line is above the start point, so the overshoot still
	''' goes past it.
	''' </summary>
	Public Sub DrawExtensionH()
	
        Dim Up As Integer
		
		Up = 20
        If AlignTo < StartH Then Up = Up * -1
		
		Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + Up)
		Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + Up)
		Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
		Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)
		
    End Sub

    ''' <summary>
    ''' Vertical counterpart of `DrawDimensH`. It fits the text height rather than its width between
    ''' the extension lines, and otherwise draws a leader with a 40-unit horizontal jog.
    ''' </summary>
    Public Sub DrawDimensV()

        '	Draws a vertical dimension'
        'TextStr = String that contains the text for the dimension
        'StartW, StartH = Start point of extension line
        'EndHFit = y location of termination of extension line if dimnesion fits between extension lines
        'EndHExtend = y location of termination of extension line if dimnesion needs to be extended outside the line
        'AlignTo = The W location where dimension will be drawn

        Dim DimensStart As Integer, DimensEnd As Integer
        Dim ExtStart As Integer, ExtEnd As Integer, Middle As Integer
        Dim TextLen As Integer, TextH As Integer, TextV As Integer, TextW As Integer
        Dim SpaceAvail As Integer


        If DrawDimens = False Then Exit Sub

        Pn = New Pen(grText)
        Pn.Width = 5
        TextFont = New Font("System", 48, FontStyle.Regular)

        DimensStart = CInt(StartH)
        DimensEnd = EndHFit

        With Gr.MeasureString(TextStr, TextFont)
            TextLen = CInt(.Width)
            TextW = CInt(0.5 * TextLen) - 5
            TextV = CInt(.Height)
            ' `ExtEnd` is half the text height, used to centre the text vertically on `Middle` or
            ' on the jog.
            ExtEnd = CInt(0.5 * TextV)
            ExtStart = CInt(0.5 * TextV) + 20
        End With

        DrawExtensionV()
        'End of extension lines on the same side so we draw the dimension line 
        If StartH > EndHFit Then
            DimensStart = EndHFit
            DimensEnd = CInt(StartH)
        End If

        ' For example, a span of 250 with text height 60 leaves 90, so the text goes between the
        ' line pieces.
        SpaceAvail = DimensEnd - DimensStart - (TextV + 100)
        If SpaceAvail > 0 Then

            Middle = CInt(StartH + CInt(0.5 * (EndHFit - StartH)))
		Gr.DrawLine(Pn, AlignTo, DimensStart, AlignTo, Middle - ExtStart)
		Gr.DrawLine(Pn, AlignTo, DimensEnd, AlignTo, Middle + ExtStart)
		Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - TextW, Middle - ExtEnd)
        Else
            ' Three points: from `StartH` down or up to `EndHExtend`, then 40 sideways in the
            ' direction `Offset` selects.
            Dim Arrow1() As Point = New Point(2) {}
            If Offset = 0 Then
                Arrow1(0) = New Point(AlignTo, CInt(StartH))
                Arrow1(1) = New Point(AlignTo, EndHExtend)
                Arrow1(2) = New Point(AlignTo - 40, EndHExtend)
                Gr.DrawLines(Pn, Arrow1)
                ' The text ends 20 beyond the 40-unit jog, on its left side.
                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - 60 - TextLen, EndHExtend - ExtEnd)
            Else
                Arrow1(0) = New Point(AlignTo, CInt(StartH))
                Arrow1(1) = New Point(AlignTo, EndHExtend)
                Arrow1(2) = New Point(AlignTo + 40, EndHExtend)

                Gr.DrawLines(Pn, Arrow1)
                Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo + 60, EndHExtend - ExtEnd)

            End If
        End If


    End Sub

    ''' <summary>
    ''' Horizontal counterpart of `DrawExtensionH`: lines run from both start points to 20 past
    ''' `AlignTo`, with ticks at `StartH` and `EndHFit`.
    ''' </summary>
    Public Sub DrawExtensionV()

        Dim Up As Integer

        Up = 20
        If AlignTo < StartW Then Up = Up * -1

        Gr.DrawLine(Pn, StartW, StartH, AlignTo + Up, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + Up, EndHFit)
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)

    End Sub
#End Region
#Region "Code to Manipulate the Display"
        Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

            ' Only resets the view when the viewer is over 200 pixels in both directions and
            ' `EnableResize` is set.
            If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
                Home()
            End If

        End Sub	
        ''' <summary>
        ''' A left press records the drag's start corner once per drag. Any other button cancels a
        ''' drag in progress.
        ''' </summary>
        Public Sub InitZoom(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown
            'Start the Zoom
            If e.Button = MouseButtons.Left Then
                If (Zooming = False) Then
                    Zooming = True
                    MouseMoved = False
                    StartZoomX = e.X
                    StartZoomY = e.Y
                End If
            Else
                Zooming = False
            End If
        End Sub

        Public Sub ScaleZoom(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
            'draw a zoom rectangle while moving

            MouseX = e.X
            MouseY = e.Y

            If Zooming = False Then Exit Sub

            ' Releasing the left button outside the mouse-up event ends the drag here.
            If Control.MouseButtons <> MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If

            ' Redraws the object first so the previous rubber band disappears, then draws the new
            ' one in device pixels.
            DrawObject()

            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

            Pn = New Pen(Color.White)
            Pn.Width = 1

            ' `SizeX`/`SizeY` are shared fields that `FinishZoom` reads afterwards.
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY

            ' Passes the top-left corner and a positive width and height, whichever way the drag
            ' went.
            If SizeX < 0 And SizeY < 0 Then
                Gr.DrawRectangle(Pn, e.X, e.Y, 0 - SizeX, 0 - SizeY)
            ElseIf SizeX < 0 Then
                'X Negative
                Gr.DrawRectangle(Pn, e.X, StartZoomY, 0 - SizeX, SizeY)

            ElseIf SizeY < 0 Then
                'Y negative
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, 0 - SizeY)
            Else
                'XY both none negative
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)

            End If

            ' The zoom is armed only after the drag exceeds 10 pixels in both directions, so a
            ' plain click does not zoom.
            If Math.Abs(SizeX) > 10 And Math.Abs(SizeY) > 10 Then MouseMoved = True

            Gr.ScaleTransform(DrawScale, DrawScale)
            Me.Refresh()

        End Sub

        Public Sub FinishZoom(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
            'End the zoom'

            If Not (SizeX = 0) And Not (SizeY = 0) And MouseMoved Then

                Dim CenterX As Integer, CenterY As Integer
                Dim NewX As Integer, NewY As Integer
                Dim DrawScaleW As Single, DrawScaleH As Single

                WindowW = PictureBoxViewer.Width
                WindowH = PictureBoxViewer.Height

                CenterX = CInt(0.5 * WindowW)
                CenterY = CInt(0.5 * WindowH)

                NewX = StartZoomX + CInt(SizeX / 2)
                NewY = StartZoomY + CInt(SizeY / 2)

                ' The shift uses the old scale, the one the rectangle was drawn in. For example, a
                ' rectangle centred at (200,150) in an 800×600 window shifts the offset by
                ' (200,150) / `DrawScale`.
                OffsetW = OffsetW + CInt((CenterX - NewX) / DrawScale)
                OffsetH = OffsetH + CInt((CenterY - NewY) / DrawScale)

                DrawScaleW = Math.Abs(WindowW / SizeX)
                DrawScaleH = Math.Abs(WindowH / SizeY)

                ' Takes the smaller ratio so the whole rectangle fits. For example, 200×100 in
                ' 800×600 gives ratios 4 and 6, so the scale is multiplied by 4.
                If DrawScaleW < DrawScaleH Then
                    DrawScale = DrawScale * DrawScaleW
                Else
                    DrawScale = DrawScale * DrawScaleH
                End If
                ResetOrigin()
            End If
            Zooming = False
            MouseMoved = False
            DrawObject()

        End Sub

        Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
            ' Puts the stored pointer in the viewer's middle, so keyboard zoom and centre act
            ' around the middle when the pointer is outside.
            MouseX = CInt(PictureBoxViewer.Width / 2)
            MouseY = CInt(PictureBoxViewer.Height / 2)

        End Sub

        Public Sub ViewPicture(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles PictureBoxViewer.KeyDown

            ' Each action has a navigation key and a numeric keypad key. Escape redraws to clear a
            ' rubber band, and any key cancels a drag.
            If (e.KeyCode = Keys.PageUp) Then ZoomIn()
            If (e.KeyCode = Keys.NumPad9) Then ZoomIn()

            If (e.KeyCode = Keys.PageDown) Then ZoomOut()
            If (e.KeyCode = Keys.NumPad3) Then ZoomOut()

            If (e.KeyCode = Keys.NumPad4) Then PanLeft()
            If (e.KeyCode = Keys.NumPad6) Then PanRight()

            If (e.KeyCode = Keys.NumPad8) Then PanUp()
            If (e.KeyCode = Keys.NumPad2) Then PanDown()

            If (e.KeyCode = Keys.Home) Then Home()
            If (e.KeyCode = Keys.NumPad7) Then Home()

            If (e.KeyCode = Keys.Insert) Then Center()
            If (e.KeyCode = Keys.NumPad0) Then Center()

            If (e.KeyCode = Keys.Escape) Then
                DrawObject()
                Me.Refresh()
            End If
            Zooming = False
        End Sub

        Public Sub Home()
            OffsetW = OffsetWHome
            OffsetH = OffsetHHome
            InitView()
            ResetOrigin()
            DrawObject()
            ' Gives the viewer focus so its `KeyDown` handler keeps receiving keys.
            PictureBoxViewer.Select()

        End Sub

        Public Sub ZoomIn()
            ' First moves the pointer's point toward the window centre, then scales. For example,
            ' a width of 800, `MouseX` 600 and scale 2 give `OffsetW` - 100.
            OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
            OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
            DrawScale = DrawScale * 1.25F

            ResetOrigin()
            DrawObject()
            PictureBoxViewer.Select()
        End Sub

        Public Sub ZoomOut()
            OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
            OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
            ' 0.75 does not undo 1.25, so zooming in then out leaves the scale at 0.9375 of its
            ' start.
            DrawScale = DrawScale * 0.75F

            ResetOrigin()
            DrawObject()
            PictureBoxViewer.Select()
        End Sub

        Public Sub PanUp()
            ' Each pan moves a quarter of the window in drawing units. For example, `WindowH` 600
            ' at scale 2 moves 75.
            OffsetH = OffsetH + CInt(0.25 * (WindowH / DrawScale))
            ResetOrigin()
            DrawObject()
            PictureBoxViewer.Select()
        End Sub

        Public Sub PanDown()
            OffsetH = OffsetH - CInt(0.25 * (WindowH / DrawScale))
            ResetOrigin()
            DrawObject()
            PictureBoxViewer.Select()
        End Sub

        Public Sub PanLeft()
            OffsetW = OffsetW + CInt(0.25 * (WindowW / DrawScale))
            ResetOrigin()
            DrawObject()
            PictureBoxViewer.Select()
        End Sub

        Public Sub PanRight()
            OffsetW = OffsetW - CInt(0.25 * (WindowW / DrawScale))
            ResetOrigin()
            DrawObject()
            PictureBoxViewer.Select()
        End Sub

        Public Sub Center()
            Dim CenterX As Integer, CenterY As Integer

            CenterX = CInt(PictureBoxViewer.Width / 2)
            CenterY = CInt(PictureBoxViewer.Height / 2)

            ' Same recentring as `ZoomIn`, without a scale change, measured from the viewer's
            ' current size.
            OffsetW = OffsetW + CInt((CenterX - MouseX) / DrawScale)
            OffsetH = OffsetH + CInt((CenterY - MouseY) / DrawScale)

            ResetOrigin()
            DrawObject()

        End Sub

        Private Sub MenuItemHome_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles MenuItemHome.Click
            ' The menu items call the same view methods as the keys.
            Home()
        End Sub

        Private Sub MenuItemZoomIn_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
            ZoomIn()
        End Sub

        Private Sub MenuItemZoomOut_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
            ZoomOut()
        End Sub

        Private Sub MenuItemPanUp_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
            PanUp()
        End Sub

        Private Sub MenuItemPanDown_Click(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
            PanDown()
        End Sub

        Private Sub MenuItemPanLeft_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
            PanLeft()
        End Sub

        Private Sub MenuItemPanRight_Click(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
            PanRight()
        End Sub
#End Region
#Region "Code to Find and disply Footprints in the selected library"
	
''' <summary>
''' Rebuilds the list from the selected library file. The first line must match one of two header
''' strings, the second line gives the column names, and each later line is one tab-separated row.
''' </summary>
Public Sub GoSearch()
    LastLibIndex = ComboBoxLibrary.SelectedIndex
    FatalError = False
	
        Me.Cursor = Cursors.WaitCursor
        PFileName = ComboBoxLibrary.SelectedItem.ToString

		ListView1.Items.Clear()
		ListView1.Columns.Clear()
		ListView1.Sorting = SortOrder.None

        ' Errors while opening go to `FileError`, which reports the error and leaves without
        ' reaching the close calls.
        On Error GoTo FileError
        Dim ProgFS As New System.IO.FileStream(PFileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim ProgReader As New System.IO.StreamReader(ProgFS)

		PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)
        Dim InLine As String

		' Read errors show a message, then resume at `ReadComplete` so the cleanup still runs.
		On Error GoTo FileReadError
		InLine = ProgReader.ReadLine
		If (InLine.StartsWith("PrivaRio V3 text Libfile") Or _
                                InLine.StartsWith("PrivaRio V4 text Libfile")) Then

            InLine = ProgReader.ReadLine
			Dim Words() As String = (InLine.Split(New Char() {CType(vbTab, Char)}))
			Dim val As Object
			' From here on, errors are routed to FileReadError.
			On Error GoTo FileReadError
	
			For Each val In Words
				Dim part As String = val.ToString
				part = part.Trim
                If (part = "") Then
                Else
                    ' Names beginning with "." get zero width, so they are kept as hidden data
                    ' columns. Description is 360 wide and the rest 140.
                    If part.ToUpper.StartsWith(".") Then
                        ' Add Column Header for Data Items
                        ListView1.Columns.Add(part, 0, HorizontalAlignment.Left)
                    Else
                        If (part.ToUpper = "DESCRIPTION") Then
                            ListView1.Columns.Add(part, 360, HorizontalAlignment.Left)
                        Else
                            ListView1.Columns.Add(part, 140, HorizontalAlignment.Left)
                        End If
                    End If
                End If
			Next
            'Find out the number of footprints in the library, for the progress bar'
			Dim LineCount As Long
			' Counting starts on the column-name line, so `LineCount` is the number of data rows
			' plus one. For example, 4 rows give 5, and the bar tops out at 80.
			While Not (InLine Is Nothing)
				LineCount = LineCount + 1
				InLine = ProgReader.ReadLine
			End While
			' Rewinds and reads three lines: the two header lines are passed over and `InLine`
			' ends on the first data row.
			ProgReader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
			InLine = ProgReader.ReadLine
			InLine = ProgReader.ReadLine
			InLine = ProgReader.ReadLine
            ProgressBar1.Visible = True
            Dim lineNumber As Long = 0

            While Not (InLine Is Nothing)
                lineNumber += 1
                ProgressBar1.Value() = CInt(100 * (lineNumber / LineCount))
                Words = (InLine.Split(New Char() {CType(vbTab, Char)}))
                Dim Fields As New ArrayList
                For Each val In Words
                    Dim part As String = val.ToString
                    Fields.Add(part)
                Next val
				Found = False
                Dim lItem As New ListViewItem
                ' Reads one field per column. A row with fewer fields than columns raises an
                ' error, which ends the read through `FileReadError`.
                For Counter As Integer = 0 To ListView1.Columns.Count - 1
                    If Counter = 0 Then
                        lItem.Text = Fields(Counter).ToString
                    Else
                        lItem.SubItems.Add(Fields(Counter).ToString)
                    End If
                    ' `Found` is cleared per row and checked after `CompareSOT23` runs on a
                    ' ".Component" value. Later component columns are skipped once a match is
                    ' found.
                    If Not Found Then
                        If ListView1.Columns(Counter).Text.StartsWith(".Component") Then
                            strComponent = Fields(Counter).ToString
                            CompareSOT23()
                        End If
                    End If
                Next Counter
                If Found Then ListView1.Items.Add(lItem)

                InLine = ProgReader.ReadLine
            End While
        Else
            MessageUnrFileFormat()
        End If
        ' The normal path jumps over the error handlers.
        GoTo ReadComplete
FileError:
        MessageErrFileOpen(PFileName)
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        Exit Sub
FileReadError:
        MsgBox("Error reading part file", MsgBoxStyle.Critical)
        Resume ReadComplete
ReadComplete:
        ProgReader.Close()
        ProgFS.Close()
        ' From here errors are ignored. With no items, `TopItem` is `Nothing`, and the select step
        ' is skipped rather than raising.
        On Error Resume Next
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        Enableload = True
        If ListView1.Items.Count < 1 Then
            MessageNoMatch()
        End If
        ' Sorting stays off while rows are added and is set to ascending only here, which orders
        ' the list by first-column text.
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()

    End Sub
#End Region
End Class
