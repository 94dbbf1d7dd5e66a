' Draws the views of a MELF part (body and terminations, goal outlines, assembly, silkscreen,
' courtyard, land pattern and a dot grid) onto the shared Graphics Gr, placing every shape from
' the form's dimension and origin fields. Dimension labels are passed by field rather than by
' argument: a routine sets StartW, StartH, EndWFit, EndWExtend, EndHFit, EndHExtend, AlignTo,
' Offset and TextStr, then calls DrawDimensH or DrawDimensV, which draw extension lines through
' DrawExtensionH or DrawExtensionV. The pen Pn and the font TextFont are shared, so each routine
' disposes the previous one before making its own. The mouse handlers drag a rubber-band box and,
' on release, re-centre OffsetW/OffsetH, multiply DrawScale, then call ResetOrigin and DrawObject.
Imports System.Math

Partial Public Class MELF
    Inherits System.Windows.Forms.Form

#Region " VARIABLES "

    'Drawing
    Private grComponentLine As Color
    ''' <summary>
    ''' Each layer routine takes its fill or stroke colour from one of these fields, so changing a
    ''' colour needs no change to the drawing code.
    ''' </summary>
    Private grComponentTerminal As Color
    Private grSilk As Color
    Private grDot As Color
    Private grGoal As Color
    Private grAssembly As Color
    Private grCourtyard As Color
    Private grLand As Color
    Private grText As Color
    Private grGrid As Color

    'Data
    Private ComponentIsTop As Boolean
    ''' <summary>
    ''' Each layer routine draws its dimension labels only when DrawDimens is set and its own flag
    ''' here, or ComponentIsTop, is also set.
    ''' </summary>
    Private GoalIsTop As Boolean
    Private AssemblyIsTop As Boolean
    Private SilkIsTop As Boolean
    Private CourtyardIsTop As Boolean
    Private LandIsTop As Boolean

    'Real dimensions
    Private BodyW As Integer
    ''' <summary>
    ''' All sizes are integer drawing units; DrawGrid shows 100 of these units as 1.00 in txtGrid.
    ''' </summary>
    Private TermW As Integer
    Private TermT As Integer
    Private TermZ As Integer
    Private PadH As Integer
    Private PadW As Integer
    Private PadC As Integer
    Private CYW As Integer
    Private CYH As Integer
    Private SilkH As Integer

    'Calculated values
    Private PadW2 As Integer
    ''' <summary>
    ''' The land routines treat these as half sizes measured from the origin: pad centres sit at
    ''' OriginW ± HalfC, and each pad spans ±PadW2 horizontally and ±PadH2 vertically.
    ''' </summary>
    Private PadH2 As Integer
    Private HalfC As Integer
    Private SilkW2 As Integer
    Private SilkH2 As Integer
    Private TermW2 As Integer

    'Drawing area data
    ''' <summary>
    ''' Gr is expected to carry a scale transform of DrawScale, so shapes are given in drawing
    ''' units. Code that draws in pixels divides it out and must restore it afterwards.
    ''' </summary>
    Private DrawScale As Single
    ''' <summary>
    ''' WindowW and WindowH are refreshed from PictureBoxViewer in FinishZoom before they are used.
    ''' </summary>
    Private WindowW As Integer
    Private WindowH As Integer
    ''' <summary>
    ''' OriginW/OriginH are the land-pattern centre, OriginCYW/OriginCYH the courtyard's top-left
    ''' corner, and OriginBodyW/OriginTermW the top-left corner of the body in the top view.
    ''' </summary>
    Private OriginW As Integer
    Private OriginH As Integer
    Private OriginCYW As Integer
    Private OriginCYH As Integer
    Private OriginBodyW As Integer
    Private OriginTermW As Integer
    ''' <summary>
    ''' These pan offsets are kept in drawing units. FinishZoom adds the pixel shift divided by the
    ''' scale that was in effect before the zoom.
    ''' </summary>
    Private OffsetW As Integer
    Private OffsetH As Integer

    'Drawing options
    Private Polarity As Boolean
    Private DrawDimens As Boolean
    Private DrawPinNumbers As Boolean
    Private DrawSilk As Boolean

    'Temp variables
    Private Gr As Graphics
    ''' <summary>
    ''' Every drawing routine replaces Pn with its own pen, so its colour and width are valid only
    ''' until the next Draw call. The dimension routines also replace Pn and TextFont.
    ''' </summary>
    Private Pn As Pen
    ''' <summary>
    ''' These fields are the arguments of the dimension routines. DrawDimensH reads EndWExtend but
    ''' not EndHExtend or Offset, and DrawDimensV reads EndHExtend and Offset. Stale values left by
    ''' an earlier call are harmless only for the fields the called routine ignores.
    ''' </summary>
    Private StartW As Single
    Private StartH As Single
    Private EndWFit As Integer
    Private EndWExtend As Integer
    Private EndHFit As Integer
    Private EndHExtend As Integer
    Private AlignTo As Integer
    Private Offset As Integer
    Private TextStr As String
    Private TextFont As Font

    'Zoom
    Private MouseMoved As Boolean
    ''' <summary>
    ''' The pointer position is stored on every move. On MouseLeave it is reset to the viewer
    ''' centre.
    ''' </summary>
    Private MouseX As Integer
    Private MouseY As Integer
    Private StartZoomX As Integer
    Private StartZoomY As Integer
    ''' <summary>
    ''' The drag extent is signed: it goes negative when the pointer moves left of or above
    ''' StartZoomX/StartZoomY.
    ''' </summary>
    Private SizeX As Integer
    Private SizeY As Integer

    Private components As System.ComponentModel.IContainer
    Private EntryOK, EnablePreview, TrimHeel As Boolean
    Private txtMsg, txtPreview, txtWarning, usrNameSuffix, ZENVEREXComponent, ZENVEREXProcess As String
    Private SearchLandName, ListviewSelectedPart, OldSearchStr, NewSearchStr, LandName As String
    Private LandNameColumn, NumberofAttributes, SilkW, TermT2, TermZ2 As Integer
    Private LItem As ListViewItem
    Private LItems As ListView.SelectedListViewItemCollection
    Private Attributes(), Values(), ColumnText() As String

#End Region


#Region " DRAWING CODE "

#Region " DRAW COMPONENT "
    ''' <summary>
    ''' Draws the top view at OriginBodyW/OriginTermW and a second view below the courtyard at
    ''' CompBodyTopZ, which lies 250 units under the courtyard's bottom edge. An end-view circle is
    ''' drawn left of the courtyard.
    ''' </summary>
    Sub DrawCompStd()

        'Draws termination plating and component body representing minimum material condition.

        Dim br As SolidBrush
        Dim CompBodyTopZ As Integer

        'Set pen and brush
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grComponentLine)
        ' The 10-wide stroke is centred on the outline, so the rectangles below are inset by 8 on
        ' every side (x+8, width−16) to keep the stroke inside the BodyW × TermW box. For example,
        ' BodyW 360 gives an outline from +8 to +352.
        Pn.Width = 10
        br = New SolidBrush(grComponentTerminal)

        'Find body added depth due to termination band
        CompBodyTopZ = OriginCYH + CYH + 250

        'Draw top body
        Gr.DrawRectangle(Pn, OriginBodyW + 8, OriginTermW + 8, BodyW - 16, TermW - 16)

        'Draw polarity stripe if applicable
        If Polarity Then
            ' The stripe starts 20 units past the inner edge of the left termination and is 30
            ' wide, so it marks the left end as the polarised one.
            Gr.FillRectangle(br, OriginBodyW + TermT + 20, OriginTermW + 8, 30, TermW - 16)
        End If

        'Draw top termination
        Gr.FillRectangle(br, OriginBodyW, OriginTermW, TermT, TermW)
        ' The right band starts at BodyW − TermT, so both bands lie within the body length.
        Gr.FillRectangle(br, OriginBodyW + BodyW - TermT, OriginTermW, TermT, TermW)
        ' The circle has diameter TermZ. Its right edge sits 150 units left of the courtyard,
        ' level with the top of the top view.
        Gr.FillEllipse(br, OriginCYW - 150 - TermZ, OriginTermW, TermZ, TermZ)

        'Draw bottom body
        Gr.DrawRectangle(Pn, OriginBodyW + 8, CompBodyTopZ + 8, BodyW - 16, TermZ - 16)

        'Draw polarity stripe if applicable
        If Polarity Then
            ' This stripe is the side-view copy of the top-view stripe, using height TermZ instead
            ' of TermW.
            Gr.FillRectangle(br, OriginBodyW + TermT + 20, CompBodyTopZ + 8, 30, TermZ - 16)
        End If

        'Draw bottom termination
        Gr.FillRectangle(br, OriginBodyW, CompBodyTopZ, TermT, TermZ)
        Gr.FillRectangle(br, OriginBodyW + BodyW - TermT, CompBodyTopZ, TermT, TermZ)

        'Draw polarity stripe if applicable
        If Polarity Then
            Gr.FillRectangle(br, OriginBodyW + TermT + 20, OriginTermW + 8, 30, TermW - 16)
        End If

        'Draw length dimension
        If DrawDimens And ComponentIsTop Then
            StartW = OriginBodyW
            StartH = OriginH - TermW2 - 20
            EndWFit = OriginBodyW + BodyW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "L"
            DrawDimensH()
        End If

        'Draw termination length dimension
        If DrawDimens And ComponentIsTop Then
            StartW = OriginBodyW
            StartH = OriginTermW + TermW + 20
            EndWFit = OriginBodyW + TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "T"
            DrawDimensH()
        End If

        'Draw width dimension
        If DrawDimens And ComponentIsTop Then
            ' The W dimension is drawn on the lower view, 20 units left of the body. It measures
            ' from the bottom of that view (StartH) up to its top (EndHFit). Offset 0 makes a
            ' short dimension's label sit left of its leader.
            StartW = OriginBodyW - 20
            StartH = CompBodyTopZ + TermZ
            EndWFit = StartW
            EndHFit = CompBodyTopZ
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "W (DIA)"
            DrawDimensV()
        End If

        'Dimension for space between terminations
        If DrawDimens And ComponentIsTop Then
            ' S spans the bare body between the two bands, from the left band's inner edge to the
            ' right band's inner edge, in a row 60 units below the lower view.
            StartW = OriginBodyW + TermT
            StartH = CompBodyTopZ + TermZ + 20
            EndWFit = OriginBodyW + BodyW - TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = CompBodyTopZ + TermZ + 60
            TextStr = "S"
            DrawDimensH()
        End If
        br.Dispose()

    End Sub

#End Region

#Region " DRAW GOALS "
    ''' <summary>
    ''' Outlines the goal rectangles one pixel wide at any zoom, then adds TOE, HEEL and SIDE
    ''' leaders and the G and Z dimensions in drawing units.
    ''' </summary>
    Sub DrawGoalsStd()

        'Draw terminations for min and max material conditions, final placement of land patterns, and heel fillet placement.

        'Draw min term pad
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)
        Pn.Width = 1
        ' The scale is removed here, so the coordinates below are multiplied by DrawScale by hand
        ' to become pixels. The pen then stays 1 pixel wide.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        Dim TermWMinPastW As Integer
        Dim TermWMinStartW As Integer
        Dim TermWMinStartH As Integer

        'Adjust internal variables for scale
        TermWMinStartW = OriginBodyW * DrawScale
        TermWMinStartH = OriginTermW * DrawScale
        TermWMinPastW = BodyW * DrawScale
        Dim TermWMinPastH2 As Integer = TermW * DrawScale
        Dim TermWMinPastW2 As Integer = TermT * DrawScale
        Dim TermWMinStartW2 As Integer = OriginW * DrawScale

        'Draw min land pattern termination
        Gr.DrawRectangle(Pn, TermWMinStartW, TermWMinStartH, TermWMinPastW, TermWMinPastH2)

        'Draw min termination
        Gr.DrawRectangle(Pn, TermWMinStartW, TermWMinStartH, TermWMinPastW2, TermWMinPastH2)

        ' The right-hand rectangle ends at OriginW + BodyW/2 in pixels. For example, with OriginW
        ' 1000, BodyW 400, TermT 80 and DrawScale 0.5, StartW is 500 + 100 − 40 = 560 and the
        ' rectangle is 40 wide, ending at 600 = 1200 × 0.5.
        StartW = TermWMinStartW2 + CInt(TermWMinPastW / 2) - TermWMinPastW2

        'Draw max land pattern termination
        Gr.DrawRectangle(Pn, StartW, TermWMinStartH, TermWMinPastW2, TermWMinPastH2)

        ' Restoring the transform here is required: the leaders and DrawDimensH calls below use
        ' drawing units.
        Gr.ScaleTransform(DrawScale, DrawScale)

        If DrawDimens And GoalIsTop Then

            'Draw toe fillet and gap
            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New SolidBrush(grText)
            ' The TOE leader runs from 20 units inside the left pad's outer edge, along the centre
            ' line, to 40 units short of the courtyard's left edge.
            Gr.DrawLine(Pn, OriginW - HalfC - PadW2 + 20, OriginH, OriginCYW - 40, OriginH)
            Gr.DrawString("TOE", TextFont, TextBrush, OriginCYW - 200, OriginH - 35)
            ' The HEEL leader runs from 20 units inside the left pad's inner top corner, up to 60
            ' units above the courtyard, then right, with its label after it.
            Gr.DrawLines(Pn, New Point() {New Point(OriginW - HalfC + PadW2 - 20, OriginH - PadH2 + 20), New Point(OriginW - HalfC + PadW2 + 80, OriginCYH - 60), New Point(OriginW - HalfC + PadW2 + 140, OriginCYH - 60)})
            Gr.DrawString("HEEL", TextFont, TextBrush, OriginW - HalfC + PadW2 + 160, OriginCYH - 95)

            'Draw side fillet
            Gr.DrawLines(Pn, New Point() {New Point(OriginW - HalfC, OriginH - PadH2), New Point(OriginW - HalfC - 80, OriginH - PadH2 - 85), New Point(OriginCYW - 40, OriginH - PadH2 - 85)})
            Gr.DrawString("SIDE", TextFont, TextBrush, OriginCYW - 210, OriginH - PadH2 - 120)
            TextBrush.Dispose()

            'Draw G gap
            StartW = OriginW + HalfC - PadW2
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW - HalfC + PadW2
            EndWExtend = OriginCYW - 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "G"
            DrawDimensH()

            'Draw Z termination
            StartW = OriginW - HalfC - PadW2
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW + HalfC + PadW2
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 140
            TextStr = "Z"
            DrawDimensH()

        End If

    End Sub
#End Region

#Region " DRAW ASSEMBLY "

    ''' <summary>
    ''' Draws the assembly outline as one BodyW × TermW rectangle with a 20-unit stroke. A solid
    ''' 100-unit block at the left end marks polarity.
    ''' </summary>
    Sub DrawAsyStd()

        'Draws terminations and body

        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grAssembly)
        Dim br As New SolidBrush(grAssembly)
        Pn.Width = 20

        'Draw body
        Gr.DrawRectangle(Pn, OriginBodyW, OriginTermW, BodyW, TermW)

        'Draw polarity stripe
        If Polarity Then
            Gr.FillRectangle(br, OriginBodyW, OriginTermW, 100, TermW)
        End If

        'Draw dimensions
        If DrawDimens And AssemblyIsTop Then

            'Length dimension
            StartW = OriginBodyW
            ' These L and W dimensions use the same rows and columns as the component view, so the
            ' two layers' labels line up.
            StartH = OriginH - TermW2 - 20
            EndWFit = OriginBodyW + BodyW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "L"
            DrawDimensH()

            'Width dimension
            StartW = OriginBodyW - 20
            StartH = OriginH + TermW2
            EndWFit = StartW
            EndHFit = OriginH - TermW2
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "W"
            DrawDimensV()

        End If
        br.Dispose()

    End Sub

#End Region

#Region " DRAW SILKSCREEN"
    ''' <summary>
    ''' Draws silkscreen lines between the pads and, for polarised parts, a dot and a bar at the
    ''' left side.
    ''' </summary>
    Sub DrawSilkStd()

        'Draws silkscreen between the pads
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grSilk)
        Dim br As New SolidBrush(grSilk)
        Pn.Width = 20

        'Draw line for multiple pin components
        If DrawSilk Then
            ' When the space PadC − PadW exceeds 80 units, two horizontal lines run above and
            ' below the body. Otherwise a single vertical line is drawn through the origin.
            If PadC - PadW > 80 Then
                Gr.DrawLine(Pn, OriginW - SilkW2, OriginH - SilkH2, OriginW + SilkW2, OriginH - SilkH2)
                Gr.DrawLine(Pn, OriginW - SilkW2, OriginH + SilkH2, OriginW + SilkW2, OriginH + SilkH2)
            Else
                Gr.DrawLine(Pn, OriginW, OriginH - SilkH2, OriginW, OriginH + SilkH2)
            End If
        End If

        'Draw polarity dot
        Dim dotBr As New SolidBrush(grDot)
        If Polarity Then
            ' The 50-unit dot is centred on OriginH. Its right edge sits 20 units left of the left
            ' pad's outer edge (−70 + 50).
            Gr.FillEllipse(dotBr, OriginW - HalfC - PadW2 - 70, OriginH - 25, 50, 50)
            ' The bar is added only above the wider 130-unit threshold, as a 50-wide block at the
            ' left end between the two silk lines.
            If PadC - PadW > 130 Then
                Gr.FillRectangle(br, OriginW - SilkW2, OriginH - SilkH2, 50, SilkH - 10)
            End If
        End If

        'Draw Dimensions
        If DrawDimens And SilkIsTop Then

            'Draw R1 dimension
            If DrawR1 Then
                ' R1 runs right-to-left, so DrawDimensH swaps its ends. EndWExtend is to the left,
                ' so a label that does not fit is placed left of the lines.
                StartW = OriginW + SilkW2
                StartH = OriginH + SilkH2 + 20
                EndWFit = OriginW - SilkW2
                EndWExtend = EndWFit - 40
                EndHFit = StartH
                AlignTo = OriginCYH + CYH + 60
                TextStr = "R1"
                DrawDimensH()
            End If

            'Draw R2 dimension
            If DrawR2 Then
                ' R2 is drawn 20 units right of the silk lines. Offset 1 puts a short dimension's
                ' label on the right of the leader.
                StartW = OriginW + SilkW2 + 20
                StartH = OriginH - SilkH2
                EndWFit = StartW
                EndHFit = OriginH + SilkH2
                EndHExtend = EndHFit + 40
                AlignTo = OriginCYW + CYW + 60
                Offset = 1
                TextStr = "R2"
                DrawDimensV()
            End If

        End If
        br.Dispose()
        dotBr.Dispose()

    End Sub

#End Region

#Region " DRAW COURTYARD "

    ''' <summary>
    ''' Draws the origin cross, the courtyard rectangle, and its V1 (width) and V2 (height)
    ''' dimensions.
    ''' </summary>
    Sub DrawCYStd()

        'Draws Courtyard and minimum land pattern distance
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5

        'Draw orgin
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)

        'Draw courtyard rectangle
        Gr.DrawRectangle(Pn, OriginCYW, OriginCYH, CYW, CYH)

        'Draw V1 dimension
        If DrawDimens And CourtyardIsTop Then

            ' V1 sits 60 units above the courtyard top, and V2 below sits 60 units to its right,
            ' so both labels stay outside the courtyard.
            StartW = OriginCYW
            StartH = OriginCYH - 20
            EndWFit = OriginCYW + CYW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "V1"
            DrawDimensH()

            StartW = OriginCYW + CYW + 20
            StartH = OriginCYH
            EndWFit = StartW
            EndHFit = OriginCYH + CYH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW + CYW + 60
            Offset = 1
            TextStr = "V2"
            DrawDimensV()

        End If

    End Sub

#End Region

#Region " DRAW LAND PATTERN "

    ''' <summary>
    ''' Fills both pads, either plain or with a heel notch. It adds the C, X and Y dimensions, the
    ''' notch labels and the pin names.
    ''' </summary>
    Sub DrawCalculatedLand()

        'Draws the minimum land pattern and terminations with heel and toe fillets.
        Dim br As New SolidBrush(grLand)

        'Draw terminations ends
        If PadW < 100 Then
            ' Pads narrower than 100 units are too small for the 50-unit notch, so they are drawn
            ' as plain PadW × PadH rectangles.
            Gr.FillRectangle(br, OriginW - (HalfC + PadW2), OriginH - PadH2, PadW, PadH)
            Gr.FillRectangle(br, OriginW + (HalfC - PadW2), OriginH - PadH2, PadW, PadH)
        Else
            'Draw termination ends with heel fillets
            Gr.FillPolygon(br, New Point() {New Point(OriginW - (HalfC + PadW2), OriginH - PadH2), New Point(OriginW - (HalfC + PadW2) + PadW, OriginH - PadH2), New Point(OriginW - (HalfC + PadW2) + PadW, OriginH - 25), New Point(OriginW - (HalfC + PadW2) + PadW - 50, OriginH - 25), New Point(OriginW - (HalfC + PadW2) + PadW - 50, OriginH + 25), New Point(OriginW - (HalfC + PadW2) + PadW, OriginH + 25), New Point(OriginW - (HalfC + PadW2) + PadW, OriginH + PadH2), New Point(OriginW - (HalfC + PadW2), OriginH + PadH2)})
            ' This is the mirror of the left pad, with x measured from the right pad's outer edge
            ' and the notch opening toward the origin.
            Gr.FillPolygon(br, New Point() {New Point(OriginW + (HalfC + PadW2), OriginH - PadH2), New Point(OriginW + (HalfC + PadW2) - PadW, OriginH - PadH2), New Point(OriginW + (HalfC + PadW2) - PadW, OriginH - 25), New Point(OriginW + (HalfC + PadW2) - PadW + 50, OriginH - 25), New Point(OriginW + (HalfC + PadW2) - PadW + 50, OriginH + 25), New Point(OriginW + (HalfC + PadW2) - PadW, OriginH + 25), New Point(OriginW + (HalfC + PadW2) - PadW, OriginH + PadH2), New Point(OriginW + (HalfC + PadW2), OriginH + PadH2)})
        End If

        'Draw dimensions
        If DrawDimens And LandIsTop Then

            'Draw C dimension
            StartW = OriginW - HalfC
            ' C spans the pad centres, with its row 60 units above the courtyard.
            StartH = OriginH - PadH2 - 20
            EndWFit = OriginW + HalfC
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "C"
            DrawDimensH()

            'Draw X dimension
            StartW = OriginW - HalfC - PadW2 - 20
            StartH = OriginH + PadH2
            EndWFit = StartW
            EndHFit = OriginH - PadH2
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "X"
            DrawDimensV()

            'Draw Y dimension
            StartW = OriginW - HalfC - PadW2
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW - HalfC + PadW2
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "Y"
            DrawDimensH()

            ' These labels describe the notch, so they appear only when the notch was drawn (PadW
            ' ≥ 100).
            If PadW >= 100 Then

                'Draw 0.50* heel fillet
                StartW = OriginW + HalfC - PadW2 + 60
                StartH = OriginH + 25
                EndWFit = StartW
                EndHFit = OriginH - 25
                EndHExtend = OriginH - 65
                AlignTo = OriginCYW + CYW + 60
                Offset = 1
                TextStr = "0.50*"
                DrawDimensV()

                'Draw 0.50 toe fillet
                StartW = OriginW + HalfC - PadW2
                ' The horizontal 0.50* dimension spans the notch depth, from the right pad's inner
                ' edge to 50 units into the pad.
                StartH = OriginH + 45
                EndWFit = OriginW + HalfC - PadW2 + 50
                EndWExtend = EndWFit + 40
                EndHFit = StartH
                AlignTo = OriginCYH + CYH + 60
                TextStr = "0.50*"
                DrawDimensH()

                'Draw note
                If TextFont IsNot Nothing Then TextFont.Dispose()
                TextFont = New Font("System", 48, FontStyle.Regular)
                Dim TextBrush As New SolidBrush(grText)
                ' The note starts at the same x as the end-view circle in DrawCompStd and sits 120
                ' units below the courtyard.
                Gr.DrawString("*IF DESIRED ADD MANUALLY", TextFont, TextBrush, OriginCYW - 150 - TermZ, OriginCYH + CYH + 120)
                TextBrush.Dispose()

            End If

        End If

        'Draw pin numbers
        If DrawPinNumbers Then
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New SolidBrush(grText)
            ' Polarised parts label the left pad "C" and the right pad "A", matching the left-side
            ' polarity marks; other parts use "1" and "2".
            If Polarity Then
                Gr.DrawString("C", TextFont, TextBrush, OriginW - HalfC - 30, OriginH - 35)
                Gr.DrawString("A", TextFont, TextBrush, OriginW + HalfC - 25, OriginH - 35)
            Else
                Gr.DrawString("1", TextFont, TextBrush, OriginW - HalfC - 30, OriginH - 35)
                Gr.DrawString("2", TextFont, TextBrush, OriginW + HalfC - 25, OriginH - 35)
            End If
            TextBrush.Dispose()
        End If
        br.Dispose()

    End Sub

#End Region

#Region " DRAW GRID "
    ''' <summary>
    ''' Dots the background at grid steps counted outward from the origin in pixel space. It also
    ''' shows the chosen step in txtGrid.
    ''' </summary>
    Sub DrawGrid()

        'Draws a grid based on the drawing window and origin
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        Dim BoxWidth As Integer = PictureBoxViewer.Width
        Dim BoxHeight As Integer = PictureBoxViewer.Height

        'Temp variables
        Dim GridX As Integer
        Dim GridY As Integer
        Dim ZeroX As Integer
        Dim ZeroY As Integer
        Dim br As SolidBrush
        Dim gridSpacing As Integer

        'Set local variables
        ZeroX = OriginW * DrawScale
        ZeroY = OriginH * DrawScale
        br = New SolidBrush(grGrid)

        'Get nice number for grid.
        gridSpacing = 50 / DrawScale
        If gridSpacing > 2000 Then
            Gr.ScaleTransform(DrawScale, DrawScale)
            Exit Sub
        ElseIf gridSpacing > 1000 Then
            GridX = 1000
        ElseIf gridSpacing > 500 Then
            GridX = 500
        ElseIf gridSpacing > 200 Then
            GridX = 200
        ElseIf gridSpacing > 100 Then
            GridX = 100
        Else
            GridX = 50
        End If
        ' The "#.00" format drops a leading zero, so a 50-unit step shows as ".50" and a 200-unit
        ' step as "2.00".
        txtGrid.Text = (GridX / 100).ToString("#.00")

        'Adjust grid for zoom
        GridX = GridX * DrawScale
        GridY = GridX

        'Draw grid
        Dim g1 As Integer
        Dim g2 As Integer
        g1 = ZeroY
        ' Rows are walked up from the origin row, including it, then down from one step below it.
        ' Columns are walked the same way left and right. Dots at 0 or beyond the viewer's size
        ' are not drawn.
        Do While g1 > 0 'Rows up
            g2 = ZeroX
            Do While g2 > 0 'Columns left
                Gr.FillRectangle(br, g2, g1, 1, 1)
                g2 = g2 - GridX
            Loop
            g2 = ZeroX + GridX
            Do While g2 < BoxWidth 'Columns right
                Gr.FillRectangle(br, g2, g1, 1, 1)
                g2 = g2 + GridX
            Loop
            g1 = g1 - GridY
        Loop
        g1 = ZeroY + GridY
        Do While g1 < BoxHeight 'Rows down
            g2 = ZeroX
            Do While g2 > 0 'Columns left
                Gr.FillRectangle(br, g2, g1, 1, 1)
                g2 = g2 - GridX
            Loop
            g2 = ZeroX + GridX
            Do While g2 < BoxWidth 'Columns right
                Gr.FillRectangle(br, g2, g1, 1, 1)
                g2 = g2 + GridX
            Loop
            g1 = g1 + GridY
        Loop
        Gr.ScaleTransform(DrawScale, DrawScale)
        br.Dispose()

    End Sub
#End Region

#Region " DRAW DIMENSIONS HORIZONTAL "
    ''' <summary>
    ''' Draws two extension lines and a dimension line at y = AlignTo, with TextStr centred in a
    ''' gap. When the span is too short it draws a single leader out to EndWExtend, with the label
    ''' after it.
    ''' </summary>
    Sub DrawDimensH()
        'Draws a dimension line with a label

        If DrawDimens = False Then
            Exit Sub
        End If

        'Set local variables
        Dim DimMin As Integer = StartW
        Dim DimMax As Integer = EndWFit
        Dim textWidth As Integer
        Dim txtWOffset As Integer
        Dim TextWidthOffset As Integer
        Dim textHOffset As Integer
        Dim textHeight As SizeF
        ' By default a short dimension's label starts 10 units past EndWExtend. The swap below
        ' moves it to the other side.
        Dim extensionMaxW As Integer = EndWExtend + 10

        'Setup font and stuff
        If Pn IsNot Nothing Then Pn.Dispose()
        If TextFont IsNot Nothing Then TextFont.Dispose()
        Pn = New Pen(grText)
        Pn.Width = 5
        TextFont = New Font("System", 48, FontStyle.Regular)
        Dim TextBrush As New SolidBrush(grText)
        ' MeasureString is in the current Gr units. Callers therefore must have the DrawScale
        ' transform in place, or the text gap will not match the label.
        textHeight = Gr.MeasureString(TextStr, TextFont)
        textWidth = textHeight.Width
        txtWOffset = CInt(0.5 * textWidth) - 5
        TextWidthOffset = 0.5 * textWidth + 20
        textHOffset = AlignTo - CInt(textHeight.Height / 2)

        'Draw Extensions
        DrawExtensionH()

        'Expand for short dimensions
        If StartW > EndWFit Then
            DimMin = EndWFit
            DimMax = StartW
            extensionMaxW = EndWExtend - textWidth - 10
        End If

        'Draw dimension and text
        Dim lineL1 As Integer = DimMax - DimMin - (textWidth + 100)
        If lineL1 > 0 Then
            ' The midpoint uses the unswapped ends, which gives the same value either way. The two
            ' lines stop 20 units plus half the text width short of it.
            Dim dimHalf As Integer = StartW + CInt(0.5 * (EndWFit - StartW))
            Gr.DrawLine(Pn, DimMin, AlignTo, dimHalf - TextWidthOffset, AlignTo) 'Left
            Gr.DrawLine(Pn, DimMax, AlignTo, dimHalf + TextWidthOffset, AlignTo) 'Right
            Gr.DrawString(TextStr, TextFont, TextBrush, dimHalf - txtWOffset, textHOffset) 'Text
        Else
            Gr.DrawLine(Pn, StartW, AlignTo, EndWExtend, AlignTo) 'Line
            Gr.DrawString(TextStr, TextFont, TextBrush, extensionMaxW, textHOffset) 'Text
        End If
        TextBrush.Dispose()

    End Sub

#End Region

#Region " DRAW EXTENSION HORIZONTAL "
    ''' <summary>
    ''' Draws the two witness lines from the feature points to the dimension row, plus a 45° tick,
    ''' 20 units long, at each crossing.
    ''' </summary>
    Sub DrawExtensionH()
        'Draws right angle exensions

        Dim overlap As Integer = 20
        ' The witness lines overshoot the dimension row by 20 units away from the feature:
        ' downward normally, upward when the row lies above StartH. The second line uses the same
        ' sign even though it starts at EndHFit.
        If AlignTo < StartH Then : overlap = -20 : End If

        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + overlap) 'First
        Gr.DrawLine(Pn, EndWFit, EndHFit, EndWFit, AlignTo + overlap) 'Second
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10) 'Extra First
        Gr.DrawLine(Pn, EndWFit + 10, AlignTo - 10, EndWFit - 10, AlignTo + 10) 'Extra Second

    End Sub
#End Region

#Region " DRAW DIMENSIONS VERTICAL "
    ''' <summary>
    ''' This is the vertical version of DrawDimensH, with its line at x = AlignTo. The Offset field
    ''' picks whether a short dimension's label goes left (0) or right (any other value) of the
    ''' leader.
    ''' </summary>
    Sub DrawDimensV()
        'Draws a dimension line with a label

        'Draw if enabled
        If DrawDimens = False Then
            Exit Sub
        End If

        'Set line variables
        Dim DimMin As Integer = StartH
        Dim DimMax As Integer = EndHFit

        'setup font and stuff
        If Pn IsNot Nothing Then Pn.Dispose()
        If TextFont IsNot Nothing Then TextFont.Dispose()
        Pn = New Pen(grText)
        Pn.Width = 5
        TextFont = New Font("System", 48, FontStyle.Regular)
        Dim TextBrush As New SolidBrush(grText)
        Dim textHeight As SizeF = Gr.MeasureString(TextStr, TextFont)
        Dim textWidth As Integer = textHeight.Width
        Dim txtWOffset As Integer = CInt(0.5 * textWidth) - 5
        ' Despite its name, txtHHalf holds the full text height. txtHHalfHalf is half of it and is
        ' used to centre the label vertically.
        Dim txtHHalf As Integer = textHeight.Height
        Dim txtHHalfHalf As Integer = 0.5 * txtHHalf
        Dim TextHeightOffset As Integer = 0.5 * txtHHalf + 20

        'Draw Extensions
        DrawExtensionV()

        'Expand for short dimensions
        If StartH > EndHFit Then
            DimMin = EndHFit
            DimMax = StartH
        End If

        'Draw dimension and text
        Dim lineL1 As Integer = DimMax - DimMin - (txtHHalf + 100)
        ' The inline form needs the span to exceed the text height plus 100 units. Otherwise the
        ' leader goes from StartH to EndHExtend and turns 40 units sideways to the label.
        If lineL1 > 0 Then
            Dim dimHalf As Integer = StartH + CInt(0.5 * (EndHFit - StartH))
            Gr.DrawLine(Pn, AlignTo, DimMin, AlignTo, dimHalf - TextHeightOffset) 'Top
            Gr.DrawLine(Pn, AlignTo, DimMax, AlignTo, dimHalf + TextHeightOffset) 'Bottom
            Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - txtWOffset, dimHalf - txtHHalfHalf) 'Text
        Else
            If Offset = 0 Then
                'Draw line
                Gr.DrawLines(Pn, New Point() {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo - 40, EndHExtend)})
                Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo - 60 - textWidth, EndHExtend - txtHHalfHalf) 'Text
            Else
                'Draw line
                Gr.DrawLines(Pn, New Point() {New Point(AlignTo, StartH), New Point(AlignTo, EndHExtend), New Point(AlignTo + 40, EndHExtend)})
                Gr.DrawString(TextStr, TextFont, TextBrush, AlignTo + 60, EndHExtend - txtHHalfHalf) 'Text
            End If
        End If
        TextBrush.Dispose()

    End Sub
#End Region

#Region " DRAW EXTENSION VERTICAL "
    ''' <summary>
    ''' Draws horizontal witness lines to x = AlignTo with ticks. The overshoot is −20 when the
    ''' dimension column lies left of StartW.
    ''' </summary>
    Sub DrawExtensionV()

        Dim overLap As Integer = 20
        If AlignTo < StartW Then : overLap = -20 : End If

        Gr.DrawLine(Pn, StartW, StartH, AlignTo + overLap, StartH) 'First
        Gr.DrawLine(Pn, EndWFit, EndHFit, AlignTo + overLap, EndHFit) 'Second
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10) 'Extra First
        Gr.DrawLine(Pn, AlignTo + 10, EndHFit - 10, AlignTo - 10, EndHFit + 10) 'Extra Second

    End Sub
#End Region

#Region " RESIZE WINDOW CODE "

    ''' <summary>
    ''' Home is reached only while the viewer is more than 200 pixels on each side and EnableResize
    ''' is set. All three tests are evaluated, because And does not short-circuit.
    ''' </summary>
    Private Sub ReSizeWindow(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Handles resizing our draw object
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize Then
            Home()
        End If
    End Sub

#End Region

#Region " ZOOM "
    'This code handles drawing the zoom box over the drawing object and adjusting the drawing scale on exit

    Sub InitZoom(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown

        'Start drawing rectangle
        If e.Button = MouseButtons.Left Then
            ' A left press starts a new box only when none is active. Any other button cancels
            ' zooming.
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

    Sub ScaleZoom(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove

        'This code checks to make sure the left mouse button has been dedicated as the zooming button.
        MouseX = e.X
        MouseY = e.Y

        'This section draws the zoom rectangle.
        If Zooming Then

            ' This reads as (MouseButtons = Left) = False, using the form's current button state.
            ' Releasing the left button ends zooming, but this pass still draws the box.
            If MouseButtons = MouseButtons.Left = False Then
                Zooming = False
                MouseMoved = False
            End If

            'Clear last line
            DrawObject()

            ' The box is drawn in pixels because the mouse coordinates are pixels.
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

            If Pn IsNot Nothing Then Pn.Dispose()
            Pn = New Pen(Color.White)
            Pn.Width = 1
            SizeX = e.X - StartZoomX
            SizeY = e.Y - StartZoomY
            ' DrawRectangle needs a positive size, so a drag left or up uses the pointer as the
            ' corner. For example, with start (100,100) and pointer (40,160), the box is drawn at
            ' (40,100), 60 × 60.
            If SizeX < 0 And SizeY < 0 Then
                Gr.DrawRectangle(Pn, e.X, e.Y, 0 - SizeX, 0 - SizeY)
            ElseIf SizeX < 0 Then
                Gr.DrawRectangle(Pn, e.X, StartZoomY, 0 - SizeX, SizeY)
            ElseIf SizeY < 0 Then
                Gr.DrawRectangle(Pn, StartZoomX, e.Y, SizeX, 0 - SizeY)
            Else
                Gr.DrawRectangle(Pn, StartZoomX, StartZoomY, SizeX, SizeY)
            End If

            ' A drag counts as a zoom only once it passes 10 pixels on both axes, so a plain click
            ' does not zoom.
            If SizeX > 10 Or SizeX < -10 Then
                If SizeY > 10 Or SizeY < -10 Then
                    MouseMoved = True
                End If
            End If

            Gr.ScaleTransform(DrawScale, DrawScale)

            Refresh()
        End If

    End Sub

    Sub FinishZoom(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        'This code completes the drawing of the zoom window and sets the user mag

        'Update Offset values
        If SizeX <> 0 And SizeY <> 0 Then
            If MouseMoved Then

                WindowW = PictureBoxViewer.Width          'get window width
                WindowH = PictureBoxViewer.Height         'get windows height

                'Get mid points
                Dim CenterW, CenterH As Integer
                Dim AbsLeft As Integer
                Dim AbsTop As Integer
                Dim ZoomScaleW As Single
                Dim ZoomScaleH As Single

                'Get midpoints for zoom and drawing
                CenterW = WindowW / 2
                CenterH = WindowH / 2
                AbsLeft = StartZoomX + CInt(SizeX / 2)
                AbsTop = StartZoomY + CInt(SizeY / 2)

                ' The pan moves the box centre to the window centre. It is converted to drawing
                ' units with the old DrawScale, so it must run before the scale changes.
                OffsetW = OffsetW + CInt((CenterW - AbsLeft) / DrawScale)
                OffsetH = OffsetH + CInt((CenterH - AbsTop) / DrawScale)

                'Get zoom value
                ZoomScaleW = Abs(WindowW / SizeX)
                ZoomScaleH = Abs(WindowH / SizeY)

                'Adjust magnificaiton rate....
                If ZoomScaleW < ZoomScaleH Then
                    DrawScale = DrawScale * ZoomScaleW
                Else
                    DrawScale = DrawScale * ZoomScaleH
                End If

                'Update Drawing
                ResetOrigin()

            End If
        End If

        ' The state is cleared after every release, zoom or not, and the view is redrawn.
        Zooming = False
        MouseMoved = False
        DrawObject()

    End Sub

#End Region

    Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxViewer.MouseLeave
        ' Leaving the viewer puts the stored position at its centre, using integer pixels.
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
    End Sub

#End Region

End Class
