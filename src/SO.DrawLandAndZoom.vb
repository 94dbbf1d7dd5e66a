' Renders a footprint preview for a small-outline part onto the shared Graphics object: the
' silkscreen outline with polarity marks, the courtyard rectangle, the calculated land pads with
' an optional thermal tab, a dot grid, and labelled dimension lines. Coordinates are drawing
' units, 100 per unit of the part's location values, measured from OriginW/OriginH with the
' vertical axis flipped so positive locations go up the screen. Each dimension is drawn by filling
' shared globals (StartW, StartH, EndWFit, EndHFit, EndWExtend or EndHExtend, AlignTo, Offset,
' TextStr) and then calling DrawDimensH or DrawDimensV, which read them and draw extension lines
' through DrawExtensionH or DrawExtensionV. Every global a call reads must be assigned before that
' call, or it will use whatever value the previous dimension left behind. Resizing the form
' redraws through Home, and a left mouse-down on the viewer records a zoom anchor.
Imports ELMEDEX.ModuleDualCalc.DualCalc
Partial Public Class SO

    Inherits System.Windows.Forms.Form

#Region " Drawing Functions for SO"


#Region " Dimension/Drawing/Land Drawing Globals "

  ''' <summary>
  ''' Layer colours; grDot fills the post-assembly dot and, in the generic outline branch, the
  ''' polarity dot or triangle as well.
  ''' </summary>
  Dim grSilk As Color
  Dim grDot As Color
  Dim grCourtyard As Color
  Dim grLand As Color
  Dim grGrid As Color
  ''' <summary>
  ''' These three flags gate the dimensions of their layer, so silk, courtyard and land dimensions
  ''' are drawn only when both DrawDimens and the matching flag are set.
  ''' </summary>
  Dim SilkIsTop As Boolean
  Dim CourtyardIsTop As Boolean
  Dim LandIsTop As Boolean
  ''' <summary>
  ''' Full height and width of the thermal tab pad in drawing units; the drawing routines use the
  ''' HalfTabPad values to centre it on the origin.
  ''' </summary>
  Dim TabPadH, TabPadW As Integer
  ''' <summary>
  ''' Full width (R1) and height (R2) of the silkscreen outline; the Half values centre the outline
  ''' on OriginW/OriginH.
  ''' </summary>
  Dim SilkR2, SilkR1 As Integer
  Dim HalfSilkR2, HalfSilkR1 As Integer
  Dim DrawPinNumbers As Boolean
  ''' <summary>
  ''' Tested only by the last outline branch of DrawSilkScreen; the SOD branch tests
  ''' ModuleDualCalc.DualCalc.DrawSilk by its full name instead.
  ''' </summary>
  Dim DrawSilk As Boolean
#End Region

#Region " Drawing Globals "

  Dim MouseMoved As Boolean 'Added 1.0.1913.18388 - Zoom Function
  Dim StartZoomX As Integer 'Added 1.0.1913.18388 - Zoom Function
  Dim StartZoomY As Integer 'Added 1.0.1913.18388 - Zoom Function
#End Region

  '****************************************************************************
  '*  Routine: DrawSilkScreen
  '*     Date: 2/2/2007
  '*   Inputs: All the variables needed to draw the Silkscreen as Globals
  '*           as well as DualCalc.DualCalc variables are global
  '*  Outputs: Does not interact with the DualCalc.DualCalc variables
  '*     Does: Draws the SilkScreen
  '*****************************************************************************
  Public Sub DrawSilkScreen()
    ' Pen width 20 is the silkscreen line thickness in drawing units; the brush is replaced at
    ' once with the dot colour for the post-assembly marker.
    Dim FillBrush As New SolidBrush(grSilk)
    Pn = New Pen(grSilk)
    Pn.Width = 20
    Dim P0(3), P1(3), P2(3), P3(3) As Point
    Dim P4(2) As Point
    FillBrush = New SolidBrush(grDot)
    ' The dot location is scaled by 100 and the Y term is subtracted because screen Y grows
    ' downward; the 25 offset centres the 50-unit circle on that point.
    StartW = OriginW + CInt(100 * PostAssyDotLocation(0)) - 25
    StartH = OriginH - CInt(100 * PostAssyDotLocation(1)) - 25
    Gr.FillEllipse(FillBrush, StartW, StartH, 50, 50)
    ' Three outline families follow: SOD, SOJ, and a generic one with an optional tab; in the
    ' generic branch FillBrush still holds grDot from above.
    If DrawSOD Then
      FillBrush = New SolidBrush(grSilk)
      StartW = OriginW - HalfSilkR1
      StartH = OriginH - HalfSilkR2
      If ModuleDualCalc.DualCalc.DrawSilk Then
        ' NumberOfSegments picks the outline: 0 gives a closed rectangle, 1 a single vertical
        ' centre line, 2 the top and bottom edges, and any other value two U-shaped brackets.
        If NumberOfSegments = 0 Then
          Gr.DrawRectangle(Pn, StartW, StartH, SilkR1, SilkR2)
        ElseIf NumberOfSegments = 1 Then
          Gr.DrawLine(Pn, OriginW, StartH, OriginW, StartH + SilkR2)
        ElseIf NumberOfSegments = 2 Then
          Gr.DrawLine(Pn, StartW, StartH, StartW + SilkR1, StartH)
          Gr.DrawLine(Pn, StartW, StartH + SilkR2, StartW + SilkR1, StartH + SilkR2)
        Else
          ' The upper bracket's legs stop 30 units beyond the pad's half X size, so the silk
          ' clears the pads.
          P0(0) = New Point(CInt(StartW), OriginH - HalfPadX - 30)
          P0(1) = New Point(CInt(StartW), OriginH - HalfSilkR2)
          P0(2) = New Point(CInt(StartW + SilkR1), OriginH - HalfSilkR2)
          P0(3) = New Point(CInt(StartW + SilkR1), OriginH - HalfPadX - 30)
          Gr.DrawLines(Pn, P0)
          ' Lower bracket, the mirror of the upper one, with its legs stopping 30 units below the
          ' pad edge.
          P0(0) = New Point(OriginW - HalfSilkR1, OriginH + HalfPadX + 30)
          P0(1) = New Point(OriginW - HalfSilkR1, OriginH + HalfSilkR2)
          P0(2) = New Point(OriginW + HalfSilkR1, OriginH + HalfSilkR2)
          P0(3) = New Point(OriginW + HalfSilkR1, OriginH + HalfPadX + 30)
          Gr.DrawLines(Pn, P0)
        End If
      End If
      If DrawDimens And SilkIsTop Then
        If ModuleDualCalc.DualCalc.DrawSilk Then
          ' With a single centre line there is no width to show, so the R1 dimension is skipped
          ' and only R2 is drawn.
          If NumberOfSegments <> 1 Then
            StartW = OriginW - HalfSilkR1
            StartH = OriginH - HalfSilkR2 - 20
            EndWFit = OriginW + HalfSilkR1
            EndWExtend = EndWFit + 40
            EndHFit = CInt(StartH)
            AlignTo = OriginCYVH - 60
            TextStr = "R1"
            DrawDimensH()
          End If
        End If
        StartW = OriginW + HalfSilkR1 + 20
        StartH = OriginH - HalfSilkR2
        EndWFit = CInt(StartW)
        EndHFit = OriginH + HalfSilkR2
        EndHExtend = EndHFit + 40
        ' R2 sits 60 units to the right of the courtyard's right edge; Offset 1 sends any label
        ' that does not fit to the right.
        AlignTo = OriginCYVW + CYV1 + 60
        Offset = 1
        TextStr = "R2"
        DrawDimensV()
      End If

    ElseIf DrawSOJ Then
      FillBrush = New SolidBrush(grSilk)
      ' Filled 80-unit pin-1 circle inset 50 units from the outline's top-left corner.
      Gr.FillEllipse(FillBrush, OriginW - HalfSilkR1 + 50, OriginH - HalfSilkR2 + 50, 80, 80)
      ' DrawR1 draws the full rectangle with both dimensions; otherwise DrawR2 gives only a
      ' vertical centre line and the R2 dimension.
      If DrawR1 Then
        Gr.DrawRectangle(Pn, OriginW - HalfSilkR1, OriginH - HalfSilkR2, SilkR1, SilkR2)
        If DrawDimens And SilkIsTop Then
          StartW = OriginW + HalfSilkR1 + 20
          StartH = OriginH - HalfSilkR2
          EndWFit = CInt(StartW)
          EndHFit = OriginH + HalfSilkR2
          EndHExtend = EndHFit + 40
          AlignTo = OriginCYVW + CYV1 + 60
          Offset = 1
          TextStr = "R2"
          DrawDimensV()
          StartW = OriginW - HalfSilkR1
          StartH = OriginH + HalfSilkR2 + 30
          EndWFit = OriginW + HalfSilkR1
          EndWExtend = EndWFit + 40
          EndHFit = CInt(StartH)
          AlignTo = OriginCYVH + CYV2 + 60
          TextStr = "R1"
          DrawDimensH()
        End If
      ElseIf DrawR2 Then
        Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkR2, OriginW, OriginH + HalfSilkR2)
        If DrawDimens And SilkIsTop Then
          StartW = OriginW + HalfSilkR1 + 20
          StartH = OriginH - HalfSilkR2
          EndWFit = CInt(StartW)
          EndHFit = OriginH + HalfSilkR2
          EndHExtend = EndHFit + 40
          AlignTo = OriginCYVW + CYV1 + 60
          Offset = 1
          TextStr = "R2"
          DrawDimensV()
        End If
      End If

    Else
      If DrawSilk Then
        ' Six segments with DrawR1 gives top and bottom brackets whose legs stop 20 units short of
        ' the thermal tab edge.
        If NumberOfSegments = 6 And (ModuleDualCalc.DualCalc.DrawR1 = True) Then
          P0(0) = New Point(OriginW - HalfSilkR1, OriginH - HalfTabPadH - 20)
          P0(1) = New Point(OriginW - HalfSilkR1, OriginH - HalfSilkR2)
          P0(2) = New Point(OriginW + HalfSilkR1, OriginH - HalfSilkR2)
          P0(3) = New Point(OriginW + HalfSilkR1, OriginH - HalfTabPadH - 20)
          Gr.DrawLines(Pn, P0)
          P1(0) = New Point(OriginW - HalfSilkR1, OriginH + HalfTabPadH + 20)
          P1(1) = New Point(OriginW - HalfSilkR1, OriginH + HalfSilkR2)
          P1(2) = New Point(OriginW + HalfSilkR1, OriginH + HalfSilkR2)
          P1(3) = New Point(OriginW + HalfSilkR1, OriginH + HalfTabPadH + 20)
          Gr.DrawLines(Pn, P1)
        ElseIf NumberOfSegments = 6 And (ModuleDualCalc.DualCalc.DrawR1 = False) Then
          StartW = HalfC - HalfPadY - 30
          P2(0) = New Point(OriginW - HalfTabPadW - 30, OriginH - HalfSilkR2)
          P2(1) = New Point(OriginW - HalfSilkR1, OriginH - HalfSilkR2)
          P2(2) = New Point(OriginW - HalfSilkR1, OriginH + HalfSilkR2)
          P2(3) = New Point(OriginW - HalfTabPadW - 30, OriginH + HalfSilkR2)
          Gr.DrawLines(Pn, P2)
          P3(0) = New Point(OriginW + HalfTabPadW + 30, OriginH - HalfSilkR2)
          P3(1) = New Point(OriginW + HalfSilkR1, OriginH - HalfSilkR2)
          P3(2) = New Point(OriginW + HalfSilkR1, OriginH + HalfSilkR2)
          P3(3) = New Point(OriginW + HalfTabPadW + 30, OriginH + HalfSilkR2)
          Gr.DrawLines(Pn, P3)
        ElseIf NumberOfSegments = 2 And (ModuleDualCalc.DualCalc.DrawR1 = True) Then
          Gr.DrawLine(Pn, OriginW - HalfSilkR1, OriginH - HalfSilkR2, OriginW + HalfSilkR1, OriginH - HalfSilkR2)
          Gr.DrawLine(Pn, OriginW - HalfSilkR1, OriginH + HalfSilkR2, OriginW + HalfSilkR1, OriginH + HalfSilkR2)
        ElseIf NumberOfSegments = 2 And (ModuleDualCalc.DualCalc.DrawR1 = False) Then
          ' Places each vertical line midway between the tab edge and the inner edge of the pads,
          ' e.g. HalfTabPadW 100, HalfC 300 and HalfPadY 80 give 100 + 0.5 × (300 − 80 − 100) =
          ' 160 units from the centre.
          StartW = HalfTabPadW + CInt(0.5 * (HalfC - HalfPadY - HalfTabPadW))
          Gr.DrawLine(Pn, OriginW - StartW, OriginH - HalfSilkR2, OriginW - StartW, OriginH + HalfSilkR2)
          Gr.DrawLine(Pn, OriginW + StartW, OriginH - HalfSilkR2, OriginW + StartW, OriginH + HalfSilkR2)
        ElseIf NumberOfSegments = 1 Then
          Gr.DrawLine(Pn, OriginW, OriginH - HalfSilkR2, OriginW, OriginH + HalfSilkR2)
        Else
          Gr.DrawRectangle(Pn, OriginW - HalfSilkR1, OriginH - HalfSilkR2, SilkR1, SilkR2)
        End If
        ' Polarity "D" fills an 80-unit dot inside the top-left corner; "T" fills a right triangle
        ' with 60-unit legs in that corner; any other value draws no mark.
        If SSPolarity = "D" Then
          Gr.FillEllipse(FillBrush, OriginW - HalfSilkR1 + 40, OriginH - HalfSilkR2 + 30, 80, 80)
        ElseIf SSPolarity = "T" Then
          StartW = OriginW - HalfSilkR1
          StartH = OriginH - HalfSilkR2
          P4(0) = New Point(StartW, StartH)
          P4(1) = New Point(StartW + 60, StartH)
          P4(2) = New Point(StartW, StartH + 60)
          Gr.FillPolygon(FillBrush, P4)
        End If
        If DrawDimens And SilkIsTop Then
          StartW = OriginW + HalfSilkR1 + 20
          StartH = OriginH - HalfSilkR2
          EndWFit = CInt(StartW)
          EndHFit = OriginH + HalfSilkR2
          EndHExtend = EndHFit + 40
          AlignTo = OriginCYVW + CYV1 + 60
          Offset = 1
          TextStr = "R2"
          DrawDimensV()
          StartW = OriginW - HalfSilkR1
          StartH = OriginH + HalfSilkR2 + 30
          EndWFit = OriginW + HalfSilkR1
          EndWExtend = EndWFit + 40
          EndHFit = CInt(StartH)
          AlignTo = OriginCYVH + CYV2 + 60
          TextStr = "R1"
          DrawDimensH()
        End If
      End If
    End If

  End Sub

  '****************************************************************************
  '*  Routine: DrawCY
  '*     Date: 2/2/2007
  '*   Inputs: All the variables needed to draw the Courtyard as Globals
  '*           as well as DualCalc.DualCalc variables are global
  '*  Outputs: Does not interact with the DualCalc.DualCalc variables
  '*     Does: Draws the Courtyard
  '****************************************************************************
  Public Sub DrawCY()
    ' Thin 5-unit pen: a 50-unit cross marks the origin, then the courtyard rectangle is drawn
    ' from its top-left corner.
    Pn = New Pen(grCourtyard)
    Pn.Width = 5
    Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
    Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)
    Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYV1, CYV2)
    If DrawDimens And CourtyardIsTop Then
      ' V2 is the courtyard height, shown on the right; V1, the width, is shown 60 units above.
      StartW = OriginCYVW + CYV1 + 20
      StartH = OriginCYVH
      EndWFit = CInt(StartW)
      EndHFit = OriginCYVH + CYV2
      EndHExtend = EndHFit + 40
      AlignTo = OriginCYVW + CYV1 + 60
      Offset = 1
      TextStr = "V2"
      DrawDimensV()
      StartW = OriginCYVW
      StartH = OriginCYVH - 20
      EndWFit = OriginCYVW + CYV1
      EndHFit = CInt(StartH)
      EndWExtend = EndWFit + 40
      AlignTo = OriginCYVH - 60
      TextStr = "V1"
      DrawDimensH()
    End If
  End Sub

  '****************************************************************************
  '*  Routine: DrawCalculated Land
  '*     Date: 2/2/2007
  '*   Inputs: All the variables needed to draw the LandPattern as Globals
  '*           as well as DualCalc.DualCalc variables are global
  '*  Outputs: Does not interact with the DualCalc.DualCalc variables
  '*     Does: Draws the Land Pattern
  '****************************************************************************
  Public Sub DrawCalculatedLand()
    Br = New SolidBrush(grLand)
    Pn = New Pen(grLand)
    Dim PadNum As Integer
    Dim CSZ As SizeF
    Dim ncx, ncy, i As Integer
    Dim FontSz As Integer
    ' Pad number text scales with the pad's X size, clamped to a minimum of 5 so very small pads
    ' still get legible numbers.
    FontSz = PadX
    If FontSz < 5 Then FontSz = 5
    TextFont = New Font("System", FontSz, FontStyle.Regular)
    i = 1
    ' Pads are numbered from 1 to Pins; each location pair is scaled by 100 and Y is flipped, as
    ' for the dot.
    For PadNum = i To Pins
      StartW = OriginW + CInt(100 * PadLocation(0, PadNum))
      StartH = OriginH - CInt(100 * PadLocation(1, PadNum))
      ' The pen width equals PadX, so one line of length PadY paints the whole pad body.
      Pn.Width = PadX
      TextStr = PadNum.ToString("0")
      CSZ = Gr.MeasureString(TextStr, TextFont)
      ncx = CInt(CSZ.Width / 2)
      ncy = CInt(CSZ.Height / 2)

      ' Shape "R" gives a rectangular pad; any other shape draws two PadX circles at the ends
      ' joined by a line, giving a rounded pad of the same overall length.
      If txtPadShape = "R" Then
        Gr.DrawLine(Pn, StartW - HalfPadY, StartH, StartW + HalfPadY, StartH)
      Else
        Gr.FillEllipse(Br, StartW - HalfPadY, StartH - HalfPadX, PadX, PadX)
        Gr.DrawLine(Pn, StartW - HalfPadY + HalfPadX, StartH, StartW + HalfPadY - HalfPadX, StartH)
        Gr.FillEllipse(Br, StartW + HalfPadY - PadX, StartH - HalfPadX, PadX, PadX)
      End If
      ' Numbers are drawn only when both the global switch and that pad's own entry in
      ' DrawPinNumber are set; for SOD parts pad 1 is labelled "C" and every other pad "A".
      If DrawPinNumbers And DrawPinNumber(PadNum) Then
        If DrawSOD Then
          If PadNum = 1 Then
            TextStr = "C"
          Else
            TextStr = "A"
          End If
        Else
          TextStr = PadNum.ToString("0")
        End If
        CSZ = Gr.MeasureString(TextStr, TextFont)
        ncx = CInt(CSZ.Width / 2)
        ncy = CInt(CSZ.Height / 2)
        ' Subtracting half the measured text size centres the label on the pad centre.
        Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - ncx, StartH - ncy)
      End If
    Next

    If ThermalTab Then
      ' The thermal tab is a filled rectangle centred on the origin, and its number is one past
      ' the last pad.
      Gr.FillRectangle(Br, OriginW - HalfTabPadW, OriginH - HalfTabPadH, TabPadW, TabPadH)
      If DrawPinNumbers Then
        TextStr = (Pins + 1).ToString("0")
        CSZ = Gr.MeasureString(TextStr, TextFont)
        ncx = CInt(CSZ.Width / 2)
        ncy = CInt(CSZ.Height / 2)
        Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), OriginW - ncx, OriginH - ncy)
      End If
    End If
    If DrawDimens And LandIsTop Then
      ' C spans the two pad-column centres, OriginW ± HalfC, and is drawn just above pad 1.
      StartW = OriginW - HalfC
      StartH = OriginPad1H - 20
      EndWFit = OriginW + HalfC
      EndWExtend = EndWFit + 40
      EndHFit = CInt(StartH)
      AlignTo = OriginCYVH - 60
      TextStr = "C"
      DrawDimensH()
      ' Y1 starts at the far end of the pad and runs back to OriginPad1W, so StartW is greater
      ' than EndWFit and DrawDimensH takes its swapped path, putting any label that does not fit
      ' to the left.
      StartW = OriginPad1W + PadY
      StartH = OriginPadnH + PadX + 20
      EndWFit = OriginPad1W
      EndWExtend = EndWFit - 40
      EndHFit = CInt(StartH)
      AlignTo = OriginCYVH + CYV2 + 60
      TextStr = "Y1"
      DrawDimensH()
      Pn = New Pen(grText)
      Pn.Width = 5
      TextFont = New Font("System", 48, FontStyle.Regular)
      StartW = OriginW + HalfC + HalfPadY + 10
      ' X1 measures one pad's X size on the last pad of the column, found from pad 1's position
      ' plus (PinCount2 − 1) pitches.
      StartH = OriginPad1H + drawPitch * (PinCount2 - 1)
      EndWFit = CInt(StartW)
      EndHFit = CInt(StartH + PadX)
      EndHExtend = EndHFit + 40
      AlignTo = OriginCYVW + CYV1 + 60
      Offset = 1
      TextStr = "X1"
      DrawDimensV()
      If CheckBoxTab.Checked Then
        ' Tab dimensions are drawn only when the checkbox is ticked and both tab half-sizes are
        ' positive; Y2 runs upward and sits 80 units left of the courtyard.
        If HalfTabPadW > 0 And HalfTabPadH > 0 Then
          StartW = OriginW - HalfTabPadW - 20
          StartH = OriginH + HalfTabPadH
          EndWFit = CInt(StartW)
          EndHFit = OriginH - HalfTabPadH
          EndHExtend = EndHFit - 40
          AlignTo = OriginCYVW - 80
          Offset = 1
          TextStr = "Y2"
          DrawDimensV()
          StartW = OriginW - HalfTabPadW
          StartH = OriginH + HalfTabPadH + 20
          EndWFit = OriginW + HalfTabPadW
          EndWExtend = EndWFit + 40
          EndHFit = CInt(StartH)
          AlignTo = OriginCYVH + CYV2 + 60
          TextStr = "X2"
          DrawDimensH()
        End If
      End If
      ' Pitch E needs at least two pads in a column, so it is shown only when PinCount is above 2;
      ' it spans from the centre of pad 1 to the centre of the next pad.
      If PinCount > 2 Then
        StartW = OriginW + HalfC + HalfPadY + 20
        StartH = OriginPad1H + HalfPadX + drawPitch
        EndWFit = CInt(StartW)
        EndHFit = OriginPad1H + HalfPadX
        EndHExtend = EndHFit - 40
        AlignTo = OriginCYVW + CYV1 + 60
        Offset = 1
        TextStr = "E"
        DrawDimensV()
      End If
    End If
  End Sub

  '****************************************************************************
  '*  Routine: DrawGrid
  '*     Date: 2/2/2007
  '*   Inputs: All the variables needed to draw the Grid as Globals except the
  '*           Grid Color
  '*           as well as DualCalc.DualCalc variables are global
  '*  Outputs: Sets the txtGrid to the grid spacing as a numeric value in inches
  '*     Does: Draws the Grid
  '****************************************************************************
  Public Sub DrawGrid()
    Dim GridBrush As SolidBrush
    Dim W, H, X, Y As Integer
    Dim xt, yt, GridSpace, MinSpace As Integer
    ' Switches to pixel units, so the grid dots and the origin X/Y are computed in screen pixels;
    ' the final ScaleTransform undoes this, and the early exit must undo it too.
    Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
    W = PictureBoxViewer.Width
    H = PictureBoxViewer.Height
    X = CInt(OriginW * DrawScale)
    Y = CInt(OriginH * DrawScale)
    GridBrush = New SolidBrush(grGrid)
    ' MinSpace is 50 pixels expressed in drawing units; beyond 2000 units (DrawScale below 0.025)
    ' the grid would be too dense, so none is drawn and txtGrid keeps its old value.
    MinSpace = CInt(50 / DrawScale)
    If MinSpace > 2000 Then
      Gr.ScaleTransform(DrawScale, DrawScale)
      Exit Sub
    End If
    ' Picks a step from 1000, 500, 200, 100 or 50 units so the pixel spacing stays between 20 and
    ' 50 (at least 25 once DrawScale reaches 0.5), e.g. DrawScale 0.2 gives MinSpace 250, step
    ' 200, txtGrid "2.00" and 40 pixels.
    If MinSpace > 1000 Then
      GridSpace = 1000
    ElseIf MinSpace > 500 Then
      GridSpace = 500
    ElseIf MinSpace > 200 Then
      GridSpace = 200
    ElseIf MinSpace > 100 Then
      GridSpace = 100
    Else
      GridSpace = 50
    End If
    txtGrid.Text = (GridSpace / 100).ToString("#.00")
    GridSpace = CInt(GridSpace * DrawScale)
    ' Dots are stepped outward from the origin in four directions so that a dot always lands on
    ' the origin; rows and columns at 0 or less and at the box size or more are left out.
    yt = Y
    Do While yt > 0
      xt = X
      Do While xt > 0
        Gr.FillRectangle(GridBrush, xt, yt, 1, 1)
        xt -= GridSpace
      Loop
      xt = X + GridSpace
      Do While xt < W
        Gr.FillRectangle(GridBrush, xt, yt, 1, 1)
        xt = xt + GridSpace
      Loop
      yt -= GridSpace
    Loop
    yt = Y + GridSpace
    Do While yt < H
      xt = X
      Do While xt > 0
        Gr.FillRectangle(GridBrush, xt, yt, 1, 1)
        xt -= GridSpace
      Loop
      xt = X + GridSpace
      Do While xt < W
        Gr.FillRectangle(GridBrush, xt, yt, 1, 1)
        xt = xt + GridSpace
      Loop
      yt = yt + GridSpace
    Loop
    Gr.ScaleTransform(DrawScale, DrawScale)
  End Sub

  '****************************************************************************
  '*  Routine: DrawDimensH
  '*     Date: 2/2/2007
  '*   Inputs: This routine expects to receive the proper information in Global
  '*           variables before it is called - if one forgets to set them
  '*           before calling this routine the results may not be drawn as
  '*           expected.
  '*  Outputs: None
  '*     Does: Draws a Horizontal Dimension, if the user has set the option
  '*    Notes: 4/2/2007 Reviewed and tested
  '*      How: It handles all information based on two cases:
  '*           Case 1: There is enough room to draw the dimension between
  '*                   extension lines
  '*           Case 2: There is not enough room to draw the dimension between
  '*                   extension lines
  '*
  '****************************************************************************
  Public Sub DrawDimensH()
    Dim Start, StopWExt As Integer
    If DrawDimens Then
      Pn = New Pen(grText)
      Pn.Width = 5
      TextFont = New Font("System", 48, FontStyle.Regular)
      Dim ncx, ncy, d, HalfTextSz, d1, d2, StopW As Integer
      ' Start and StopW are the ordered span ends; StartW and EndWFit keep their given order for
      ' the midpoint and the outside leader.
      Start = StartW
      StopW = EndWFit
      Dim CSZ As SizeF
      CSZ = Gr.MeasureString(TextStr, TextFont)
      Dim TextWd As Integer
      TextWd = CInt(CSZ.Width)
      ncx = CInt(0.5 * TextWd) - 5
      d = CInt(0.5 * TextWd + 20)
      ' ncy centres the label vertically on the dimension line at AlignTo.
      ncy = AlignTo - CInt(CSZ.Height / 2)
      ' Extension lines and tick marks go down first, with the 5-unit text-coloured pen set above.
      DrawExtensionH()
      StopWExt = EndWExtend + 10
      ' When the dimension runs right to left, the ends are swapped and an outside label moves to
      ' the left of EndWExtend by its own width plus 10.
      If StartW > EndWFit Then
        Start = EndWFit
        StopW = StartW
        StopWExt = EndWExtend - TextWd - 10
      End If
      ' The label fits inside only if the span exceeds the text width by more than 100 units, e.g.
      ' a 600-unit span with 60-unit text leaves 440, so it is drawn centred.
      HalfTextSz = StopW - Start - (TextWd + 100) 'Changed TextSz to 0 from HalfTextSz 1.0.1992.22719 - Changed d1 calculation to match Altium Style
      If HalfTextSz > 0 Then
        ' d2 is the span midpoint and d is half the text width plus 20, so the line stops 20 units
        ' short of each side of the label.
        d2 = StartW + CInt(0.5 * (EndWFit - StartW))
        d1 = d2 - d
        ' Draw Left/Right line to edge of Text Bounary
        Gr.DrawLine(Pn, Start, AlignTo, d1, AlignTo)
        Gr.DrawLine(Pn, StopW, AlignTo, d2 + d, AlignTo)
        ' Draw the Text on the Line
        Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), d2 - ncx, ncy)
      Else 'Not enough Room put DimenStr outside of Extension Lines
        ' Outside case: one line runs from StartW past the extension line to EndWExtend, and the
        ' label is placed beyond it.
        Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo)
        Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StopWExt, ncy)
      End If
    End If
  End Sub

  Public Sub DrawExtensionH()
    Dim AdjustOffset As Integer
    AdjustOffset = 20
    If AlignTo < StartH Then AdjustOffset = -AdjustOffset
    ' draw extension line from Start to Off
    Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + AdjustOffset)
    ' draw extension line from Stop to Off
    Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + AdjustOffset)

    ' draw the start/stop tic marks
    Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10) 'Start
    ' Each tick is a 20 × 20 diagonal stroke centred where an extension line crosses the dimension
    ' line.
    Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10) 'Stop
  End Sub

  '****************************************************************************
  '*  Routine: DrawDimensV
  '*     Date: 2/2/2007
  '*   Inputs: This routine expects to receive the proper information in Global
  '*           variables before it is called - if one forgets to set them
  '*           before calling this routine the results may not be drawn as
  '*           expected.
  '*  Outputs: None
  '*     Does: Draws a Vertical Dimension, if the user has stipulated it
  '*      See: DrawDimensH as this routine works the same way
  '*    Notes: 4/2/2007 Reviewed and Tested
  '****************************************************************************
  Public Sub DrawDimensV()
    Dim Start, StopH As Integer
    If DrawDimens Then
      Pn = New Pen(grText)
      Pn.Width = 5
      TextFont = New Font("System", 48, FontStyle.Regular)
      Dim ncx, ncy, d, VerticalTextSz, d1, d2, TextHt As Integer
      Start = StartH
      StopH = EndHFit
      Dim CSZ As SizeF
      CSZ = Gr.MeasureString(TextStr, TextFont)
      Dim TextWd As Integer
      TextWd = CInt(CSZ.Width)
      ncx = CInt(0.5 * TextWd) - 5
      TextHt = CInt(CSZ.Height)
      ncy = CInt(0.5 * TextHt)
      ' Mirrors DrawDimensH on the vertical axis: the fit test and the gap around the label use
      ' the text height, not its width.
      d = CInt(0.5 * TextHt) + 20
      DrawExtensionV()
      If StartH > EndHFit Then
        Start = EndHFit
        StopH = StartH
      End If
      VerticalTextSz = StopH - Start - (TextHt + 100)
      If VerticalTextSz > 0 Then
        d2 = StartH + CInt(0.5 * (EndHFit - StartH))
        d1 = d2 - d
        Gr.DrawLine(Pn, AlignTo, Start, AlignTo, d1)
        Gr.DrawLine(Pn, AlignTo, StopH, AlignTo, d2 + d)
        Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - ncx, d2 - ncy)
      Else
        ' Offset 0 turns the leader 40 units left and puts the label to its left; any other value
        ' turns it right with the label 60 units out.
        If Offset = 0 Then
          Dim P2(2) As Point
          P2(0) = New Point(AlignTo, StartH)
          P2(1) = New Point(AlignTo, EndHExtend)
          P2(2) = New Point(AlignTo - 40, EndHExtend)

          Gr.DrawLines(Pn, P2)
          Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - 60 - TextWd, EndHExtend - ncy)
        Else

          Dim P3(2) As Point
          P3(0) = New Point(AlignTo, StartH)
          P3(1) = New Point(AlignTo, EndHExtend)
          P3(2) = New Point(AlignTo + 40, EndHExtend)
          Gr.DrawLines(Pn, P3)
          Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo + 60, EndHExtend - ncy)
        End If
      End If
    End If
  End Sub

  Public Sub DrawExtensionV()
    Dim AdjustOffset As Integer
    AdjustOffset = 20
    ' Extension lines run horizontally from the object points to 20 units past AlignTo, on the far
    ' side from the object.
    If AlignTo < StartW Then AdjustOffset = -AdjustOffset
    ' draw the object extension lines from Start & Stop to the Off Pont
    Gr.DrawLine(Pn, StartW, StartH, AlignTo + AdjustOffset, StartH)
    Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + AdjustOffset, EndHFit)

    Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10) 'Start
    Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10) 'Stop
  End Sub

#End Region
  ' 4/12/2007 Allow the user to reset the  form size
#Region "Resize Window Routine"
  Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    ' The view is rebuilt through Home only while resizing is enabled and the viewer is larger
    ' than 200 pixels each way, so tiny or disabled states are not redrawn.
    If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
      Home()
    End If
  End Sub
#End Region

  '=================================================================
  ' Added 1.0.1913.18388 - Zoom Function
  '=================================================================
#Region "Drawing View Zoom Routine"
  Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown

    ' A left press starts a zoom drag only if none is active, recording the anchor point and
    ' clearing MouseMoved; any other button cancels zooming.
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

#End Region
  '=====================================================================================

End Class
