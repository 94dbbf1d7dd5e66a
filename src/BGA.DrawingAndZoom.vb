Imports ELMEDEX.ModuleBGACalc
Imports ELMEDEX.ModuleWizard
Partial Public Class BGA
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents txtGrid As System.Windows.Forms.Label


#End Region

    'global variables
#Region "Global Variable Declarations"
    Dim TotalBalls As Integer
    Dim BodyW, BodyH, BodyZ, BodyW2, BodyH2, BodyZ2, BodyZ3, HalfCW, HalfCH, SilkW2, SilkH2 As Integer
    Dim PinCountH, PinCountW, OriginBodyW, OriginBodyH As Integer

    Dim grSilk As Color
    Dim grDot As Color
    Dim grGoal As Color
    Dim grAssembly As Color
    Dim grCourtyard As Color
    Dim grLand As Color
    Dim grText As Color
    Dim grGrid As Color

    Dim GoalIsTop As Boolean
    Dim AssemblyIsTop As Boolean
    Dim SilkIsTop As Boolean

    'Courtyard
    Dim CourtyardIsTop As Boolean

    'land pattern
    Dim LandIsTop As Boolean
    'Positioning
    Dim BallD As Integer
    Dim BallD2 As Integer
    Dim OriginBall1H As Integer
    Dim OriginBall1W As Integer
    Dim drawPitchA As Single 'this is in millimeters
    Dim drawPitchB As Single 'this is millimeters
    Dim PadD As Integer   'this is in Axis coordinate screen pixels not millimeters
    Dim PadD2 As Integer
    Dim PadCH As Integer
    Dim PadCW As Integer

    Dim CYVW As Integer
    Dim CYVH As Integer

    Dim OriginSilkW As Integer
    Dim OriginSilkH As Integer
    Dim SilkW As Integer
    Dim SilkH As Integer

    ''' <summary>
    ''' Screen pixels per drawing unit. Every routine here expects Gr to be scaled by it on entry
    ''' and leaves it that way.
    ''' </summary>
    Dim DrawScale As Single

    Dim WindowW As Integer
    Dim WindowH As Integer
    Dim OriginW As Integer
    Dim OriginH As Integer

    Dim OriginCYVW As Integer
    Dim OriginCYVH As Integer

    Dim OriginPad1W As Integer
    Dim OriginPad1H As Integer

    Dim OffsetW As Integer
    Dim OffsetH As Integer

    Dim DrawDimens As Boolean
    Dim DrawPinNumbers As Boolean
    Dim Gr As Graphics
    Dim Pn As Pen
    Dim Br As SolidBrush
    ''' <summary>
    ''' StartW, StartH, EndW, EndH, AlignTo, TextStr and Offset act as arguments to DrawDimensH and
    ''' DrawDimensV. Set all of them before each call, since earlier calls leave their values
    ''' behind.
    ''' </summary>
    Dim StartW As Single
    Dim StartH As Single
    Dim EndW As Integer
    Dim EndH As Integer
    Dim AlignTo As Integer
    ''' <summary>
    ''' Only DrawDimensV reads this. A value of 0 puts a short dimension's label left of its line;
    ''' any other value puts it right.
    ''' </summary>
    Dim Offset As Integer
    Dim TextStr As String
    Dim TextFont As Font
    Dim MouseMoved As Boolean
    ''' <summary>
    ''' Last mouse position in picture box pixels. ZoomIn, ZoomOut and Center work around this
    ''' point.
    ''' </summary>
    Dim MouseX As Integer
    Dim MouseY As Integer
    Dim StartZoomX As Integer
    Dim StartZoomY As Integer
    Dim SizeX As Integer
    Dim SizeY As Integer
#End Region

    'draw the BGA balls
#Region "DrawGoals"

    'draw goals as per spec
    Public Sub DrawGoalsStd()
        'setup pen
        Pn = New Pen(grGoal)
        Pn.Width = 1.0!
        Dim sBr As New SolidBrush(grGoal)

        'set draw scale to 1 to draw Goals
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)

        ' Gr is now at scale 1, so ball coordinates are multiplied by DrawScale by hand and the
        ' 1-wide pen draws 1 pixel at any zoom. The ScaleTransform after the loop must run, since
        ' each call compounds with the current transform.
        Dim BallW As Integer
        Dim BallH As Integer
        'ball diameters
        BallW = BallD * DrawScale
        BallH = BallD2 * DrawScale

        Dim i As Integer
        Dim X, Y, Pitch As Single

        'get start points a datum for cordinates
        X = OriginW * DrawScale
        Y = OriginH * DrawScale

        'set the pitch in real axis scale then * by drawscale
        Pitch = 100 * DrawScale
        ' One PadLocation unit is 100 drawing units, the same factor DrawCalculatedLand uses, so
        ' the balls line up with the pads.
        For i = 1 To BGACalc.TotalBalls
            'gets center of ball
            StartW = CInt(X + (Pitch * BGACalc.PadLocation(0, i)))
            ' Y is subtracted because PadLocation counts upward while screen coordinates count
            ' downward.
            StartH = CInt(Y - (Pitch * BGACalc.PadLocation(1, i)))
            'draws and moves origin so that center is center of ball

            Gr.DrawEllipse(Pn, StartW - BallH, StartH - BallH, BallW, BallW)

        Next

        'restore drawing scale to the zoom scale
        Gr.ScaleTransform(DrawScale, DrawScale)

        If DrawDimens = True And GoalIsTop = True Then
            If MainForm1.UseCalculator = "BGA" Then
                StartW = CInt(OriginW + (100 * BGACalc.PadLocation(0, 1)))
                If PadD2 > BallD2 Then
                    ' Both branches give StartW plus the larger of PadD2 and BallD2. For example,
                    ' PadD2 30 and BallD2 25 give StartW + 30.
                    StartW = StartW + BallD2 + (PadD2 - BallD2)
                Else
                    StartW = StartW + PadD2 + (BallD2 - PadD2)
                End If
                StartH = OriginPad1H + PadD2
                ' An end point one unit left of the start keeps the span below the text width.
                ' DrawDimensH then takes its short branch and puts the leader and label to the
                ' left.
                EndW = (StartW - 1)
                EndH = StartH
                AlignTo = OriginCYVH - 60
                TextStr = "PERIPHERY"
                DrawDimensH()
            End If
            'draw GX
            StartW = OriginCYVW
            StartH = OriginCYVH + CYVH + 60
            ' DrawDimensH replaces TextFont. When the periphery label has been drawn, this text
            ' uses its 48-point font; otherwise it uses whatever font was set last.
            Gr.DrawString("GX = Side Pad to Pad", TextFont, New SolidBrush(grText), StartW, StartH) 'GX
        End If

    End Sub

#End Region

    'draw the bga aasembly
#Region "DrawAssembly"
    Public Sub DrawAsyStd()
        Pn = New Pen(grAssembly)
        Pn.Width = 10.0!
        Dim sBr As New SolidBrush(grAssembly)
        Dim X As Single
        Dim i As Integer

        X = OriginCYVH + CYVH + 150

        'draws the assembly as ridgit body
        Gr.DrawRectangle(Pn, OriginSilkW, OriginSilkH, SilkW, SilkH)

        'draws the triangle on the assembly
        Dim p(2) As Point
        ' The assembly always gets a pin 1 triangle with 100-unit legs.
        p(0) = New Point(OriginSilkW, OriginSilkH)
        p(1) = New Point(OriginSilkW, OriginSilkH + 100)
        p(2) = New Point(OriginSilkW + 100, OriginSilkH)
        Gr.FillPolygon(sBr, p)

        If DrawDimens = True And AssemblyIsTop = True Then
            'creates the dimensions
            StartW = OriginSilkW
            StartH = OriginSilkH - 20
            EndW = (OriginSilkW + SilkW)
            EndH = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "R1"
            DrawDimensH()

            StartW = OriginSilkW + SilkW + 20
            StartH = OriginSilkH
            EndW = StartW
            EndH = OriginSilkH + SilkH
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 0
            TextStr = "R2"
            DrawDimensV()
        End If

    End Sub

#End Region

    'draw silk screen
#Region "DrawSilk"

    'draw silk screen to IPC standard
    Public Sub DrawSilkStd()
        Pn = New Pen(grSilk)
        Pn.Width = 10.0!
        Dim sBr As New SolidBrush(grSilk)
        Dim dBr As SolidBrush
        Dim X As Single
        Dim I As Integer

        X = OriginCYVH + CYVH + 150

        'draws the rectange of the silkskcreen body
        Gr.DrawRectangle(Pn, OriginSilkW, OriginSilkH, SilkW, SilkH)

        'draws the triangle on the silk screen
        If BGACalc.HasPolarity Then
            ' The silkscreen triangle has 80-unit legs and is drawn only when HasPolarity is set.
            Dim p(2) As Point
            p(0) = New Point(OriginSilkW, OriginSilkH)
            p(1) = New Point(OriginSilkW, OriginSilkH + 80)
            p(2) = New Point(OriginSilkW + 80, OriginSilkH)
            Gr.FillPolygon(sBr, p)
        End If

        'draw 1/2 dot on the inside of pad 1 from silkscreen
        dBr = New SolidBrush(grDot)
        ' The dot is 50 units across, centred 60 units left of the silk outline at height
        ' OriginPad1H + PadD2.
        Gr.FillEllipse(dBr, OriginSilkW - 85, OriginPad1H + PadD2 - 25, 50, 50)

        'creates the dimensions
        If DrawDimens = True And SilkIsTop = True Then
            StartW = OriginSilkW
            StartH = OriginSilkH - 20
            EndW = (OriginSilkW + SilkW)
            EndH = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "R1"
            DrawDimensH()

            StartW = OriginSilkW + SilkW + 20
            StartH = OriginSilkH
            EndW = StartW
            EndH = OriginSilkH + SilkH
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 0
            TextStr = "R2"
            DrawDimensV()
        End If

    End Sub


#End Region

    'draw the device courtyard
#Region "DrawCY"

    'draw Courtyard
    Public Sub DrawCYStd()
        ' A 50-unit cross marks the origin before the courtyard outline is drawn.
        Pn = New Pen(grCourtyard)
        Pn.Width = 5.0!

        'draw pin 1 indicator
        Gr.DrawLine(Pn, OriginW - 25, OriginH, OriginW + 25, OriginH)
        Gr.DrawLine(Pn, OriginW, OriginH - 25, OriginW, OriginH + 25)

        'draw courtyard
        Gr.DrawRectangle(Pn, OriginCYVW, OriginCYVH, CYVW, CYVH)


        If DrawDimens = True And CourtyardIsTop = True Then
            StartW = OriginCYVW
            StartH = OriginCYVH - 20
            EndW = (OriginCYVW + CYVW)
            EndH = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "V1"
            DrawDimensH()

            StartW = OriginCYVW + CYVW + 20
            StartH = OriginCYVH
            EndW = StartW
            EndH = OriginCYVH + CYVH
            AlignTo = OriginCYVW + CYVW + 60
            Offset = 0
            TextStr = "V2"
            DrawDimensV()
        End If


    End Sub


#End Region

    'draws the land pattern
#Region "DrawLand"

    'draws the land pattern
    Public Sub DrawCalculatedLand()
        If Br IsNot Nothing Then Br.Dispose()
        Br = New SolidBrush(grLand)
        If Pn IsNot Nothing Then Pn.Dispose()
        Pn = New Pen(grLand)

        Dim i As Integer
        Dim X As Integer
        Dim Y As Integer

        ' Pad radius in drawing units, never below 5. It also sets the pin-number font size, so
        ' labels grow with the pads.
        Dim Rad As Integer = PadD / 2
        If Rad < 5 Then Rad = 5
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", Rad) 'set the font size to same size as pins

        'write the text on the halfway down the pad
        For i = 1 To BGACalc.TotalBalls

            StartW = CInt(OriginW + (100 * BGACalc.PadLocation(0, i)))
            StartH = CInt(OriginH - (100 * BGACalc.PadLocation(1, i)))

            Pn.Width = PadD
            Gr.FillEllipse(Br, StartW - PadD2, StartH - PadD2, PadD, PadD)

            'write in BGA ID Number
            If DrawPinNumbers = True Then
                TextStr = Wizard.W_BGAPinNumber(i)
                ' An empty pin name leaves its pad unlabelled.
                If TextStr <> "" Then
                    Dim Tsize As SizeF 'holds length of Text string
                    Dim TextH, TextW As Single
                    Tsize = Gr.MeasureString(TextStr, TextFont) 'Returns text sizeF
                    ' Half the measured size is subtracted so the label is centred on the pad.
                    TextW = Tsize.Width / 2 'finds 1/2 of string length
                    TextH = Tsize.Height / 2 'finds 1/2 of string height

                    Using tBr As New SolidBrush(grText)
                        Gr.DrawString(TextStr, TextFont, tBr, StartW - TextW, StartH - TextH)
                    End Using
                End If
            End If
        Next

        ' HasFiducials is compared with the string "T". The last two PadLocation entries, PadArray
        ' - 1 and PadArray, are drawn as fiducials 100 units (one PadLocation unit) across.
        If BGACalc.HasFiducials = "T" Then
            'draw fiducials
            StartW = CInt(OriginW + (100 * BGACalc.PadLocation(0, BGACalc.PadArray - 1)))
            StartH = CInt(OriginH - (100 * BGACalc.PadLocation(1, BGACalc.PadArray - 1)))
            Gr.FillEllipse(Br, StartW - 50, StartH - 50, 100, 100)
            StartW = CInt(OriginW + (100 * BGACalc.PadLocation(0, BGACalc.PadArray)))
            StartH = CInt(OriginH - (100 * BGACalc.PadLocation(1, BGACalc.PadArray)))
            Gr.FillEllipse(Br, StartW - 50, StartH - 50, 100, 100)
        End If


        'draws dimensions
        If DrawDimens = True And LandIsTop = True Then

            'Draw E1
            StartW = OriginPad1W - 20
            ' E1 starts one pitch below OriginPad1H + PadD2 and ends there, so the start is the
            ' larger value. DrawDimensV orders the two ends itself.
            StartH = OriginPad1H + PadD2 + drawPitchB
            EndW = StartW
            EndH = StartH - drawPitchB
            AlignTo = OriginCYVW - 60
            Offset = 0
            TextStr = "E1"
            DrawDimensV()

            'draw line E2
            StartW = OriginBall1W + PadCW + BallD2 - drawPitchA
            StartH = OriginBall1H + PadCH + BallD + 20
            EndW = StartW + drawPitchA
            EndH = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "E2"
            DrawDimensH()

            'draw line C1
            StartW = OriginPad1W + PadD2 + PadCW
            StartH = OriginPad1H - PadD2 - 20
            EndW = OriginPad1W + PadD2
            EndH = StartH
            AlignTo = OriginCYVH - 60
            TextStr = "C1"
            DrawDimensH()

            'draw line C2
            StartW = OriginPad1W + PadCW + PadD + 20
            StartH = OriginPad1H + PadD2
            EndW = StartW
            EndH = OriginPad1H + PadD2 + PadCH
            AlignTo = OriginCYVW + CYVW + 60
            ' A value of 1 puts C2's label right of its line when the span is too short.
            Offset = 1
            TextStr = "C2"
            DrawDimensV()

            'draw line X
            StartW = OriginPad1W + PadD
            StartH = OriginPad1H + PadCH + PadD
            EndW = OriginPad1W
            EndH = StartH
            AlignTo = OriginCYVH + CYVH + 60
            TextStr = "X"
            DrawDimensH()
        End If


    End Sub

#End Region

    'draw the grid lines
#Region "DrawGrid"

    Public Sub DrawGrid()
        'sets scale to one for dot line
        Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
        Dim sBr As New SolidBrush(grGrid)
        Dim i As Single
        Dim H As Integer = PictureBoxViewer.Height
        Dim W As Integer = PictureBoxViewer.Width
        Dim X As Integer = CInt(OriginW * DrawScale)
        Dim Y As Integer = CInt(OriginH * DrawScale)
        ' Offset is 50 screen pixels expressed in drawing units. The step is the largest of 1000,
        ' 500, 200, 100 and 50 that does not exceed it, so dots fall roughly 20 to 50 pixels
        ' apart, or wider once Offset is 50 or less.
        Dim Offset As Integer = CInt(50 / DrawScale)
        ' When 50 pixels cover more than 2000 drawing units, no grid is drawn.
        If Offset > 2000 Then Gr.ScaleTransform(DrawScale, DrawScale) : Exit Sub
        ' For example, DrawScale 0.1 gives Offset 500, a step of 200, the label "2.00" and dots 20
        ' pixels apart.
        If Offset > 1000 Then
            i = 1000
        ElseIf Offset > 500 Then
            i = 500
        ElseIf Offset > 200 Then
            i = 200
        ElseIf Offset > 100 Then
            i = 100
        Else
            i = 50
        End If
        ' The label shows the step in PadLocation units. The "#" format drops the leading zero, so
        ' a step of 50 shows ".50".
        txtGrid.Text = (i / 100).ToString("#.00")
        i = i * DrawScale 'get grid spacing at current drawing scale
        Dim s1 As Single

        'draw up from origin
        Dim s2 As Single = Y
        ' Rows and columns start at the origin and step outward, so every dot sits a whole number
        ' of steps from it. The rightward and downward passes begin one step out so the origin row
        ' and column are drawn only once.
        Do While s2 > 0 'if s2 < 0 then off top so done
            'draw up and left from origin
            s1 = X
            'draw to left max border
            Do While s1 > 0 'if s1 < 0 then off left so done
                'draw the horizontal dot
                Gr.FillRectangle(sBr, s1, s2, 1.0!, 1.0!)
                s1 -= i
            Loop

            'draw up and right from origin
            s1 = X + i
            'draw to right max border
            Do While s1 < W 'if s1 > W then off right so done
                'draw the horizontal dot
                Gr.FillRectangle(sBr, s1, s2, 1.0!, 1.0!)
                s1 += i
            Loop
            s2 -= i
        Loop


        'draw down from origin - 1 grid space in
        s2 = Y + i
        Do While s2 < H 'if s2 > borderDraw then off bottom so done
            'draw left to origin + 1 grid space right
            s1 = X
            'draw to left max border
            Do While s1 > 0 'if s1 < 0 then off left so done
                'draw the horizontal dot
                Gr.FillRectangle(sBr, s1, s2, 1.0!, 1.0!)
                s1 -= i
            Loop

            'draw the line from origin + 1 grid space right
            s1 = X + i
            'draw to right max border
            Do While s1 < W 'if s1 > W then off right so done
                'draw the horizontal dot
                Gr.FillRectangle(sBr, s1, s2, 1.0!, 1.0!)
                s1 += i
            Loop
            s2 += i
        Loop

        'restore drawing scale to zoom scale
        Gr.ScaleTransform(DrawScale, DrawScale)
    End Sub


#End Region

    'draw dimension lines
#Region "DrawDimens"

    'draw horizontal dimension
    Public Sub DrawDimensH()
        'draws the dimensions
        If DrawDimens <> True Then Exit Sub

        'set up pen
        Pn = New Pen(grText)
        ' This replaces the shared Pn and, below, TextFont. Anything drawn after this call gets
        ' this pen and the 48-point font.
        Pn.Width = 5.0!

        'set up font
        TextFont = New Font("System", 48)

        'StartW, Borders the end of the max and min values on the H axis
        Dim Max As Single
        Dim Min As Single
        Min = StartW
        Max = EndW

        'Offsets for text location
        Dim Os1 As Single   'First nudge for dimension text
        Dim Os2 As Single   'change in X/W axis of dimension text
        Dim Os3 As Single   'change in Y/H axis of dimension text
        Dim TSize As SizeF 'holds length of Text string

        'get length of text string
        TSize = Gr.MeasureString(TextStr, TextFont)
        Os2 = TSize.Width
        ' The line is broken 20 units either side of the text, and the text starts 5 units right
        ' of exact centring.
        Os1 = (0.5 * Os2) - 5           'sets Nudge to its value
        Os2 = (0.5 * Os2) + 20          'sets Offset to its value

        ' This is the text top that puts the label's vertical centre on the dimension line.
        Os3 = AlignTo - (TSize.Height / 2)

        'draws the extension lines
        DrawExtensionH()

        'swaps the values for Max and Min in case StartW/H > EndW/H
        If StartW > EndW Then
            Min = EndW
            Max = StartW
        End If

        'if extension length > text string then center string and draw arrow heads
        Dim ExtensionLength As Single = (Max - Min) - (TSize.Width + 100)
        ' The span must exceed the text width plus 100 units for the label to sit centred in a
        ' split line. For example, a 60-unit label needs a span of more than 160 units.
        If ExtensionLength > 0 Then
            Dim Mid As Single
            ' Mid is taken from StartW and EndW, so it comes out the same whichever end is larger.
            Mid = StartW + (0.5 * (EndW - StartW))

            'draw dimension line(s)
            Gr.DrawLine(Pn, Min, AlignTo, Mid - Os2, AlignTo)
            Gr.DrawLine(Pn, Max, AlignTo, Mid + Os2, AlignTo)

            'draw text
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), Mid - Os1, Os3)
        Else
            ' When the span is too short, the line runs 40 units past EndW in the direction of
            ' travel. The label then starts 10 units beyond that point, or ends 10 units before it
            ' when the line is drawn leftward.
            Dim Length As Single
            'when extension length < than text string then offset text and do not
            'draw arrow heads

            'make the spacing correct
            If StartW < EndW Then
                'when end point > start
                Max = EndW + 40
                Length = Max + 10
            Else
                'when end point < start
                Max = EndW - 40
                Length = Max - (TSize.Width) - 10
            End If

            'draw extension line
            Gr.DrawLine(Pn, StartW, AlignTo, Max, AlignTo)

            'draw text
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), Length, Os3)

        End If

    End Sub

    'draw horizontal dimension extension line
    Public Sub DrawExtensionH()
        ' Extension lines overshoot the dimension line by 20 units on the side away from the
        ' feature. Only StartH is compared, so both ends are taken to lie on the same side. The
        ' end ticks are 45-degree slashes 20 units across.
        Dim Orientation As Single = 20
        If AlignTo < StartH Then Orientation = -20 'checks to see if the points are abuv or below the dimension point

        'draw start point extension line
        Gr.DrawLine(Pn, StartW, StartH, StartW, AlignTo + Orientation)

        'draw end point extension
        Gr.DrawLine(Pn, EndW, EndH, EndW, AlignTo + Orientation)

        'draw home icons
        Gr.DrawLine(Pn, StartW + 10, AlignTo - 10, StartW - 10, AlignTo + 10)
        Gr.DrawLine(Pn, EndW + 10, AlignTo - 10, EndW - 10, AlignTo + 10)
    End Sub

    'draws vertical dimension lines
    Public Sub DrawDimensV()
        If DrawDimens <> True Then Exit Sub

        'set up pen
        Pn = New Pen(grText)
        Pn.Width = 5.0!

        'set up font
        TextFont = New Font("System", 48)

        'StartW, Borders the end of the max and min values on the H axis
        Dim Max As Single
        Dim Min As Single
        Min = StartH
        Max = EndH

        'Offsets for text location
        Dim H1 As Single   'First nudge for dimention text
        Dim W1 As Single   'change in X/W axis of dimension text
        Dim H2 As Single   'change in Y/H axis of dimension text
        Dim W2 As Single
        Dim TSize As SizeF 'holds length of Text string

        'get length of text string
        TSize = Gr.MeasureString(TextStr, TextFont)
        W1 = TSize.Width
        H1 = (0.5 * W1) - 5           'sets offset to its value

        H2 = TSize.Height / 2
        W2 = (0.5 * TSize.Height) + 20

        'draw extension lines
        DrawExtensionV()

        'swaps the values for Max and Min in case StartW/H > EndW/H
        If StartH > EndH Then
            Min = EndH
            Max = StartH
        End If

        'if extension length > text string then center string and draw arrow heads
        Dim ExtensionLength As Single = (Max - Min) - (TSize.Height + 100)

        ' As in DrawDimensH, the span must exceed the text height plus 100 units for the label to
        ' be centred.
        If ExtensionLength > 0 Then
            Dim Mid As Single
            Mid = StartH + (0.5 * (EndH - StartH))

            'draw dimension line(s)
            Gr.DrawLine(Pn, AlignTo, Min, AlignTo, Mid - W2)
            Gr.DrawLine(Pn, AlignTo, Max, AlignTo, Mid + W2)

            'draw text
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - H1, Mid - H2)
        Else
            'when extension length < than text string then offset text and do not
            'draw arrow heads
            If StartH < EndH Then
                ' When the span is too short, the line runs 40 units past EndH and then jogs 40
                ' units sideways. The label sits 20 units beyond the jog, centred on it: left when
                ' Offset is 0, right otherwise.
                If Offset = 0 Then
                    'draw extension line
                    Dim p2(2) As Point
                    p2(0) = New Point(AlignTo, StartH)
                    p2(1) = New Point(AlignTo, EndH + 40)
                    p2(2) = New Point(AlignTo - 40, EndH + 40)

                    Gr.DrawLines(Pn, p2)

                    'draw text
                    Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - 60 - W1, EndH + 40 - H2)
                Else
                    'draw extension line
                    Dim p2(2) As Point
                    p2(0) = New Point(AlignTo, StartH)
                    p2(1) = New Point(AlignTo, EndH + 40)
                    p2(2) = New Point(AlignTo + 40, EndH + 40)

                    Gr.DrawLines(Pn, p2)
                    'draw text
                    Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo + 60, EndH + 40 - H2)
                End If

            Else
                'when end point < start
                If Offset = 0 Then
                    'draw extension line
                    Dim p2(2) As Point
                    p2(0) = New Point(AlignTo, StartH)
                    p2(1) = New Point(AlignTo, EndH - 40)
                    p2(2) = New Point(AlignTo - 40, EndH - 40)

                    Gr.DrawLines(Pn, p2)

                    'draw text
                    Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo - 60 - W1, EndH - 40 - H2)
                Else
                    'draw extension line
                    Dim p2(2) As Point
                    p2(0) = New Point(AlignTo, StartH)
                    p2(1) = New Point(AlignTo, EndH - 40)
                    p2(2) = New Point(AlignTo + 40, EndH - 40)

                    Gr.DrawLines(Pn, p2)

                    'draw text
                    Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), AlignTo + 60, EndH - 40 - H2)
                End If

            End If
        End If
    End Sub

    'draw vertical dimention extension lines
    Public Sub DrawExtensionV()
        Dim Orientation As Single = 20
        If AlignTo < StartW Then Orientation = -20 'checks to see if the points are abuv or below the dimension point

        'draw start point extension line
        Gr.DrawLine(Pn, StartW, StartH, AlignTo + Orientation, StartH)

        'draw end point extension
        Gr.DrawLine(Pn, EndW, EndH, AlignTo + Orientation, EndH)

        'draw home icons
        Gr.DrawLine(Pn, AlignTo + 10, StartH - 10, AlignTo - 10, StartH + 10)
        Gr.DrawLine(Pn, AlignTo + 10, EndH - 10, AlignTo - 10, EndH + 10)
    End Sub

#End Region

    'draws intersect to find center of gal pad 1
#Region "DrawIntersect"

    'draws the intersect at the starting point
    Public Sub DrawIntersect()
        ' The two strokes form one 20-unit diagonal through the start point, drawn with whatever
        ' pen was set last.
        Gr.DrawLine(Pn, StartW, StartH, StartW + 10, StartH - 10)
        Gr.DrawLine(Pn, StartW, StartH, StartW - 10, StartH + 10)
    End Sub
#End Region

    'zoom and pan code
#Region "Zoom&PanCode"

    'resize window variables
    Private Sub ReSizeWindow(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        'reset the view when picturebox height and width are more than 200
        If PictureBoxViewer.Height > 200 And PictureBoxViewer.Width > 200 And EnableResize = True Then Home()

    End Sub

    Public Sub InitZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseDown

        ' Only the left button starts a drag. Further presses during a drag keep the first corner,
        ' and any other button cancels the drag.
        If (e.Button = MouseButtons.Left) Then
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

    Public Sub ScaleZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseMove
        MouseX = e.X
        MouseY = e.Y
        If Zooming = True Then
            ' Once the left button is no longer down, the drag ends here, though the rectangle is
            ' still drawn this one time.
            If MouseButtons <> MouseButtons.Left Then
                Zooming = False
                MouseMoved = False
            End If
            ' Redrawing the scene erases the previous rubber-band rectangle.
            DrawObject() 'clear the draw area
            ' The rectangle is drawn at scale 1 so mouse pixels can be used directly.
            Gr.ScaleTransform(1 / DrawScale, 1 / DrawScale)
            Pn = New Pen(Color.White) 'set the draw pen
            Pn.Width = 1.0!

            'to draw from any corner instead of the start corner
            SizeX = e.X - StartZoomX 'size
            SizeY = e.Y - StartZoomY
            ' Width and height are made positive, with the corner at the smaller coordinates, so
            ' the rectangle draws whichever way the drag runs.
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
            If (SizeX > 10 Or SizeX < -10) And (SizeY > 10 Or SizeY < -10) Then
                MouseMoved = True
            End If
            Gr.ScaleTransform(DrawScale, DrawScale)
            Refresh()
        End If

    End Sub

    Public Sub FinishZoom(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxViewer.MouseUp
        Dim CntrX As Integer
        Dim CntrY As Integer

        ' A zoom applies only after a drag of more than 10 pixels both ways. A plain click leaves
        ' the scale and offsets alone and only redraws.
        If SizeX <> 0 And SizeY <> 0 And MouseMoved = True Then
            'gets the windows w and h and calculates the center x and y
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
            CntrX = WindowW / 2 'center in WindowWdows pixels
            CntrY = WindowH / 2

            'Subtract difference between current and new centers
            OffsetW = OffsetW + (CntrX - CInt(StartZoomX + (SizeX / 2))) / DrawScale
            OffsetH = OffsetH + (CntrY - CInt(StartZoomY + (SizeY / 2))) / DrawScale

            'ScaleX = Window larger/square dimension size from start point
            Dim ScaleX As Single = Math.Abs(WindowW / SizeX)
            Dim ScaleY As Single = Math.Abs(WindowH / SizeY)

            ' The smaller ratio is used so the whole rectangle stays visible. For example, an 800
            ' x 600 window and a 200 x 100 drag give ratios 4 and 6, and the scale is multiplied
            ' by 4.
            If ScaleX < ScaleY Then
                DrawScale = DrawScale * ScaleX
            Else
                DrawScale = DrawScale * ScaleY 'use to scale draw size
            End If

            ResetOrigin()
        End If

        Zooming = False
        MouseMoved = False

        DrawObject()

    End Sub

    Public Sub PictureBoxViewer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxViewer.MouseLeave

        ' This parks the zoom point at the centre. Keyboard and menu zooms after the mouse leaves
        ' then leave the view where it is, as long as WindowW and WindowH match the box size.
        MouseX = (PictureBoxViewer.Width / 2)
        MouseY = (PictureBoxViewer.Height / 2)
    End Sub


    'pan zoom and home pictures code
    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown

        If e.KeyCode = Keys.PageUp Then 'page up
            ZoomIn()

        ElseIf e.KeyCode = Keys.NumPad9 Then 'numpad 9
            ZoomIn()

        ElseIf e.KeyCode = Keys.PageDown Then 'page down
            ZoomOut()

        ElseIf e.KeyCode = Keys.NumPad3 Then 'numpad 3
            ZoomOut()

        ElseIf e.KeyCode = Keys.NumPad4 Then 'numpad 4
            PanLeft()

        ElseIf e.KeyCode = Keys.NumPad6 Then 'numpad 6
            PanRight()

        ElseIf e.KeyCode = Keys.NumPad8 Then 'numpad 8
            PanUp()

        ElseIf e.KeyCode = Keys.NumPad2 Then 'numpad 2
            PanDown()

        ElseIf e.KeyCode = Keys.Home Then 'home
            Home()

        ElseIf e.KeyCode = Keys.NumPad7 Then 'numpad 7
            Home()

        ElseIf e.KeyCode = Keys.Insert Then 'insert
            Center()

        ElseIf e.KeyCode = Keys.NumPad0 Then 'numpad 0
            Center()

        ElseIf e.KeyCode = Keys.Escape Then 'escape key
            DrawObject() : Refresh() 'get rid of zomming rectangle

        End If
        ' Any key cancels a rubber-band drag in progress.
        Zooming = False

    End Sub

    Public Sub Home()

        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        InitView()
        ResetOrigin()
        DrawObject()
        ' Select gives the picture box keyboard focus so its KeyDown handler receives the zoom and
        ' pan keys.
        PictureBoxViewer.Select()
    End Sub

    Public Sub ZoomIn()
        'move up attempt
        OffsetH = OffsetH + (CInt(WindowH / 2) - MouseY) / DrawScale
        ' The shift is the mouse's pixel distance from the window centre, divided by the scale
        ' before the zoom step to give drawing units.
        OffsetW = OffsetW + (CInt(WindowW / 2) - MouseX) / DrawScale

        ' 1.25 and 0.75 are not inverses: one step in followed by one step out leaves 0.9375 of
        ' the scale.
        DrawScale = DrawScale * 1.25
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub ZoomOut()
        'move up attempt
        OffsetH = OffsetH + (CInt(WindowH / 2) - MouseY) / DrawScale
        OffsetW = OffsetW + (CInt(WindowW / 2) - MouseX) / DrawScale

        DrawScale = DrawScale * 0.75
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanUp()
        ' A pan step is a quarter of the window converted to drawing units, so it covers the same
        ' share of the view at any zoom. For example, 600 pixels at scale 0.5 moves 300 units. The
        ' offsets are Integer, so each step is rounded.
        OffsetH = OffsetH + (0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanDown()
        OffsetH = OffsetH - (0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanLeft()
        OffsetW = OffsetW + (0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanRight()
        OffsetW = OffsetW - (0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub Center()
        Dim CntrX As Single
        Dim CntrY As Single
        CntrX = (PictureBoxViewer.Width / 2)
        CntrY = (PictureBoxViewer.Height / 2)
        ' This moves the point under the mouse to the centre. The pixel distance is divided by
        ' DrawScale to give drawing units.
        OffsetW = OffsetW + (CntrX - MouseX) / DrawScale
        OffsetH = OffsetH + (CntrY - MouseY) / DrawScale
        ResetOrigin()
        DrawObject()
    End Sub

#Region "Menu ZoomPan Calls"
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

#End Region

#End Region

End Class
