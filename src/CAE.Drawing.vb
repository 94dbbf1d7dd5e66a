Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Text                                                                ' Provides the String Builder, used to put a combination of constants and variables into a text string to display in a Label or used as a File Name.
Imports System.Drawing.Drawing2D                                                   ' Allows the use of some tools for changing the Line Join method. 
Imports System.Drawing.Text                                                        ' Allows the use of the Text Rendering Hint, for better looking text.

Partial Public Class CAE
    Inherits System.Windows.Forms.Form

#Region "Plot, Preview, and Draw Subs"

    '*******************************************************************************************************************
    '***  Draw Sub-routines  *** Draw Sub-routines  *** Draw Sub-routines  *** Draw Sub-routines  *** Draw Sub-routines  
    '*******************************************************************************************************************
    '

    Sub Plot()
        ' Scale and set sizes for drawing the objects.
        TermW = ModuleTwoPinCalc.TwoPinCalc.W1nom * 100                             ' Term W direction (short direction).
        ' Sizes are multiplied by 100 to get drawing units, so 1.25 becomes 125. The Graphics
        ' scale later maps these to pixels.
        TermT = ModuleTwoPinCalc.TwoPinCalc.T1nom * 100                             ' Term T direction (long direction).
        LeadSpace = CInt(ModuleTwoPinCalc.TwoPinCalc.L1nom * 100)                   ' Space between leads (S Dimension).
        Body = CInt(ModuleTwoPinCalc.TwoPinCalc.Amax * 100)                         ' Body length x.
        BodyZ = CInt(ModuleTwoPinCalc.TwoPinCalc.Hmax * 100)                        ' Body length x.
        PadH = CInt(ModuleTwoPinCalc.TwoPinCalc.X1 * 100)                           ' Pad Height Z dimension.
        PadW = CInt(ModuleTwoPinCalc.TwoPinCalc.Y1 * 100)                           ' Pad Width y dimension.
        PadC = CInt(ModuleTwoPinCalc.TwoPinCalc.C1 * 100)                           ' Pad Separation G Dimension.
        CYW = CInt(ModuleTwoPinCalc.TwoPinCalc.V1 * 100)                            ' Courtyard horizontal size = V1.
        CYH = CInt(ModuleTwoPinCalc.TwoPinCalc.V2 * 100)                            ' Courtyard vertical size = V2.
        SilkH = CInt(ModuleTwoPinCalc.TwoPinCalc.R1 * 100)                          ' Silk height.
        SilkW = SilkH                                                               ' SilkW and SilkH the same.
        ' CInt rounds halves to even, so a PadW of 125 gives PadW2 62, and 2 * PadW2 can be one
        ' unit short of PadW.
        PadW2 = CInt(PadW / 2)                                                      ' Pad centering sizes.
        PadH2 = CInt(PadH / 2)
        HalfC = CInt(PadC / 2)
        SilkH2 = CInt(SilkH / 2)                                                    ' Silk centering sizes.
        SilkW2 = SilkH2
        SilkH4 = CInt(SilkH2 / 2)                                                   ' Silk cutout sizes.
        SilkW4 = SilkH4
        TermT2 = CInt(TermT / 2)                                                    ' Half of T1 (long direction).
        TermW2 = CInt(TermW / 2)                                                    ' Half of W1 (short direction).
        LeadSpace2 = CInt(LeadSpace / 2)                                            ' Space between leads (S Dimension) on 2.
        Body2 = CInt(Body / 2)                                                      ' Half of body length .
        Body4 = CInt(Body / 4)                                                      ' 1/4 of body length .
        BodyZ2 = CInt(BodyZ / 2)                                                    ' Half of body Z height dimension.

        ' Set up other program variables for the draw.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ' The fixed 800 and 1000 margins hold the dimension lines and labels; LeadSpace 320 gives
        ' MaxW 1120.
        MaxW = LeadSpace + 800                                                      ' Makes the drawing area~7.5" x ~6.5" inches, 
        MaxH = Body + BodyZ + 1000                                                  '   Considers the extra dimension arrow areas.
    End Sub

    ''' <summary>
    ''' Reads EnablePreview, so set it first for the box about to be drawn into, or the scale fits
    ''' the wrong box.
    ''' </summary>
    Sub InitView()
        ' Set the initial view size.
        ' Scales x and y to fit to the smallest dimension which see the whole object.

        If EnablePreview = False Then                                               ' If the preview image is not active.
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        Dim ScaleX As Single
        Dim ScaleY As Single

        ' Needs Plot to have set MaxW and MaxH. Taking the smaller ratio makes both directions
        ' fit: an 800 x 600 box with MaxW 1120 and MaxH 1600 gives 0.714 and 0.375, so 0.375 is
        ' used.
        ScaleX = WindowW / MaxW
        ScaleY = WindowH / MaxH
        If ScaleX < ScaleY Then
            DrawScaleInit = ScaleX
        Else
            DrawScaleInit = ScaleY
        End If
        DrawScale = DrawScaleInit
    End Sub

    ''' <summary>
    ''' The clamp keeps DrawScale off zero, since the origin below divides by it.
    ''' </summary>
    Sub ResetOrigin()
        ' The selected object is drawn from this origin.
        'Keeps the drawing scale and the part right on the screen.
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        Dim Wadj As Double
        Dim Hadj As Double

        ' MaxW * Wadj is just Body2, so OriginW = half the window in drawing units + MaxW / 2 -
        ' Body2 + OffsetW. Dividing by DrawScale turns pixels into drawing units, because Gr is
        ' later scaled by DrawScale.
        Wadj = Body2 / MaxW
        OriginW = (0.5 * WindowW / DrawScale) + (MaxW / 2) - (MaxW * Wadj) + OffsetW
        ' Same for the height with the signs reversed: half the window - MaxH / 2 + Body2 +
        ' OffsetH.
        Hadj = Body2 / MaxH
        OriginH = (0.5 * WindowH / DrawScale) - (MaxH / 2) + (MaxH * Hadj) + OffsetH
    End Sub

    Sub PreviewGraphic()
        ' Draws a new PreviewShape graphic.
        EnablePreview = True
        ' EnablePreview is set first so the new bitmap is sized to, and shown in, the preview box.
        ' This Graphics is never scaled, so the text is placed in pixels.
        Gr = GetGraphicsObject()                                                    ' If gr is not a Graphics Object, this will make it one.
        Gr.Clear(Color.Black)

        ' Calculations to center the text in the Picture Box.
        TextFont = New Font("System", 18, FontStyle.Regular)                        ' Set the Font type, size, and style for the Text.
        Dim TextXY As SizeF
        TextXY = Gr.MeasureString(txtPreview, TextFont)
        Dim Center_X, Center_Y, HalfTextX, HalfTextY As Integer
        HalfTextX = TextXY.Width / 2                                                ' Gets the text width.
        HalfTextY = TextXY.Height / 2                                               ' Gets the Text height.
        Center_X = PictureBoxPreview.Width / 2                                      ' Gets the center of the Picture box in X.
        Center_Y = PictureBoxPreview.Height / 2                                     ' Gets the center of the Picture box in Y.
        Gr.DrawString(txtPreview, TextFont, New SolidBrush(Color.LightGray), CSng(Center_X - HalfTextX), CSng(Center_Y - HalfTextY))
        Me.Invalidate()
    End Sub

    Sub SetUpForSearch()
        ' Changes some of the display items for the Search process.
        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        ' Set so GetGraphicsObject and InitView target the preview box.
        EnablePreview = True
    End Sub

    Sub SetUpForView()
        ' Sets up the Viewer to prepair for screen view.
        MouseX = PictureBoxViewer.Width / 2                                         ' Resets the Mouse position to the center of the screen.
        MouseY = PictureBoxViewer.Height / 2

        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        ' Set so GetGraphicsObject and InitView target the viewer box.
        EnablePreview = False
    End Sub

    ''' <summary>
    ''' Makes a new bitmap on every call, sized to the box at that moment, so a resized box is
    ''' picked up. New Bitmap throws if the box has zero width or height. The returned Graphics has
    ''' no transform yet.
    ''' </summary>
    Function GetGraphicsObject() As Graphics
        ' Dimension any needed variables.
        Dim GrBitMap As Bitmap
        Dim OldImage As Image

        ' Check which object we are working with.
        If EnablePreview = False Then                                                   ' If Viewer or Preview Picture Box.
            ' Get the viewer to place the drawing into.
            GrBitMap = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            OldImage = PictureBoxViewer.Image
            PictureBoxViewer.Image = GrBitMap
        Else
            GrBitMap = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            OldImage = PictureBoxPreview.Image
            PictureBoxPreview.Image = GrBitMap
        End If
        If Gr IsNot Nothing Then Gr.Dispose()
        If OldImage IsNot Nothing Then OldImage.Dispose()

        ' Get the graphic object from the picture box to perform the draw onto.
        Dim GrTemp As Graphics                                                          ' Graphics is provided by the Imports System.Drawing.
        GrTemp = Graphics.FromImage(GrBitMap)

        ' Pass the new graphic object back to the Gr Global.
        Return GrTemp
    End Function

    ''' <summary>
    ''' Needs OriginW and OriginH from ResetOrigin and the sizes from Plot. The body uses Body2 in
    ''' both directions because it is drawn as a square of side Body.
    ''' </summary>
    Sub SetObjectOrigins()
        ' These sets up single points for drawing an accurate object and centering it on the there.
        OriginCYW = OriginW - CInt(CYW / 2)
        OriginCYH = OriginH - CInt(CYH / 2)
        OriginBodyW = OriginW - Body2                                              ' Centers from the component origin.
        OriginBodyH = OriginH - Body2                                              ' This makes it easy to draw a perfect circle from the calculated center.
        OriginLeadW = OriginW - LeadSpace2
        OriginLeadH = OriginH - TermW2
    End Sub

    Sub DrawObject()
        ' Calls the correct draw sub to draw the desired view.
        ' Changes Draw area scales and shift points.

        If (GroupBoxSearch.Visible = True) And (txtPreview = "Nothing Selected") Then
            ' Only the Search panel showing the placeholder text is skipped; the Viewer always
            ' redraws.
            Exit Sub                                                                ' This is to ignor the button select if nothing was selected.
        End If

        SetObjectOrigins()                                                          ' Sets up the origin positions used to center and object better.

        If CheckBoxDimensOn.Checked = True Then
            DrawDimens = True
        Else
            DrawDimens = False
        End If

        If CheckBoxPinNoOn.Checked = True Then
            DrawPinNumbers = True
        Else
            DrawPinNumbers = False
        End If

        ' *** Resets colors to the current screen select colors.
        ' Allows the user to change the color sets while the form is active.
        grBackcolor = scrBackcolor
        grComponentLine = scrComponentLine
        grComponentTerminal = scrComponentTerminal
        grSilk = scrSilk
        grDot = scrDot
        grGoal = scrGoal
        grAssembly = scrAssembly
        grCourtyard = scrCourtyard
        grLand = scrLand
        grText = scrText
        grGrid = scrGrid

        Gr = GetGraphicsObject()                                                    ' If gr is not a Graphics Object, this will make it one. 
        Gr.Clear(grBackcolor)                                                       ' Or it gets passed to the GetGraphicsObject and passs one back.
        ' GetGraphicsObject returns a new Graphics with no transform, so this scale does not
        ' compound across redraws. Every draw sub then works in drawing units, which are the
        ' calculated sizes times 100.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Draws one or two of the objects.
        If (CheckBoxCompOn.Checked = True) And (RadioButtonCompTop.Checked = False) Then DrawCompStd()
        If (CheckBoxGoalsOn.Checked = True) And (RadioButtonGoalsTop.Checked = False) Then DrawGoalsStd()
        If (CheckBoxAsyOn.Checked = True) And (RadioButtonAsyTop.Checked = False) Then DrawAsyStd()
        If (CheckBoxSilkOn.Checked = True) And (RadioButtonSilkTop.Checked = False) Then DrawSilkStd()
        If (CheckBoxCYOn.Checked = True) And (RadioButtonCYTop.Checked = False) Then DrawCYStd()
        If (CheckBoxLandOn.Checked = True) And (RadioButtonLandTop.Checked = False) Then DrawCalculatedLand()

        ' The first pass above skips the layer chosen as top. Clearing every flag and setting only
        ' the top layer's flag before its redraw lets that layer alone add dimension lines, which
        ' each draw sub checks.
        ComponentIsTop = False                                                      ' Sets the layer object is top to false.
        GoalIsTop = False                                                           ' To allow the dimension and lead text,
        AssemblyIsTop = False                                                       '  only if the objects is draw last 
        SilkIsTop = False                                                           '  so they are visible.
        CourtyardIsTop = False
        LandIsTop = False

        ' Draws the top object last so it is visible.
        If RadioButtonCompTop.Checked = True Then                                   ' Individual object redraws over all, so it is visable.
            ' The top layer is drawn even when its On box is unchecked.
            ComponentIsTop = True                                                   ' Sets the layer object is top.
            DrawCompStd()
        ElseIf RadioButtonGoalsTop.Checked = True Then
            GoalIsTop = True
            DrawGoalsStd()
        ElseIf RadioButtonAsyTop.Checked = True Then
            AssemblyIsTop = True
            DrawAsyStd()
        ElseIf RadioButtonSilkTop.Checked = True Then
            SilkIsTop = True
            DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked = True Then
            CourtyardIsTop = True
            DrawCYStd()
        ElseIf RadioButtonLandTop.Checked = True Then
            LandIsTop = True
            DrawCalculatedLand()
        End If

        If CheckBoxGridOn.Checked = True Then DrawGrid()                            ' Draws the grid last so it is on top.
        Me.Invalidate()
    End Sub

#Region "Individual Item Draw Subs"

    Sub DrawCompStd()
        ' ** Draws the Component shape. 

        ' Sets up the pen for the shape outline.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grComponentLine)
        Pn.Width = 10

        ' Defines the pad brush colors.
        Dim PenFill As New SolidBrush(grComponentTerminal)

        ' ******************************************************************************************************************
        ' ** Draws an Aysmetrical Diamond outline for the Body.
        Dim DiamondPoints() As Point = _
        {New Point(OriginBodyW + Body, OriginH - Body2), _
         New Point(OriginBodyW + Body, OriginH + Body2), _
         New Point(OriginBodyW + (Body4), OriginH + Body2), _
         New Point(OriginBodyW, OriginH + (Body4)), _
         New Point(OriginBodyW, OriginH - (Body4)), _
         New Point(OriginBodyW + (Body4), OriginH - Body2)}
        ' Body 200 gives Body2 100 and Body4 50. The right edge spans the full 200, while the left
        ' edge spans only 50 either side of OriginH, with 50-unit chamfers on both left corners.
        Gr.DrawPolygon(Pn, DiamondPoints)

        ' Draws a circle no more than 60 from the diamond
        Gr.DrawEllipse(Pn, OriginBodyW + 30, OriginH - Body2 + 30, Body - 60, Body - 60)

        ' Draws the pads.
        Gr.FillRectangle(PenFill, OriginLeadW, OriginLeadH, TermT, TermW)
        ' Its right edge is OriginW + LeadSpace2, so the outer lead ends are LeadSpace apart,
        ' matching the L dimension.
        Gr.FillRectangle(PenFill, OriginW + LeadSpace2 - TermT, OriginLeadH, TermT, TermW)

        ' Draws the top and height of the part.
        Dim TopH As Integer                                                         ' Top Height distance.
        ' The side view sits 250 units below the courtyard's bottom edge so it does not overlap
        ' the top view.
        TopH = OriginCYH + CYH + 250
        ' The split needs BodyZ over 150. With BodyZ 400, the upper box is 250 tall and the lower
        ' box runs from 250 to 380. The 20 units left at the bottom are filled by the lead strips
        ' below.
        If BodyZ > 150 Then
            Gr.DrawRectangle(Pn, OriginBodyW + 30, TopH, Body - 60, BodyZ - 150)    ' This is the top and lifted off the PCB surface.
            Gr.DrawRectangle(Pn, OriginBodyW, TopH + BodyZ - 150, Body, 130)        ' This draw the botton part of the part.
        Else                                                                        ' Handles minor case.
            Gr.DrawRectangle(Pn, OriginBodyW, TopH, Body, BodyZ)
        End If


        ' Draws the heel fill for being thinner than the pad on a J lead.
        Gr.FillRectangle(PenFill, OriginW - LeadSpace2, TopH + BodyZ - 20, TermT, 20)
        Gr.FillRectangle(PenFill, OriginW + LeadSpace2 - TermT, TopH + BodyZ - 20, TermT, 20)
        PenFill.Dispose()

        ' ******************************************************************************************************************
        ' ****   Draw the dimension lines for the object, if box is checked.
        If (DrawDimens = True) And (ComponentIsTop = True) Then
            ' A - Body length horiz.
            StartW = OriginBodyW
            ' DrawDimensH and DrawDimensV read these shared fields. Any field not set before a
            ' call keeps the value from the previous dimension.
            StartH = OriginH - Body4 - 20
            EndWFit = OriginBodyW + Body
            EndWExtend = EndWFit + 40
            EndHFit = OriginBodyH - 20
            AlignTo = OriginCYH - 60
            TextStr = "A"
            DrawDimensH()

            ' B - Body length vert.
            StartW = OriginBodyW + Body + 20
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + Body
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW + CYW + 60
            Offset = 1
            TextStr = "B"
            DrawDimensV()

            ' L1 - Lead space on horiz.
            StartW = OriginW + LeadSpace2
            StartH = OriginH - TermW2 - 20
            EndWFit = OriginLeadW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            ' 160 above the courtyard puts L 100 beyond A at 60, so the two dimensions stacked
            ' above the part do not overlap.
            AlignTo = OriginCYH - 160
            TextStr = "L"
            DrawDimensH()

            ' W1 - Lead width on vert.
            StartW = OriginLeadW - 20
            StartH = OriginLeadH
            EndWFit = StartW
            EndHFit = OriginH + TermW2
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "W"
            DrawDimensV()

            ' T1 - Heel W horiz.
            StartW = OriginLeadW + TermT
            StartH = OriginLeadH + TermW + 20
            EndWFit = OriginLeadW
            EndWExtend = EndWFit - 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "T"
            DrawDimensH()

            ' S - Heal S horiz.
            StartW = OriginLeadW + TermT
            StartH = OriginH + TermW2 + 20
            EndWFit = OriginW + LeadSpace2 - TermT
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "S"
            DrawDimensH()

            ' H1 - Component height on vert.
            StartW = OriginLeadW - 20
            StartH = TopH + BodyZ
            EndWFit = OriginBodyW + 10
            EndHFit = TopH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "H"
            DrawDimensV()
        End If
    End Sub

    Sub DrawGoalsStd()
        ' ** Draws the Lead contact area.

        ' Sets up the pen for drawing the lines.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grGoal)
        Pn.Width = 1

        ' Change the scale for to draw without line width and reset the scale for the pens and brushes used.
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        Dim OBX, DisBody, OBY, DisBody2, DisBody4 As Integer
        Dim DisBW, DisH, DisW, DisCW, DisG2, DisG As Integer

        ' Integer assignment rounds each scaled value, e.g. 345 * 0.375 = 129.375 becomes 129, so
        ' goal outlines can sit a pixel off the scaled shapes.
        OBX = (OriginBodyW * DrawScale)                                             ' *** corrects horiz origin.
        DisBody = (Body * DrawScale)                                                ' *** corrects body x.
        OBY = (OriginH * DrawScale)                                                 ' *** corrects vert origin.
        DisBody2 = (Body2 * DrawScale)
        DisBody4 = (Body4 * DrawScale)

        DisH = (OriginLeadW * DrawScale)
        DisW = (OriginLeadH * DrawScale)
        DisCW = (TermT * DrawScale)
        DisG2 = (TermW * DrawScale)
        DisBW = (OriginW * DrawScale)
        DisG = (LeadSpace2 * DrawScale)

        ' Draws body GD&T asymmetrical Diamond goal to maintain in Heel, Toe, and height from the Origin, componet OD size.
        Dim DiamondPoints() As Point = _
        {New Point(OBX + DisBody, OBY - DisBody2), _
         New Point(OBX + DisBody, OBY + DisBody2), _
         New Point(OBX + (DisBody4), OBY + DisBody2), _
         New Point(OBX, OBY + (DisBody4)), _
         New Point(OBX, OBY - (DisBody4)), _
         New Point(OBX + (DisBody4), OBY - DisBody2)}
        Gr.DrawPolygon(Pn, DiamondPoints)

        ' Draws the Heel and Toe Rectangle goals.
        Gr.DrawRectangle(Pn, DisH, DisW, DisCW, DisG2)
        ' StartW is borrowed as a temporary here; the dimension code below overwrites it.
        StartW = DisBW + DisG - DisCW
        Gr.DrawRectangle(Pn, StartW, DisW, DisCW, DisG2)

        ' Change the scale back for the drawing.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' *****  Draw the dimension lines for the object, if box is checked.
        If (DrawDimens = True) And (GoalIsTop = True) Then
            ' Sets name of pen.
            Pn.Dispose()
            Pn = New Pen(grText)
            Pn.Width = 5

            ' Sets the font size and such for the text.
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)
            Dim TextBrush As New SolidBrush(grText)

            ' Draw the tow legs of the TOE text name.
            Gr.DrawLine(Pn, OriginW - (HalfC + PadW2) + 20, OriginH, OriginCYW - 40, OriginH)
            ' Text is drawn after the scale is restored, so the 48-point font and the offsets grow
            ' with DrawScale like the shapes.
            Gr.DrawString("TOE", TextFont, TextBrush, OriginCYW - 200, OriginH - 35)
            Dim Points(2) As Point                                                          ' Array for three lines from the fixed points. 
            ' Draw the tow legs of the HEEL  text name.
            Points(0) = New Point(OriginW + (HalfC - PadW2) + 20, OriginH)
            Points(1) = New Point((OriginW + (HalfC - PadW2)) - PadH2 + 20, OriginH - PadH2 - 20)
            Points(2) = New Point(OriginCYW + CYW + 40, OriginH - PadH2 - 20)
            Gr.DrawLines(Pn, Points)
            Gr.DrawString("HEEL", TextFont, TextBrush, CSng(OriginCYW + CYW + 40), CSng(OriginH - PadH2 - 55))

            ' Draw the tow legs of the SIDE text name.
            Points(0) = New Point(OriginW - (HalfC), OriginH - PadH2)
            Points(1) = New Point(OriginW - (HalfC + 80), OriginH - PadH2 - 85)
            Points(2) = New Point(OriginCYW - 40, OriginH - PadH2 - 85)
            Gr.DrawLines(Pn, Points)
            Gr.DrawString("SIDE", TextFont, TextBrush, CSng(OriginCYW - 210), CSng(OriginH - PadH2 - 120))
            TextBrush.Dispose()

            ' G - Goal end to end Horizonal, Bottom.
            StartW = OriginW + (HalfC - PadW2)
            ' G spans the inner pad edges, PadC - PadW; PadC 300 and PadW 100 give 200.
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW - (HalfC - (PadW2))
            EndWExtend = OriginCYW - 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "G"
            DrawDimensH()

            ' Z - Size end to end Horizonal, Top.
            StartW = OriginW - (HalfC + PadW2)
            StartH = OriginH + PadH2 + 20
            EndWFit = OriginW + (HalfC + (PadW2))
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            EndHExtend = EndHFit + 40
            ' 140 below the courtyard is 80 beyond G at 60, so Z and G do not overlap. Z spans the
            ' outer pad edges, PadC + PadW.
            AlignTo = OriginCYH + CYH + 140
            TextStr = "Z"
            DrawDimensH()
        End If
    End Sub

    Sub DrawAsyStd()
        ' ** Draws Assembly symmetrical diamond shape.
        ' Sets up the pen for the shape outline.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grAssembly)
        Pn.Width = 20

        ' ******************************************************************************************************************
        ' ** Draws an Asymmetrical Diamond outline for the Body.
        Dim DiamondPoints() As Point = _
        {New Point(OriginBodyW + Body, OriginH - Body2), _
         New Point(OriginBodyW + Body, OriginH + Body2), _
         New Point(OriginBodyW + (Body4), OriginH + Body2), _
         New Point(OriginBodyW, OriginH + (Body4)), _
         New Point(OriginBodyW, OriginH - (Body4)), _
         New Point(OriginBodyW + (Body4), OriginH - Body2)}
        ' Same outline and points as the body in DrawCompStd, so the assembly outline lies on the
        ' body.
        Gr.DrawPolygon(Pn, DiamondPoints)

        ' ******************************************************************************************************************
        ' ****   Draw the dimension lines for the object.
        If (DrawDimens = True) And (AssemblyIsTop = True) Then
            ' B - Body length vert.
            StartW = OriginBodyW + Body + 20
            StartH = OriginBodyH
            EndWFit = StartW
            EndHFit = OriginBodyH + Body
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW + CYW + 60
            Offset = 1
            TextStr = "B"
            DrawDimensV()

            ' A - Body length horiz.
            StartW = OriginBodyW
            StartH = OriginH - Body4 - 20
            EndWFit = OriginBodyW + Body
            EndWExtend = EndWFit + 40
            EndHFit = OriginBodyH - 20
            AlignTo = OriginCYH - 60
            TextStr = "A"
            DrawDimensH()
        End If
    End Sub

    Sub DrawSilkStd()
        ' ** Draw the symmetrical Gull wing Silk part.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grSilk)
        Pn.Width = 20

        ' Sets up the line start and end points near the origin
        Dim OrX1 As Integer                                                 ' Origin for x start of the silk. OriginW - SilkW2 centered from the component origin. 
        Dim OrY1 As Integer                                                 ' Origin for y start of the silk. OriginH - SilkH2 centered from the component origin. 
        Dim OrY2 As Integer                                                 ' Origin for y end of the silk.  Body2 - (PadH2 + 20). 
        OrX1 = OriginW - SilkW2                                             ' Centers from the component origin.
        OrY1 = OriginH - SilkH2
        ' OrY2 is the room left between the pad clearance (pad half height plus 20) and the body
        ' edge. With Body 200 and PadH 100 it is 100 - (50 + 20) = 30. Each branch below reuses it
        ' for something else.
        OrY2 = Body2 - (PadH2 + 20)

        ' Above Body4 there is room for the full chamfered outline. Otherwise the shortened
        ' outline is drawn; in the example above, 30 is not more than 50, so that one is used.
        If OrY2 > Body4 Then
            ' SilkH past the Pad outside end, draws full height arrow at width zero on the the width side.
            Dim LeftAngle() As Point = _
                {New Point(OrX1 + SilkW, OriginH - PadH2 - 20), _
                 New Point(OrX1 + SilkW, OrY1), _
                 New Point(OrX1 + SilkW4, OrY1), _
                 New Point(OrX1, OrY1 + SilkH4), _
                 New Point(OrX1, OriginH - PadH2 - 20)}
            ' Each open line starts and ends at OriginH plus or minus (PadH2 + 20), 20 units past
            ' the pad edge, leaving a gap where the pads sit.
            Gr.DrawLines(Pn, LeftAngle)
            ' Redraws the same thing below the horizonal axis.  
            'This is very nicely behaved reflection of the first acros the H axis.
            LeftAngle(0) = New Point(OrX1 + SilkW, OriginH + PadH2 + 20)
            LeftAngle(1) = New Point(OrX1 + SilkW, OrY1 + SilkH)
            LeftAngle(2) = New Point(OrX1 + SilkH4, OrY1 + SilkH)
            LeftAngle(3) = New Point(OrX1, OrY1 + SilkH - SilkH4)
            LeftAngle(4) = New Point(OrX1, OriginH + PadH2 + 20)
            Gr.DrawLines(Pn, LeftAngle)
            ' From here OrY2 is an absolute y coordinate, the lower chamfer end, not an offset.
            ' The R1 dimension below starts 30 under it.
            OrY2 = OrY1 + SilkH - SilkH4                                    ' Sets the OrY2 for drawing the dimension on the Width dimension.
        Else
            ' SilkH shortened, draws height arrow at width matching Body4.
            ' Draws really ugly way to force an dimension on the OrY2 Width spec.
            Dim LeftAngle() As Point = _
                {New Point(OrX1 + SilkW, OriginH - PadH2 - 20), _
                 New Point(OrX1 + SilkW, OrY1), _
                 New Point(OrX1 + SilkW4, OrY1), _
                 New Point(OrX1 + SilkW4 - OrY2, OrY1 + OrY2)}      ' Uses the OrY2 number as the dimension offset to the point on the width.
            ' The last segment runs diagonally left and down, OrY2 units each way, so its length
            ' follows the space left beside the pad.
            Gr.DrawLines(Pn, LeftAngle)
            ' Redraws the same thing below the horizonal axis.
            'This is very nicely behaved reflection of the first acros the H axis.
            LeftAngle(0) = New Point((OrX1 + SilkW), OriginH + PadH2 + 20)
            LeftAngle(1) = New Point((OrX1 + SilkW), OrY1 + SilkH)
            LeftAngle(2) = New Point((OrX1 + SilkW4), OrY1 + SilkH)
            LeftAngle(3) = New Point((OrX1 + SilkW4 - OrY2), OriginH + SilkH2 - (OrY2))
            Gr.DrawLines(Pn, LeftAngle)
            ' As in the other branch, OrY2 now holds the absolute y where the lower chamfer ends,
            ' for the R1 dimension.
            OrY2 = OriginH + SilkH2 - (OrY2)                                ' Sets the OrY2 for drawing the dimension on the Width dimension.
        End If

        ' ******************************************************************************************************************
        ' Draws the pin 1 mark, round 50 diameter dot.
        Dim Dot As New SolidBrush(grDot)
        ' The 50-unit dot sits 40 to 90 left of the body and 30 to 80 above the pad top, keeping
        ' it off both.
        Gr.FillEllipse(Dot, OriginBodyW - 90, OriginH - PadH2 - 80, 50, 50)
        Dot.Dispose()

        ' ******************************************************************************************************************
        ' *****  Draw the dimension lines for the object.
        If DrawDimens = True And SilkIsTop = True Then
            ' R2 - Tall silk height on vert.
            StartW = OriginW + SilkW2 + 20
            StartH = OriginH - SilkH2
            EndWFit = StartW
            EndHFit = OriginH + SilkH2
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW + CYW + 60
            Offset = 1
            TextStr = "R2"
            DrawDimensV()

            ' R1 - Silk width on horiz.
            StartW = OriginW - SilkW2
            StartH = OrY2 + 30
            EndWFit = OriginW + SilkW2
            EndWExtend = EndWFit + 40
            EndHFit = OriginH + SilkH2 + 20
            AlignTo = OriginCYH + CYH + 60
            TextStr = "R1"
            DrawDimensH()
        End If
    End Sub

    Sub DrawCYStd()
        ' ** Draws the Courtyard shape.
        ' Sets up the pen for the shape outline.
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grCourtyard)
        Pn.Width = 5

        ' ******************************************************************************************************************
        ' Draws cross lines marking the center.
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)

        ' ******************************************************************************************************************
        ' ** Draws a Rectangular outline for the Courtyard area.
        Gr.DrawRectangle(Pn, OriginCYW, OriginCYH, CYW, CYH)

        ' ******************************************************************************************************************
        ' *****  Draw the dimension lines for the object.
        If DrawDimens = True And CourtyardIsTop = True Then
            ' V2 - Vert horizonal, verticle.
            StartW = OriginCYW + CYW + 20
            StartH = OriginCYH
            EndWFit = StartW
            EndHFit = OriginCYH + CYH
            EndHExtend = EndHFit + 40
            AlignTo = OriginCYW + CYW + 60
            Offset = 1
            TextStr = "V2"
            DrawDimensV()

            ' V1 - Courtyard width on horiz.
            StartW = OriginCYW
            StartH = OriginCYH - 20
            EndWFit = OriginCYW + CYW
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYH - 60
            TextStr = "V1"
            DrawDimensH()
        End If
    End Sub

    Sub DrawCalculatedLand()
        ' ** Draws Calculated Landing shape, except it will not allow the mast and CTR setting used in normal Land calcs.

        ' Resets the pen for the shape outline and set colors for filing the shapes.
        Dim PenFill As New SolidBrush(grLand)

        ' ******************************************************************************************************************
        ' Draws the Lead contact area, one pad left and one pad right.
        Gr.FillRectangle(PenFill, OriginW - (HalfC + PadW2), OriginH - PadH2, PadW, PadH)       ' Left pad, pin 1.
        ' Pads are centred at plus or minus HalfC, so their centres are PadC apart, which is the C
        ' dimension; each is PadW across and PadH tall.
        Gr.FillRectangle(PenFill, OriginW + (HalfC - PadW2), OriginH - PadH2, PadW, PadH)       ' Right pad, pin 2.
        PenFill.Dispose()

        ' ******************************************************************************************************************
        ' Makes the Font size for the Pin 1, and 2 lead pin names.
        If DrawPinNumbers = True Then
            ' Draws the pin 1 & 2 lead names on the landing area.
            If TextFont IsNot Nothing Then TextFont.Dispose()
            TextFont = New Font("System", 48, FontStyle.Regular)                                                ' Set the Font type, size, and style for the Text.
            Dim TextBrush As New SolidBrush(grText)
            ' lead 1 near the center of the left pad.
            Gr.DrawString("1", TextFont, TextBrush, OriginW - HalfC - 30, OriginH - 35)
            ' lead 2 near the center of the right pad.
            Gr.DrawString("2", TextFont, TextBrush, OriginW + HalfC - 25, OriginH - 35)
            TextBrush.Dispose()
        End If                                                                                                  ' EndIf Pin Numbers.

        ' Draws the dimension lines for the object, if box is checked.
        If DrawDimens = True And LandIsTop = True Then
            ' C - Center to Center end to end on the horizonal, verticle, but not offset.
            StartW = OriginW - (HalfC)
            StartH = OriginH - PadH2 - 20
            EndWFit = OriginW + (HalfC)
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH - 60
            TextStr = "C"
            DrawDimensH()

            ' X - Pad center to ceter, Vers and Horiz, verticle.
            StartW = OriginW - (HalfC + PadW2) - 20
            ' X runs up the left pad's height, so it measures PadH.
            StartH = OriginH + PadH2
            EndWFit = StartW
            EndHFit = OriginH - PadH2
            EndHExtend = EndHFit - 40
            AlignTo = OriginCYW - 60
            Offset = 0
            TextStr = "X"
            DrawDimensV()

            ' Y - Pad outside left and right extremes on horizonial.
            StartW = OriginW - (HalfC + PadW2)
            StartH = OriginH + PadH2 + 20
            ' Y spans one pad from outer to inner edge, so it measures PadW.
            EndWFit = OriginW - (HalfC - (PadW2))
            EndWExtend = EndWFit + 40
            EndHFit = StartH
            AlignTo = OriginCYH + CYH + 60
            TextStr = "Y"
            DrawDimensH()
        End If                                                                  ' If DrawDimens Land is true.
    End Sub

#End Region


#End Region

End Class
