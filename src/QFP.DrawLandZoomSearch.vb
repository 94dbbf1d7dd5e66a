Imports System.Text.RegularExpressions ' used for finding expressions and values in text strings
Imports System.collections.specialized ' used for case insensitive lists
Imports System.io ' used for file handling
Imports System.Drawing.Drawing2D ' used for setting image quality and smoothing
Imports System.Math ' used for math functions

Partial Public Class QFP
    Inherits System.Windows.Forms.Form

    Private grCourtyard As Color ' Courtyard layer color
    Private grLand As Color ' Land layer color
    Private grGrid As Color ' Grid color

    Private CourtyardIsTop As Boolean
    Private LandIsTop As Boolean
    Private DrawPinNumbers As Boolean

    ' ----- The component being viewed has the following parameters -----
    Private TabPadW As Integer                       ' Tab land X dimension
    Private TabPadH As Integer                       ' Tab land Y dimension
    Private WindowW As Integer                       ' Current (changing) width of view window
    Private WindowH As Integer                       ' Current (changing) height of view window
    Private OriginPad1BH As Integer
    Private OriginPadnBH As Integer
    Private OffsetWHome As Integer
    Private OffsetHHome As Integer
    Private OffsetW As Integer
    Private OffsetH As Integer
    ' ----- dimension layout parameters -----

    ' View library file parameters
    Private Enableload As Boolean                    ' Enables the continued processing of load library
    Private PFileName As String                      ' Library input file name
    Private PFileLastWriteTime As DateTime           ' The time that the file was last written
    Private Value As String                          ' Displays the state of a command button.
    Private strComponent As String                   ' Temporary string used to hold component name to search
    Private Found As Boolean                         ' Flag to indicate found or not found
    Private LastLibIndex As Integer

    ' parameters used for zooming and panning    
    Private MouseMoved As Boolean ' true if the mouse moved 
    Private MouseX As Integer ' the actual X Screen coordinate 
    Private MouseY As Integer ' the actual Y Screen coordinate
    Private StartZoomX As Integer ' X Screen coordinate where the Zoom started
    Private StartZoomY As Integer ' Y Screen coordinate Where the Zoom started
    Private SizeX As Integer ' X + or - distance the rectangle is 
    Private SizeY As Integer ' y + or - distance the rectangle is 


    ' Draw the component Courtyards
    Public Sub DrawCYStd()

        ' Draws the origin cross and the courtyard outline. The V1 and V2 dimensions are added
        ' only when dimensions are on and the courtyard layer is on top. The pen width of 5 is in
        ' drawing units, so the outline thickens as DrawScale grows.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5

        ' Each arm of the origin cross reaches 25 units either side, which is 0.25 mm at 0.01 mm
        ' per unit.
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH) ' draw Origin
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYVW, CYVH)

        ' The dimension routines take their inputs from shared fields, so each field they use must
        ' be set before every call. A field left unset keeps its value from the previous
        ' dimension.
        If DrawDimens = True And CourtyardIsTop = True Then
            ' Draw Vertical line dimensions
            StartW = OriginCYVW + CYVW + 20
            StartH = OriginCYVH
            ' EndWFit equal to StartW makes both measured points share one W, so this dimension
            ' measures CYVH only.
            EndWFit = StartW
            EndHFit = OriginCYVH + CYVH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 1
            TextStr = "V2"
            DrawDimensV()

            ' Draw Horizontal line dimensions
            StartW = OriginCYVW
            StartH = OriginCYVH - 20
            EndWFit = OriginCYVW + CYVW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "V1"
            DrawDimensH()
        End If
    End Sub ' draw the component Courtyards

    ' Draw the component pad lands
    Public Sub DrawCalculatedLand()

        ' Draw the component land pads
        Dim BrushLand As New SolidBrush(grLand)
        Dim BrushText As New SolidBrush(grText)
        ' Draws every pad, then the optional thermal tab and fiducials, then the land dimensions.
        ' Pad locations are multiplied by 100 to give 0.01 mm drawing units. H is subtracted
        ' because screen Y grows downward.
        Dim Pin As Integer ' Pin counter
        Dim w, h As Integer ' Text string width and height

        Dim FontSize As Integer
        ' Pin number text is sized from the pad width, with a floor of 5.
        FontSize = PadX
        If FontSize < 5 Then FontSize = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", FontSize) ' Size of pin number text font

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grLand)

        For Pin = 1 To ModuleQuadCalc.QuadCalc.PinsTotal
            ' Example: a PadLocation of 1.27 puts the pad center 127 units right of the origin.
            StartW = OriginW + (100 * ModuleQuadCalc.QuadCalc.PadLocation(0, Pin)) '     Pad center
            StartH = OriginH - (100 * ModuleQuadCalc.QuadCalc.PadLocation(1, Pin)) '     Pad center
            Pn.Width = PadX
            TextStr = Pin.ToString("0")
            Dim Size As SizeF = Gr.MeasureString(TextStr, TextFont)
            w = Size.Width / 2
            h = Size.Height / 2
            ' Shape "R" draws one thick line. Any other shape draws two PadX circles at the ends,
            ' joined by a line cut short by HalfPadX at each end so it stops at the circle
            ' centers.
            If StrComp(ModuleQuadCalc.QuadCalc.txtPadShape, "R") = 0 Then
                ' Rotation 0 lays the land along W. Any other value lays it along H.
                If ModuleQuadCalc.QuadCalc.PadRotation(Pin) = 0 Then
                    Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
                Else
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY, StartW, StartH + HalfPadY)
                End If
            Else
                If ModuleQuadCalc.QuadCalc.PadRotation(Pin) = 0 Then
                    Gr.FillEllipse(BrushLand, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
                    Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
                    Gr.FillEllipse(BrushLand, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
                Else
                    Gr.FillEllipse(BrushLand, StartW - HalfPadX, StartH - HalfPadY, PadX, PadX)
                    Gr.DrawLine(Pn, StartW, StartH - HalfPadY + HalfPadX, StartW, StartH + HalfPadY - HalfPadX)
                    Gr.FillEllipse(BrushLand, StartW - HalfPadX, StartH + HalfPadY - PadX, PadX, PadX)
                End If
            End If
            If DrawPinNumbers = True And ModuleQuadCalc.QuadCalc.DrawPinNumber(Pin) = True Then
                ' w and h are half the measured text size, so the number is centered on the pad.
                Gr.DrawString(TextStr, TextFont, BrushText, StartW - w, StartH - h) ' Write the pin name text
            End If
        Next

        ' Draw thermal tab
        If ModuleQuadCalc.QuadCalc.ThermalTab = True Then
            ' draw thermal tab
            Gr.FillRectangle(BrushLand, OriginW - HalfTabPadW, OriginH - HalfTabPadH, TabPadW, TabPadH)
            If DrawPinNumbers = True Then
                ' The thermal tab is labelled one past the last pin number.
                TextStr = (ModuleQuadCalc.QuadCalc.PinsTotal + 1).ToString("0")
                Dim Size As SizeF = Gr.MeasureString(TextStr, TextFont)
                w = Size.Width / 2
                h = Size.Height / 2
                Gr.DrawString(TextStr, TextFont, BrushText, OriginW - w, OriginH - h) ' Write the pin name text
            End If
        End If

        ' Draw fiducials?
        If StrComp(ModuleQuadCalc.QuadCalc.HasFiducials, "T") = 0 Then
            ' The fiducials are read from PadLocation entries PadArray and PadArray - 1. Each is a
            ' filled circle 100 units across.
            Pin = ModuleQuadCalc.QuadCalc.PadArray
            ' Draw first fiducial
            StartW = OriginW + (100 * ModuleQuadCalc.QuadCalc.PadLocation(0, Pin)) '     Pad center
            StartH = OriginH - (100 * ModuleQuadCalc.QuadCalc.PadLocation(1, Pin)) '     Pad center
            Gr.FillEllipse(BrushLand, StartW - 50, StartH - 50, 100, 100)
            ' Draw second fiducial
            Pin = Pin - 1
            StartW = OriginW + (100 * ModuleQuadCalc.QuadCalc.PadLocation(0, Pin)) '     Pad center
            StartH = OriginH - (100 * ModuleQuadCalc.QuadCalc.PadLocation(1, Pin)) '     Pad center
            Gr.FillEllipse(BrushLand, StartW - 50, StartH - 50, 100, 100)
        End If

        ' C2 and C1 span the pad rows, E spans one pitch, X1 and Y1 span a single land, and X2 and
        ' Y2 span the tab.
        If DrawDimens = True And LandIsTop = True Then

            StartW = OriginPad1BW - 10
            StartH = OriginPadnBH + HalfPadY
            EndWFit = StartW
            EndHFit = OriginPad1BH + HalfPadY
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW - 60
            Offset = 1
            TextStr = "C2"
            DrawDimensV()

            StartW = OriginPad1AW + HalfPadY
            StartH = OriginPad1AH - 10
            EndWFit = OriginPadnAW + HalfPadY
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            ' With the tab box checked, C1 sits 140 units above the courtyard instead of 80, which
            ' leaves room for the X2 line at 60.
            If CheckBoxTab.Checked = True Then
                AlignTo = OriginCYVH - 140
            Else
                AlignTo = OriginCYVH - 80
            End If
            TextStr = "C1"
            DrawDimensH()

            StartW = OriginPadnBW + HalfPadX - drawPitch
            StartH = OriginPad1BH + PadY + 20
            EndWFit = OriginPadnBW + HalfPadX
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "E"
            DrawDimensH()

            ' StartW lies right of EndWFit here. DrawDimensH swaps the two ends, and EndWExtend
            ' runs 40 units to the left.
            StartW = OriginPad1BW + PadX
            StartH = OriginH + HalfC1 + HalfPadY
            EndWFit = OriginPad1BW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "X1"
            DrawDimensH()

            StartW = OriginPadnBW + PadX + 20
            StartH = OriginH + HalfC1 - HalfPadY
            EndWFit = StartW
            EndHFit = OriginH + HalfC1 + HalfPadY
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 1
            TextStr = "Y1"
            DrawDimensV()

            If CheckBoxTab.Checked = True Then
                ' Draw thermal tab dimensions  

                If HalfTabPadW > 0 And HalfTabPadH > 0 Then

                    StartW = OriginW - HalfTabPadW
                    StartH = OriginH - HalfTabPadH - 20
                    EndWFit = OriginW + HalfTabPadW
                    EndWExtend = OriginCYVW + CYVW + 60
                    EndHFit = StartH
                    AlignTo = OriginCYVH - 60
                    TextStr = "X2"
                    DrawDimensH()

                    StartW = OriginW + HalfTabPadW + 20
                    StartH = OriginH + HalfTabPadH
                    EndWFit = StartW
                    EndHFit = OriginH - HalfTabPadH
                    EndHExtend = EndHFit - 40
                    AlignTo = OriginCYVW + CYVW + 80
                    Offset = 1
                    TextStr = "Y2"
                    DrawDimensV()

                End If

            End If

        End If
        BrushText.Dispose()
        BrushLand.Dispose()
    End Sub ' draw the component pad lands

    Public Sub DrawGrid() ' draws background grid dots.

        ' Undoes the zoom so the dots are placed in screen pixels and stay 1 pixel in size. The
        ' scale is reapplied at the end.
        Gr.ScaleTransform(1 / drawscale, 1 / drawscale) ' set back to standard

        Dim w As Integer = PictureBoxViewer.Width
        Dim h As Integer = PictureBoxViewer.Height
        Dim x As Integer
        Dim y As Integer
        Dim OriginWbp As Integer
        Dim OriginHbp As Integer
        Dim brush As SolidBrush
        brush = New SolidBrush(grGrid)
        Dim DotSize As Integer
        Dim ScaledGridMultiplier As Integer
        ' find squares across view and adjust to a grid that is 2 dots or larger
        ' adjusted to nearest 50		
        OriginWbp = OriginW * drawscale
        OriginHbp = OriginH * drawscale

        ' DotSize is the number of drawing units that 50 pixels cover. The step chosen is the
        ' largest one that does not exceed it, which keeps dots 20 to 50 pixels apart. Example:
        ' DrawScale 0.1 gives DotSize 500, a step of 200, the label "2.00" and dots 20 pixels
        ' apart.
        DotSize = 50 / drawscale
        ' Beyond 2000 units per 50 pixels, no grid is drawn.
        If DotSize > 2000 Then
            Gr.ScaleTransform(drawscale, drawscale) ' set back to standard
            brush.Dispose()
            Exit Sub
        ElseIf DotSize > 1000 Then
            ScaledGridMultiplier = 1000
        ElseIf DotSize > 500 Then
            ScaledGridMultiplier = 500
        ElseIf DotSize > 200 Then
            ScaledGridMultiplier = 200
        ElseIf DotSize > 100 Then
            ScaledGridMultiplier = 100
        Else
            ScaledGridMultiplier = 50
        End If
        ' The label shows the step in mm, since the units are 0.01 mm.
        txtGrid.Text = (ScaledGridMultiplier / 100).ToString("#.00")

        ' From here on the step is in pixels; assigning to an Integer rounds it.
        ScaledGridMultiplier = ScaledGridMultiplier * drawscale
        ' The upper half runs from the origin row upward. Each row goes left from the origin
        ' column, then right from one step past it, so that column is drawn once.
        y = OriginHbp
        While y > 0
            x = OriginWbp
            While x > 0
                gr.FillRectangle(brush, x, y, 1, 1)
                x = x - ScaledGridMultiplier
            End While
            x = OriginWbp + ScaledGridMultiplier
            While x < w
                gr.FillRectangle(brush, x, y, 1, 1)
                x = x + ScaledGridMultiplier
            End While
            y = y - ScaledGridMultiplier
        End While

        ' The lower half starts one step below the origin row, so that row is not drawn twice.
        y = OriginHbp + ScaledGridMultiplier
        While y < h
            x = OriginWbp
            While x > 0
                gr.FillRectangle(brush, x, y, 1, 1)
                x = x - ScaledGridMultiplier
            End While
            x = OriginWbp + ScaledGridMultiplier
            While x < w
                gr.FillRectangle(brush, x, y, 1, 1)
                x = x + ScaledGridMultiplier
            End While
            y = y + ScaledGridMultiplier
        End While
        brush.Dispose()

        Gr.ScaleTransform(drawscale, drawscale) ' set back to standard

    End Sub ' draws background grid dots

    ' draw a horizontal dimension extension object
    Public Sub DrawDimensH() ' draw a horizontal dimension extension object

        ' Draws a horizontal dimension from StartW to EndWFit, with its line at H = AlignTo and
        ' labelled TextStr. It reads StartW, StartH, EndWFit, EndHFit, EndWExtend, AlignTo and
        ' TextStr.
        If DrawDimens = True Then

            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            ' This replaces TextFont, so all pin numbers must be drawn before the first dimension
            ' call.
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48) ' Size of pin number text font
            Dim BrushText As New SolidBrush(grText)

            Dim CenterPointW As Integer 'center Point of the leader lines
            Dim W As Integer
            Dim X As Integer
            Dim EndW As Integer

            Dim CenterPointH As Integer 'center Point of the leader lines
            Dim Y As Integer ' add length for extension lines
            Dim TextPosW As Integer ' text location when the leader lines do not fit

            ' Calculate center point location of the line text
            CenterPointW = StartW
            EndW = EndWFit
            Dim Size As SizeF = Gr.MeasureString(TextStr, TextFont)
            W = Size.width '      width of dimension text
            ' X centers the label on the midpoint. Y is half the text width plus 20, the gap each
            ' leader leaves before the midpoint.
            X = CInt(0.5 * W) - 5 '     1/2 width of dimension text = center point for leader lines
            Y = CInt(0.5 * W) + 20 '    1/2 height of dimension text = center point for leader lines
            ' Centers the text vertically on the dimension line.
            CenterPointH = AlignTo - CInt(Size.Height / 2)

            ' Extension lines are drawn before the swap below, so they follow the caller's order
            ' of ends.
            Call DrawExtensionH()

            TextPosW = EndWExtend + 10

            ' now draw half of the leaders with the text between them
            ' just draw the text when there is not enough room for the leader lines to fit
            If StartW > EndWFit Then
                CenterPointW = EndWFit
                EndW = StartW
                TextPosW = EndWExtend - W - 10
            End If

            ' Leaders with centered text are drawn only when the span exceeds the text width plus
            ' 100. Example: 60-unit-wide text needs a span over 160. Otherwise one line runs from
            ' StartW to EndWExtend, with the text 10 units past its end.
            If (EndW - CenterPointW - (W + 100)) > 0 Then
                Dim CenterPointWHalf As Integer = StartW + CInt(0.5 * (EndWFit - StartW)) '     1/2 the distance
                Gr.DrawLine(Pn, CenterPointW, AlignTo, CenterPointWHalf - Y, AlignTo)
                Gr.DrawLine(Pn, EndW, AlignTo, CenterPointWHalf + Y, AlignTo)
                Gr.DrawString(TextStr, TextFont, BrushText, CenterPointWHalf - X, CenterPointH) ' Write the pin name text
            Else
                Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
                Gr.DrawString(TextStr, TextFont, BrushText, TextPosW, CenterPointH) ' Write the pin name text
            End If
            BrushText.Dispose()

        End If

    End Sub ' draw a horizontal  dimension extension object

    ' Draw a horizontal dimension extension and leader lines
    Public Sub DrawExtensionH() ' draw a horizontal  dimension extension object

        ' Extension lines run from both measured points to 20 units past the dimension line, on
        ' the far side from the points. A 45 degree tick marks each end.
        Dim ExtendLongSide As Integer = 20
        If AlignTo < StartH Then ExtendLongSide = -20

        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + ExtendLongSide)
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + ExtendLongSide)
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10)

    End Sub ' draw a horizontal  dimension extension object

    ''' <summary>
    ''' Vertical counterpart of DrawDimensH, measuring StartH to EndHFit along W = AlignTo. When the
    ''' label does not fit, an L shape is drawn down to EndHExtend with a 40-unit foot. The foot and
    ''' text go right when Offset is non-zero and left when Offset is 0.
    ''' </summary>
    Public Sub DrawDimensV() ' draw a Vertical dimension extension object

        If DrawDimens = True Then

            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48) ' Size of pin number text font
            Dim BrushText As New SolidBrush(grText)

            Dim CenterPointW As Integer 'center Point of the leader lines
            Dim W As Integer
            Dim X As Integer

            Dim CenterPointH As Integer 'center Point of the leader lines
            Dim H As Integer
            Dim Y As Integer ' add length for extension lines
            Dim EndH As Integer ' add length for extension lines

            ' Calculate center point location of the line text
            CenterPointH = StartH
            EndH = EndHFit
            Dim Size As SizeF = Gr.MeasureString(TextStr, TextFont)
            W = Size.Width '      width of dimension text
            X = CInt(0.5 * W) - 5 '     1/2 width of dimension text = center point for leader lines
            H = Size.Height '     Height of Dimension text
            Y = 0.5 * H
            ' CenterPointW here holds half the text height plus 20, the gap around the label; it
            ' is not a W coordinate.
            CenterPointW = 0.5 * H + 20 '    1/2 height of dimension text = center point for leader lines

            Call DrawExtensionV()

            ' Swapped so the fit test below works on a positive span.
            If StartH > EndHFit Then
                CenterPointH = EndHFit
                EndH = StartH
            End If

            ' now draw half of the leaders with the text between them
            ' just draw the text when there is not enough room for the leader lines to fit
            If (EndH - CenterPointH - (H + 100)) > 0 Then
                Dim CenterPointHHalf As Integer = StartH + CInt(0.5 * (EndHFit - StartH)) '     1/2 the distance
                Gr.DrawLine(Pn, AlignTo, CenterPointH, AlignTo, CenterPointHHalf - CenterPointW)
                Gr.DrawLine(Pn, AlignTo, EndH, AlignTo, CenterPointHHalf + CenterPointW)
                Gr.DrawString(TextStr, TextFont, BrushText, AlignTo - X, CenterPointHHalf - Y) ' Write the pin name text
            Else
                If Offset = 0 Then
                    Dim cliptriangle(2) As Point
                    cliptriangle(0) = New Point(AlignTo, StartH)
                    cliptriangle(1) = New Point(AlignTo, EndHExtend)
                    cliptriangle(2) = New Point(AlignTo - 40, EndHExtend)
                    Gr.DrawLines(Pn, cliptriangle)
                    Gr.DrawString(TextStr, TextFont, BrushText, AlignTo - 60 - W, EndHExtend - Y) ' Write the pin name text
                Else
                    Dim cliptriangle(2) As Point
                    cliptriangle(0) = New Point(AlignTo, StartH)
                    cliptriangle(1) = New Point(AlignTo, EndHExtend)
                    cliptriangle(2) = New Point(AlignTo + 40, EndHExtend)
                    Gr.DrawLines(Pn, cliptriangle)
                    Gr.DrawString(TextStr, TextFont, BrushText, AlignTo + 60, EndHExtend - Y) ' Write the pin name text
                End If
            End If
            BrushText.Dispose()

        End If

    End Sub ' draw a Vertical dimension extension object

    ' Draw a vertical dimension extension and leader lines
    Public Sub DrawExtensionV() ' draw a vertical dimension extension object

        ' Extension lines run from both measured points to 20 units past the dimension line, on
        ' the far side from the points. A 45 degree tick marks each end.
        Dim ExtendLongSide As Integer = 20
        If AlignTo < StartW Then ExtendLongSide = -20

        Gr.DrawLine(Pn, StartW, StartH, AlignTo + ExtendLongSide, StartH)
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + ExtendLongSide, EndHFit)
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10)

    End Sub ' draw a Vertical dimension extension object

    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize 'resize window

        ' Re-fits only when the box is larger than 200 by 200 pixels, so minimizing, which shrinks
        ' the box, does not reset the view.
        If Me.PictureBoxViewer.Height > 200 And Me.PictureBoxViewer.Width > 200 And EnableResize = True Then ' screen minimized to cause shrinking.
            Home()
        End If

    End Sub

    ' Initiate zoom and pan
    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown ' capture the mouse depress
        ' The left button starts a zoom rectangle at the press point. A second press during a zoom
        ' keeps the first start point. Any other button cancels the zoom.
        Select Case e.Button ' check which mouse button is pressed
            Case System.Windows.Forms.MouseButtons.Left
                If Zooming = False Then ' if not already zooming
                    Zooming = True ' capture the zoom action
                    MouseMoved = False ' reset the mouse moved to false
                    StartZoomX = e.X ' capture the start X  and Y coordinates
                    StartZoomY = e.Y
                End If
            Case Else
                Zooming = False ' any other mouse button stop the zooming
        End Select
    End Sub

    ' Scale zoom
    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        ' The pointer position is stored even when not zooming, because keyboard zoom and Center
        ' use it.
        MouseX = e.X ' capture the actual X Screen coordinates as it may move before the zoom starts
        MouseY = e.Y ' capture the actual Y Screen coordinates as it may move before the zoom starts
        If Zooming = True Then
            ' If the left button is no longer held, the zoom ends here.
            If Not System.Windows.Forms.Control.MouseButtons = System.Windows.Forms.MouseButtons.Left Then
                Zooming = False ' stop the zoom if the button is released
                MouseMoved = False ' the mouse was not moving
            End If
            ' The full redraw erases the previous rubber band before the new one is drawn.
            Call DrawObject() ' re-draw the object after each movement
            ' The rubber band is drawn in unscaled pixels.
            Gr.ScaleTransform(1 / drawscale, 1 / drawscale) ' set to normal
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(Color.White) ' make the outline line white
            Pn.Width = 1
            SizeX = e.X - StartZoomX ' Diference between the X start and the next x stop
            SizeY = e.Y - StartZoomY ' Diference between the Y start and the next y stop

            ' DrawRectangle is always given positive sizes, so the corner comes from whichever end
            ' is smaller on each axis.
            If SizeX < 0 And SizeY < 0 Then ' dragging  up or to the left 
                Gr.DrawRectangle(Pn, e.X, e.Y, 0 - SizeX, 0 - SizeY)
            ElseIf SizeX < 0 Then ' dragging to the left 
                Gr.DrawRectangle(Pn, e.X, StartZoomY, 0 - SizeX, SizeY)
            ElseIf SizeY < 0 Then ' dragging up
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, 0 - SizeY)
            Else ' dragging to the right/bottom 
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If

            If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then
                MouseMoved = True
            End If

            Gr.ScaleTransform(drawscale, drawscale) ' reset back to zoomed size
            Me.Refresh() ' force a re-paint of the screen
        End If
    End Sub

    'Finish zoom / pan and redraw object
    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        ' Both sizes are divisors below, so they must be non-zero. A click without a drag leaves
        ' the view unchanged but still redraws it.
        If Not SizeX = 0 And Not SizeY = 0 And MouseMoved = True Then
            ' get the current board window size (used for panning)
            WindowW = PictureBoxViewer.Width ' Get the width of the board.
            WindowH = PictureBoxViewer.Height ' Get the height of the board.

            ' calculate the required Pan moves for the new window origin
            Dim F_WindowW As Single = CInt(WindowW / 2) ' get the first half of the window
            Dim F_WindowH As Single = CInt(WindowH / 2) ' get the first half of the window
            Dim F_ZoomOffsetW, F_ZoomOffsetH As Integer
            F_ZoomOffsetW = StartZoomX + CInt(SizeX / 2) ' get the second half of the zoom
            F_ZoomOffsetH = StartZoomY + CInt(SizeY / 2) ' get the second half of the zoom

            ' Recalculate the new window center by panning to the zoom center
            OffsetW = OffsetW + CInt((F_WindowW - F_ZoomOffsetW) / DrawScale)
            OffsetH = OffsetH + CInt((F_WindowH - F_ZoomOffsetH) / DrawScale)

            ' Calculate the zoom scale
            Dim ZoomScaleW As Single = Math.Abs(WindowW / SizeX)
            Dim ZoomScaleH As Single = Math.Abs(WindowH / SizeY)
            ' The smaller ratio is used so the whole selection fits. Example: an 800 by 600 window
            ' with a 200 by 100 drag gives ratios 4 and 6, so the scale is multiplied by 4. Abs
            ' allows drags in any direction.
            If ZoomScaleW < ZoomScaleH Then
                DrawScale = DrawScale * ZoomScaleW
            Else
                DrawScale = DrawScale * ZoomScaleH
            End If

            ' recalculate the new scaled window origin coordinates
            ResetOrigin()
        End If
        ' These are always cleared, and the view is always redrawn, so the rubber band is erased.
        Zooming = False
        MouseMoved = False
        Call DrawObject()
    End Sub

    ' initialize the mouse X and Y coordinates
    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave
        ' After the pointer leaves, keyboard zoom and Center act on the middle of the box.
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub

    'Pan or Zoom using the keyboard
    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        ' Numpad keys and navigation keys map to the same actions.
        Select Case e.KeyCode
            Case Keys.NumPad9 'to Zoom in
                ZoomIn()
            Case Keys.PageUp 'to Zoom in  'KEY0={PGUP}
                ZoomIn()
            Case Keys.NumPad3 'to Zoom out
                ZoomOut()
            Case Keys.PageDown 'to Zoom out  'KEY1={PGDN}
                ZoomOut()
            Case Keys.NumPad4 'to Pan left 'KEY2={LEFT}
                PanLeft()
            Case Keys.NumPad6 'to Pan right  'KEY3={RIGHT}
                PanRight()
            Case Keys.NumPad8 'to Pan Up  'KEY4={UP}
                PanUp()
            Case Keys.NumPad2 'to Pan Dn  'KEY5={DN}
                PanDown()
            Case Keys.NumPad7 'to Fit to Screen  'KEY6={HOME}
                Home()
            Case Keys.Home 'to Fit to Screen  'KEY6={HOME}
                Home()
            Case Keys.NumPad0 'to Center on current location  'KEY7={CENTER}
                Center()
            Case Keys.Insert 'to Center on current location  'KEY7={CENTER}
                Center()
            Case Keys.Escape 'to Redraw the screen  'KEY8={REDRAW}
                Call DrawObject() ' Redraw the  board
                Me.Refresh()
        End Select
        ' Any key ends a drag zoom that is in progress.
        Zooming = False
    End Sub

    'FIT TO SCREEN
    Public Sub Home() ' sets back to standard scale, origin back to home and centers the board
        ' Home offsets are restored before ResetOrigin so the origin is computed from them. Select
        ' returns focus so the key handler keeps receiving keys.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        Call InitView()
        Call ResetOrigin()        ' set screen coordinates
        Call DrawObject() ' Redraw the  board
        PictureBoxViewer.Select()
    End Sub

    ' zoom in by scaling the drawing
    Public Sub ZoomIn() ' increase the display scale by 25%
        ' ZoomIn and ZoomOut are not inverses: 1.25 * 0.75 = 0.9375.
        ' Shifts by the pointer's distance from the window center, using the WindowW and WindowH
        ' fields rather than the current box size.
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale) ' zoom on mouse location
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale) ' zoom on mouse location
        DrawScale = DrawScale * 1.25
        Call ResetOrigin()        ' reset screen coordinates
        Call DrawObject() ' redraw the  board at 125% larger
        PictureBoxViewer.Select()
    End Sub ' Enlarge the board display by 25% by scaling the drawing

    ' zoom out by scaling the drawing
    Public Sub ZoomOut() ' decrease the display scale by 25%
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale) ' zoom on mouse location
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale) ' zoom on mouse location
        DrawScale = DrawScale * 0.75
        Call ResetOrigin()        ' reset screen coordinates
        Call DrawObject() ' redraw the  board 25% smaller
        PictureBoxViewer.Select()
    End Sub ' Reduce the board display by 25% by scaling the drawing

    ' pan up by moving the board origin
    Public Sub PanUp() ' move up current display by 25% of the window
        ' The step is a quarter of the window in drawing units. Example: an 800-pixel window at
        ' DrawScale 0.5 moves 200 units.
        OffsetH = OffsetH + CInt(0.25 * (WindowH / drawscale))
        Call ResetOrigin()        ' reset screen coordinates
        Call DrawObject() ' redraw the  board panned up
        PictureBoxViewer.Select()
    End Sub ' pan up by moving the board origin

    ' pan Down by moving the board origin
    Public Sub PanDown() ' move down current display by 25% of the window
        OffsetH = OffsetH - CInt(0.25 * (WindowH / DrawScale))
        Call ResetOrigin()        ' reset screen coordinates
        Call DrawObject() ' redraw the  board down
        PictureBoxViewer.Select()
    End Sub ' pan down by moving the board origin

    ' pan left by moving the board origin
    Public Sub PanLeft() ' move left current display by 25% of the window
        OffsetW = OffsetW + CInt(0.25 * (WindowW / drawscale))
        Call ResetOrigin()        ' reset screen coordinates
        Call DrawObject() ' redraw the  board panned left
        PictureBoxViewer.Select()
    End Sub ' pan left by moving the board origin

    ' pan right by moving the board origin
    Public Sub PanRight() ' move right current display by 25% of the window
        OffsetW = OffsetW - CInt(0.25 * (WindowW / drawscale))
        Call ResetOrigin()        ' reset screen coordinates
        Call DrawObject() ' redraw the  board panned right
        PictureBoxViewer.Select()
    End Sub ' pan right by moving the board origin

    Public Sub Center() ' Center the print on the current mouse location
        ' These locals hide the WindowW and WindowH fields and hold half the current box size.
        Dim WindowW As Integer = PictureBoxViewer.Width / 2
        Dim WindowH As Integer = PictureBoxViewer.Height / 2
        OffsetW = OffsetW + CInt((WindowW - MouseX) / drawscale)
        OffsetH = OffsetH + CInt((WindowH - MouseY) / drawscale)
        Call ResetOrigin()        ' reset screen coordinates
        Call DrawObject() ' redraw the  board centered
    End Sub

    ' Now code the zooming of the board ----------------------------------------------------
    ' Top menu
    Private Sub MenuItemHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
        Call Home()
    End Sub
    Private Sub MenuItemZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
        Call ZoomIn()
    End Sub
    Private Sub MenuItemZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
        Call ZoomOut()
    End Sub
    Private Sub MenuItemPanUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
        Call PanUp()
    End Sub
    Private Sub MenuItemPanDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
        Call PanDown()
    End Sub
    Private Sub MenuItemPanLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
        Call PanLeft()
    End Sub
    Private Sub MenuItemPanRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
        Call PanRight()
    End Sub

    ' Search for a specific land - when a new one is selected the pattern-----------------------
    Public Sub GoSearch()
        ' Reads the selected library file and builds the list columns from its second line. Only
        ' rows that CompareQFP marks Found are listed. Layout: a format header line, a line of
        ' tab-separated column names, then one tab-separated row per line.
        LastLibIndex = ComboBoxLibrary.SelectedIndex
        ' The component name is in a combo box. Retrieve it and find the current list view index for that it.
        Dim DataIn As String = "" ' The temporary line of text that is read in
        Dim ComponentIndex As Integer


        FatalError = False ' Reset the fatal error flag
        Me.Cursor = Cursors.WaitCursor ' Signal that an action is being taken

        PFileName = ComboBoxLibrary.SelectedItem.ToString


        ' Reset the list view and clear the screen.
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Sorting = SortOrder.None

        ' An open error exits before any reader exists, so that handler does not close anything.
        On Error GoTo FileOpenError
        Dim fs As New FileStream(PFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim sr As New StreamReader(fs)
        PFileLastWriteTime = File.GetLastWriteTimeUtc(PFileName) ' get the last write time for update

        ' Find the ".Category" line
        On Error GoTo ReadError
        DataIn = sr.ReadLine()
        If DataIn.StartsWith("PrivaRio V3 text Libfile") Or DataIn.StartsWith("PrivaRio V4 text Libfile") Then

            ' Read in the list of item names and load them into an array list.
            DataIn = sr.ReadLine()

            Dim items() As String = DataIn.Split(vbTab)
            Dim strString, strValue As String
            Dim ItemEnumerator As IEnumerator = items.GetEnumerator
            ' Read the one line containing list of column heading names
            On Error GoTo ReadError

            ' Errors from here on are routed to ReadError.
            Do While (ItemEnumerator.MoveNext())
                strString = ItemEnumerator.Current.ToString
                strValue = strString.Trim
                ' Blank column names are skipped.
                If strValue <> "" Then
                    ' Columns whose names start with "." get width 0. They are hidden but still
                    ' filled, so .Component stays searchable.
                    If strValue.ToUpper.StartsWith(".") = True Then
                        ListView1.Columns.Add(strValue, 0, HorizontalAlignment.Left)
                    Else
                        If strValue.ToUpper = "DESCRIPTION" Then
                            ListView1.Columns.Add(strValue, 480, HorizontalAlignment.Left)
                        Else
                            If strValue.ToUpper = "LAND PATTERN" Then
                                ListView1.Columns.Add(strValue, 180, HorizontalAlignment.Left)
                            Else
                                ListView1.Columns.Add(strValue, 140, HorizontalAlignment.Left)
                            End If
                        End If
                    End If
                End If
            Loop

            ' Get the number of entries in the input file
            Dim RecordsTotal As Long ' total number of records
            ' Counting starts at the column-name line, so RecordsTotal is one more than the number
            ' of data rows and the bar stays below 100. Example: 50 rows give 51, so the last row
            ' shows 98.
            While Not DataIn Is Nothing
                RecordsTotal = RecordsTotal + 1
                DataIn = sr.ReadLine
            End While
            ' Rewinds and reads past the two header lines; the third ReadLine returns the first
            ' data row.
            sr.BaseStream.Seek(0, SeekOrigin.Begin)

            DataIn = sr.ReadLine
            DataIn = sr.ReadLine
            DataIn = sr.ReadLine
            ' Show the indicator is reading the file
            ProgressBar1.Visible = True
            ' Read in the list of item names and load them into an array list.
            Dim idx As Long = 0
            While Not DataIn Is Nothing

                idx = idx + 1
                ProgressBar1.Value = 100 * (idx / RecordsTotal)

                items = DataIn.Split(vbTab)
                ItemEnumerator = items.GetEnumerator

                Dim buf As New ArrayList

                Do While (ItemEnumerator.MoveNext())
                    strString = ItemEnumerator.Current.ToString()
                    buf.Add(strString)
                Loop

                Found = False
                Dim Itm As New ListViewItem()

                ' Fields are copied one per column; fields past the last column are dropped.
                For ComponentIndex = 0 To ListView1.Columns.Count - 1
                    If ComponentIndex = 0 Then
                        itm.Text = buf.Item(ComponentIndex).ToString
                    Else
                        itm.SubItems.Add(buf.Item(ComponentIndex).ToString)
                    End If
                    ' Once a row matches, its remaining columns are not compared.
                    If Found = False Then
                        If ListView1.Columns(ComponentIndex).Text.StartsWith(".Component") Then

                            ' CompareQFP takes the name through strComponent and reports through
                            ' Found, which is reset for every row.
                            strComponent = buf.Item(ComponentIndex).ToString
                            CompareQFP()
                            If FatalError = True Then GoTo CloseAndFinish
                        End If
                    End If
                Next
                If Found = True Then
                    ListView1.Items.Add(Itm)
                End If
                DataIn = sr.ReadLine()

            End While
        Else
            MsgBox("Unrecognized format", MsgBoxStyle.Exclamation)
        End If
        GoTo CloseAndFinish

FileOpenError:
        MsgBox("Error opening file:" & PFileName & "." & vbCrLf & _
                "File may be in use by another program.", MsgBoxStyle.Exclamation)
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default ' Signal that no more action will be taken
        Exit Sub

ReadError:
        MsgBox("Error reading part file", MsgBoxStyle.Critical)
        Resume CloseAndFinish

CloseAndFinish:
        ' The reader is closed before its stream.
        sr.Close()
        fs.Close()
        ' Lets the remaining steps continue when the list is empty and TopItem is Nothing.
        On Error Resume Next
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default ' Signal taht no more action will be taken
        Enableload = True
        If ListView1.Items.Count < 1 Then
            MsgBox("No siimilar or matching items found.")
        End If

        ' Sorting is off during the load and is applied once at the end.
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()

    End Sub ' Initiate the loading of a part
End Class
