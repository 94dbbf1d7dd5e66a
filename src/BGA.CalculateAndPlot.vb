' Turns the values typed into the land-pattern form into a calculation and then a scaled drawing.
' Calculate copies the form fields into BGACalc, encodes the ball grid, runs CalculateIPC and
' shows the results and warnings. Plot, InitView, ResetOrigin and SetObjectOrigins must run in
' that order to derive sizes, scale and origins. DrawObject then paints every layer through the
' shared Gr object. GetGraphicsObject swaps a fresh bitmap into whichever picture box
' EnablePreview selects, so SetUpForSearch or SetUpForView must run first to choose the target.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing


Partial Public Class BGA
    Inherits System.Windows.Forms.Form

    Public Sub Calculate()
        Dim ListColCount As Integer
        Dim BallCount As Integer
        Dim CalculateBall As Integer

        ' CalculateEnabled gates the whole routine, so the form can be filled in without
        ' recalculating on every change.
        If CalculateEnabled = False Then Exit Sub

        txtPinsTotal.Text = TotalBalls.ToString("0") : txtPinsTotal.Visible = True : TextBoxTotalBalls.Visible = False : LabelPinsTotal.Text = "Total"
        BGACalc.PitchA = CDbl(TextBoxColumnPitch.Text) : BGACalc.PitchB = CDbl(TextBoxRowPitch.Text) : BGACalc.BallNom = CDbl(TextBoxBall.Text)
        ' Ball tolerance, ball type and process settings are sent only for the BGA calculator; the
        ' LGA path leaves those BGACalc values as they were.
        If MainForm1.UseCalculator = "BGA" Then
            BGACalc.BallVar = CDbl(TextBoxBallVar.Text)
            If RadioButtonNCBalls.Checked Then BGACalc.BallType = 1 Else BGACalc.BallType = 0
            If CheckBoxSettings.Checked Then BGACalc.UseMySettings = "T" Else BGACalc.UseMySettings = "F"
            BGACalc.BallPercent = CInt(TextBoxBallPercent.Text) : BGACalc.Xrnd = CDbl(TextBoxXRnd.Text)
            BGACalc.FabTol = CDbl(TextBoxFabTol.Text) : BGACalc.AsyTol = CDbl(TextBoxAsyTol.Text)
            BGACalc.MinGx = CDbl(TextBoxMinGx.Text)
        End If
        BGACalc.CYExcess = CDbl(TextBoxCYExcess.Text) : BGACalc.RowCount = RowCount : BGACalc.ColumnCount = ColumnCount
        ' Run-length encodes BGArray into strBGArray as alternating counts, first of empty slots
        ' and then of filled slots, each followed by a dot. For example, slots "", "x", "x", "",
        ' "x" give 1.2.1.1. A grid that starts with a ball begins with 0.
        BallCount = 1
        BGACalc.strBGArray = ""

        While (BallCount <= ArraySize)
            ListColCount = 0
            While (BGArray(BallCount) = "" And BallCount <= ArraySize) : BallCount = BallCount + 1 : ListColCount = ListColCount + 1 : End While
            BGACalc.strBGArray = BGACalc.strBGArray & ListColCount.ToString("0") & "."
            ListColCount = 0
            While (BGArray(BallCount) <> "" And BallCount <= ArraySize) : BallCount = BallCount + 1 : ListColCount = ListColCount + 1 : End While
            BGACalc.strBGArray = BGACalc.strBGArray & ListColCount.ToString("0") & "."
        End While
        ' The loop always leaves one trailing dot, and this removes it.
        CalculateBall = BGACalc.strBGArray.LastIndexOf(".")
        BGACalc.strBGArray = BGACalc.strBGArray.Remove(CalculateBall, 1)
        BGACalc.TotalBalls = TotalBalls
        BGACalc.Aref = CDbl(TextBoxAref.Text) : BGACalc.Bref = CDbl(TextBoxBref.Text) : BGACalc.Hmax = CDbl(TextBoxHmax.Text)

        If CheckBoxFid.Checked = True Then BGACalc.HasFiducials = "T" Else BGACalc.HasFiducials = "F"
        BGACalc.IncludeHeight = CheckBoxHinName.Checked

        ' The flag is cleared before the call so a mismatch from an earlier run cannot stop this
        ' one. Recalculate is disabled even when the run ends early.
        BGACalc.ReconciliationError = False
        BGACalc.CalculateIPC()
        ButtonRecalculate.Enabled = False
        If BGACalc.ReconciliationError Then Exit Sub

        If MainForm1.UseCalculator = "BGA" Then
            ' Saves the settings into the Process row of BGAProc. The percentage is stored as a
            ' fraction, so 25 becomes 0.25, in column 2 for collapsing balls and column 3
            ' otherwise.
            If CheckBoxSettings.Checked = True Then
                BGAProc(Process, 1) = CheckBoxSettings.CheckState
                If RadioButtonCBalls.Checked = True Then BGAProc(Process, 2) = CDbl(TextBoxBallPercent.Text) * 0.01 Else BGAProc(Process, 3) = CDbl(TextBoxBallPercent.Text) * 0.01
                BGAProc(Process, 4) = CDbl(TextBoxXRnd.Text)
                BGAProc(Process, 5) = CDbl(TextBoxFabTol.Text) : BGAProc(Process, 6) = CDbl(TextBoxAsyTol.Text)
                BGAProc(Process, 7) = CDbl(TextBoxMinGx.Text)
            End If
            txtMMC.Text = BGACalc.MMC.ToString("0.00") : txtLMC.Text = BGACalc.LMC.ToString("0.00")
            txtPeriphery.Text = BGACalc.Periphery.ToString("0.00")
        End If
        'PLOT ALL DATA
        txtPitchE1.Text = BGACalc.PitchB.ToString("0.00") : txtPitchE2.Text = BGACalc.PitchA.ToString("0.00")
        txtX1.Text = BGACalc.PadX.ToString("0.00")
        txtC1.Text = BGACalc.C1.ToString("0.00") : txtC2.Text = BGACalc.C2.ToString("0.00")
        txtV1.Text = BGACalc.V1.ToString("0.00") : txtV2.Text = BGACalc.V2.ToString("0.00")
        txtR1.Text = BGACalc.R1.ToString("0.00") : txtR2.Text = BGACalc.R2.ToString("0.00")
        txtGXmin.Text = BGACalc.GXmin.ToString("0.00")

        ToolBarButtonPrint.Enabled = True

        ' Warnings are rebuilt from empty on each run; the message panel is shown only if some
        ' text is added below.
        PictureBoxWarn.Visible = False : PanelMsgbox.Visible = False : txtWarning = ""
        ' Only input that came from a search is checked against the calculation. Any difference is
        ' wrapped in a message that carries BGACalc's version and build date.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            Dim TextDerived As String
            If MainForm1.UseCalculator = "BGA" Then TextDerived = BGACalc.VerifyBGA() Else TextDerived = BGACalc.VerifyLGA()
            If TextDerived <> "" Then
                TextDerived = Messages.MessageLandDifference(BGACalc.SWVersion, BGACalc.BuildDate, TextDerived)
                txtWarning = txtWarning & TextDerived
            End If
        End If

        ' The land name, the wizard's decal and part names, and the window title all come from the
        ' same source: the main search, the local search or the calculator.
        If MainForm1.InputFromSearch Then
            TextBoxlandName.Text = MainForm1.LandName : Wizard.DecalName = MainForm1.LandName : Wizard.PartName = MainForm1.LandName
            Text = TitleView & TitleType & MainForm1.LandName
        ElseIf InputFromLocalSearch Then
            TextBoxlandName.Text = SearchLandName : Wizard.DecalName = SearchLandName : Wizard.PartName = SearchLandName
            Text = TitleCalc & TitleType & SearchLandName
        Else
            TextBoxlandName.Text = BGACalc.LandName : Wizard.DecalName = BGACalc.LandName : Wizard.PartName = BGACalc.LandName
            Text = TitleCalc & TitleType & BGACalc.LandName
        End If
        If MainForm1.InputFromSearch = False And MainForm1.OptionLibrarian = True And GroupBoxVeiwer.Visible = True Then ToolBarButtonWizard.Enabled = True
        If BGACalc.TrimPeriphery Then txtWarning = txtWarning & "Pad diameter is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Every BGACalc dimension is multiplied by 100, so one drawing unit is 0.01 of the
    ''' calculator's unit. The halves are kept so later routines can centre shapes on a point.
    ''' </summary>
    Public Sub Plot()
        '**********************************************************************************
        'CONVERT FROM METRIC TO ENGLISH FOR DRAWING ROUTINES     
        drawPitchA = (100 * BGACalc.PitchA)
        drawPitchB = (100 * BGACalc.PitchB)
        BallD = 100 * BGACalc.BallNom : BodyZ = BodyZ - BallD  'BodyZ to Component Height
        BodyW = 100 * BGACalc.Aref : BodyH = 100 * BGACalc.Bref
        PinCountH = RowCount : PinCountW = ColumnCount
        BodyZ = 100 * BGACalc.Hmax : PadD = 100 * BGACalc.PadX
        PadCW = 100 * BGACalc.C1 : PadCH = 100 * BGACalc.C2
        CYVW = 100 * BGACalc.V1 : CYVH = 100 * BGACalc.V2
        SilkW = 100 * BGACalc.R1 : SilkH = 100 * BGACalc.R2
        BallD2 = BallD / 2 : PadD2 = PadD / 2 : HalfCW = PadCW / 2 : HalfCH = PadCH / 2
        SilkW2 = SilkW / 2 : SilkH2 = SilkH / 2 : BodyW2 = BodyW / 2 : BodyH2 = BodyH / 2
        BodyZ2 = BodyZ / 2.0# : BodyZ3 = BodyZ / 3 : CYVW2 = CYVW / 2 : CYVH2 = CYVH / 2

        OffsetW = OffsetWHome : OffsetH = OffsetHHome                   'Offset homes from current viewer size.
        ' MaxW and MaxH are the full drawing extent. Width is the courtyard plus 800. Height is
        ' the courtyard plus the side view below it (BodyZ) plus 1300 of margin and label space.
        MaxW = CYVW + 800 : MaxH = BodyZ + CYVH + 1300
    End Sub
    ''' <summary>
    ''' WindowW and WindowH come from the picture box that GetGraphicsObject will draw into.
    ''' </summary>
    Public Sub InitView()
        Dim ScaleW As Single, ScaleH As Single
        '**********************************************************************************
        If EnablePreview = False Then WindowW = PictureBoxViewer.Width : WindowH = PictureBoxViewer.Height _
        Else WindowW = PictureBoxPreview.Width : WindowH = PictureBoxPreview.Height
        ' The smaller ratio is kept so the whole extent fits. For a 400 by 300 window and an
        ' extent of 2000 by 3000, the ratios are 0.2 and 0.1, so the scale is 0.1.
        ScaleW = WindowW / MaxW : ScaleH = WindowH / MaxH
        If ScaleW < ScaleH Then DrawScaleInit = ScaleW Else DrawScaleInit = ScaleH
        DrawScale = DrawScaleInit

    End Sub
    ''' <summary>
    ''' Origins are in drawing units. Because DrawObject applies ScaleTransform, half the window
    ''' divided by DrawScale is the window centre.
    ''' </summary>
    Public Sub ResetOrigin()
        Dim CYRadius As Single
        '************************************************************
        If DrawScale < 0.01 Then DrawScale = 0.01 Else If DrawScale > 10 Then DrawScale = 10
        If EntryOK = False Then
            OriginW = 0.5 * WindowW / DrawScale + OffsetW : OriginH = 0.5 * WindowH / DrawScale + OffsetH
        Else
            ' CYRadius reduces to half the courtyard size. The width therefore moves the origin
            ' right by 400 ((CYVW + 800)/2 - CYVW/2). The height moves it up by (BodyZ + 1300)/2,
            ' which leaves room for the side view drawn under the courtyard.
            CYRadius = MaxW * (CYVW2 / MaxW) : OriginW = 0.5 * WindowW / DrawScale + MaxW / 2.0# - CYRadius + OffsetW
            CYRadius = MaxH * (CYVH2 / MaxH) : OriginH = 0.5 * WindowH / DrawScale - MaxH / 2.0# + CYRadius + OffsetH
        End If
    End Sub
    ''' <summary>
    ''' Turns the centre origin into the top-left corners that the drawing calls need. PitchW and
    ''' PitchH are half the array span and are held as whole units.
    ''' </summary>
    Public Sub SetObjectOrigins()
        Dim PitchW As Integer, PitchH As Integer
        '************************************************************
        PitchW = (PinCountW - 1) * drawPitchA / 2 : PitchH = (PinCountH - 1) * drawPitchB / 2

        ' Ball 1 sits at the top-left of the array. For 3 columns at pitch 100, PitchW is 100, so
        ' the corner of ball 1 is 100 plus its radius left of OriginW.
        OriginBall1W = OriginW - PitchW - BallD2 : OriginBall1H = OriginH - PitchH - BallD2
        OriginPad1W = OriginW - PitchW - PadD2 : OriginPad1H = OriginH - PitchH - PadD2
        OriginBodyW = OriginW - BodyW2 : OriginBodyH = OriginH - BodyH2
        OriginSilkW = OriginW - SilkW2 : OriginSilkH = OriginH - SilkH2
        OriginCYVW = OriginW - CYVW / 2 : OriginCYVH = OriginH - CYVH / 2
    End Sub
    ''' <summary>
    ''' Origins are refreshed before any early exit, so they always match the current Plot and
    ''' ResetOrigin values.
    ''' </summary>
    Public Sub DrawObject()
        '************************************************************
        SetObjectOrigins()
        ' Draws nothing while the search panel is shown with nothing selected, or when the scale
        ' is too small to draw.
        If GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then Exit Sub
        If DrawScale < 0.005 Then Exit Sub
        If CheckBoxDimensOn.Checked = True Then DrawDimens = True Else DrawDimens = False
        If CheckBoxPinNoOn.Checked = True Then DrawPinNumbers = True Else DrawPinNumbers = False
        ' SET COLORS
        grBackcolor = scrBackcolor : grComponentLine = scrComponentLine : grComponentTerminal = scrComponentTerminal
        grSilk = scrSilk : grDot = scrDot : grGoal = scrGoal
        grAssembly = scrAssembly : grCourtyard = scrCourtyard : grLand = scrLand
        grText = scrText : grGrid = scrGrid
        ' Gets a fresh bitmap and Graphics. After ScaleTransform, every coordinate below is in
        ' drawing units rather than pixels.
        Gr = GetGraphicsObject()
        'CLEAR DRAWING AREA
        Gr.Clear(grBackcolor)
        ' SCALE THE DRAWING TO PIXEL AMOUNT
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Pass one draws each enabled layer that is not chosen as top. The IsTop flags stay false
        ' here, so DrawCompStd adds no dimensions in this pass.
        ComponentIsTop = False : GoalIsTop = False : AssemblyIsTop = False : SilkIsTop = False : CourtyardIsTop = False : LandIsTop = False
        If CheckBoxCompOn.Checked = True And RadioButtonCompTop.Checked = False Then DrawCompStd()  'DRAW COMPONENT IF CheckBoxed
        If CheckBoxGoalsOn.Checked = True And RadioButtonGoalsTop.Checked = False Then DrawGoalsStd()
        If CheckBoxAsyOn.Checked = True And RadioButtonAsyTop.Checked = False Then DrawAsyStd()
        If CheckBoxSilkOn.Checked = True And RadioButtonSilkTop.Checked = False Then DrawSilkStd()
        If CheckBoxCYOn.Checked = True And RadioButtonCYTop.Checked = False Then DrawCYStd()
        If CheckBoxLandOn.Checked = True And RadioButtonLandTop.Checked = False Then DrawCalculatedLand()
        ' Pass two draws only the layer chosen as top, last, so it covers the others. Its IsTop
        ' flag is set just before it is drawn.
        ComponentIsTop = False : GoalIsTop = False : AssemblyIsTop = False : SilkIsTop = False : CourtyardIsTop = False : LandIsTop = False
        If RadioButtonCompTop.Checked = True Then
            ComponentIsTop = True : DrawCompStd()
        ElseIf RadioButtonGoalsTop.Checked = True Then
            GoalIsTop = True : DrawGoalsStd()
        ElseIf RadioButtonAsyTop.Checked = True Then
            AssemblyIsTop = True : DrawAsyStd()
        ElseIf RadioButtonSilkTop.Checked = True Then
            SilkIsTop = True : DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked = True Then
            CourtyardIsTop = True : DrawCYStd()
        ElseIf RadioButtonLandTop.Checked = True Then
            LandIsTop = True : DrawCalculatedLand()
        End If
        ' The grid is painted after all layers, so it lies over them.
        If CheckBoxGridOn.Checked = True Then DrawGrid()
        Invalidate()
    End Sub
    ''' <summary>
    ''' Shows txtPreview centred in the preview box. EnablePreview is set first so GetGraphicsObject
    ''' targets the preview bitmap. The local OriginW and OriginH hide the form's drawing origins,
    ''' which stay unchanged.
    ''' </summary>
    Public Sub PreviewGraphic()
        Dim OriginW As Integer, OriginH As Integer
        Dim TextW As Integer, TextH As Integer
        Dim txtSize As Drawing.SizeF
        '************************************************************
        EnablePreview = True
        Gr = GetGraphicsObject()
        Gr.Clear(grBackcolor)

        TextFont = New Font("System", 18, FontStyle.Regular)
        txtSize = Gr.MeasureString(txtPreview, TextFont) : TextW = txtSize.Width / 2 : TextH = txtSize.Height / 2
        OriginW = PictureBoxPreview.Width / 2 : OriginH = PictureBoxPreview.Height / 2
        Gr.DrawString(txtPreview, TextFont, New SolidBrush(Color.LightGray), OriginW - TextW, OriginH - TextH)
        Invalidate()
    End Sub
    ''' <summary>
    ''' EnablePreview decides which picture box InitView measures and GetGraphicsObject replaces.
    ''' </summary>
    Public Sub SetUpForSearch()
        '************************************************************
        GroupBoxVeiwer.Visible = False : GroupBoxSearch.Visible = True : PictureBoxPreview.Visible = True : EnablePreview = True
    End Sub
    Public Sub SetUpForView()
        '************************************************************
        MouseX = PictureBoxViewer.Width / 2 : MouseY = PictureBoxViewer.Height / 2
        GroupBoxVeiwer.Visible = True : GroupBoxSearch.Visible = False : PictureBoxPreview.Visible = False : EnablePreview = False
    End Sub
    ''' <summary>
    ''' Disposes the previous Graphics, then puts a new bitmap the size of the target box into that
    ''' box. The old image is disposed only after it has been replaced, so the box never holds a
    ''' disposed image. The caller must store the result in Gr so the next call can dispose it.
    ''' </summary>
    Public Function GetGraphicsObject() As Drawing.Graphics
        Dim NewPicture As System.Drawing.Bitmap
        Dim OldPicture As System.Drawing.Image
        '**********************************************************************************
        If Gr IsNot Nothing Then Gr.Dispose()
        If EnablePreview = False Then
            NewPicture = New System.Drawing.Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            OldPicture = PictureBoxViewer.Image
            PictureBoxViewer.Image = NewPicture
        Else
            NewPicture = New System.Drawing.Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            OldPicture = PictureBoxPreview.Image
            PictureBoxPreview.Image = NewPicture
        End If
        If OldPicture IsNot Nothing Then OldPicture.Dispose()
        Return System.Drawing.Graphics.FromImage(NewPicture)
    End Function
    ''' <summary>
    ''' Draws the package in two views. The top view shows the body and the balls at their
    ''' calculated pad positions. The side view, with one row of terminals, sits 300 units below the
    ''' courtyard (TopH).
    ''' </summary>
    Public Sub DrawCompStd()
        Dim i As Integer, iStart As Integer
        Dim BackgroundBrush As Brush, TextSize As Drawing.SizeF
        Dim TopH As Integer
        Dim TextW As Integer, TextH As Integer
        '**************************************************************************************
        Pn = New System.Drawing.Pen(grComponentLine)
        BackgroundBrush = New SolidBrush(grComponentLine)

        Pn.Width = 10
        TopH = OriginCYVH + CYVH + 300
        Gr.DrawRectangle(Pn, OriginBodyW, OriginBodyH, BodyW, BodyH)
        'DRAW ARROW TO SHOW PIN 1
        Gr.FillPolygon(BackgroundBrush, New Point() {New Point(OriginBodyW, OriginBodyH), New Point(OriginBodyW, OriginBodyH + 100), New Point(OriginBodyW + 100, OriginBodyH)})
        StartW = OriginBall1W
        ' BGA side view: the balls are drawn first and the body is then filled over them. The body
        ' is BodyZ - 2·BallD/3 tall, so only the lower two-thirds of each ball stays visible.
        If MainForm1.UseCalculator = "BGA" Then
            For iStart = 1 To PinCountW
                Gr.DrawEllipse(Pn, StartW, TopH + BodyZ - BallD, BallD, BallD) : StartW = StartW + drawPitchA
            Next
            BackgroundBrush = New SolidBrush(grBackcolor)
            Gr.FillRectangle(BackgroundBrush, OriginBodyW, TopH, BodyW, CInt(BodyZ - (2 * BallD / 3)))
            Gr.DrawRectangle(Pn, OriginBodyW, TopH, BodyW, CInt(BodyZ - (2 * BallD / 3)))
        Else
            ' LGA side view: each lead is a filled strip 20 units tall at the bottom, and the body
            ' stops 20 units above it.
            StartH = TopH + BodyZ - 20
            For iStart = 1 To PinCountW
                Gr.FillRectangle(BackgroundBrush, StartW, StartH, BallD, 20) : StartW = StartW + drawPitchA
            Next
            Gr.DrawRectangle(Pn, OriginBodyW, TopH, BodyW, BodyZ - 20)
        End If

        BackgroundBrush = New SolidBrush(grComponentTerminal)
        ' PadLocation holds x in row 0 and y in row 1, in calculator units. The y value is
        ' subtracted because screen y grows downward.
        For iStart = 1 To BGACalc.TotalBalls
            StartW = CInt(OriginW + (100 * BGACalc.PadLocation(0, iStart)))    ' MULTIPLY BY 100 TO CONVERT TO ENGLISH
            StartH = CInt(OriginH - (100 * BGACalc.PadLocation(1, iStart)))
            Gr.FillEllipse(BackgroundBrush, StartW - BallD2, StartH - BallD2, BallD, BallD)
        Next

        'label the rows
        '***********************************
        TextFont = New Font("System", 48, FontStyle.Regular)
        TextStr = "COLUMNS"
        TextSize = Gr.MeasureString(TextStr, TextFont)
        TextW = TextSize.Width / 2
        ' COLUMNS is centred 150 units below the courtyard, halfway to the side view. ROWS is
        ' placed 150 units left of the courtyard.
        Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), OriginW - TextW, OriginCYVH + CYVH + 150)
        TextStr = "ROWS"
        TextSize = Gr.MeasureString(TextStr, TextFont)
        TextW = TextSize.Width / 2
        Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), OriginCYVW - 150 - TextW, OriginH + drawPitchB - 35)

        'draw letter numbers for Rows
        Dim CountMajor As Integer, CountMinor As Integer, TextSizeNum As Integer
        ' Label size is three-quarters of the ball diameter, with a floor of 5. For BallD 40 the
        ' size is 30.
        CountMajor = 0 : CountMinor = 0 : TextSizeNum = 0.75 * BallD
        If TextSizeNum < 5 Then TextSizeNum = 5
        TextFont = New Font("System", TextSizeNum, FontStyle.Regular)
        StartH = CInt(OriginH - ((BGACalc.RowCount - 1) * drawPitchB) / 2)
        StartW = CInt(OriginW - ((BGACalc.ColumnCount - 1) * drawPitchA) / 2 - (BallD2) - 80)

        ' The minor index cycles from 1 to 20. After that it returns to 1 and the major index
        ' increases, so row 21 is labelled RowNumber(1) & RowNumber(1). Labels sit 80 units left
        ' of the first ball and step down by one row pitch.
        For i = 1 To BGACalc.RowCount
            CountMinor = CountMinor + 1
            If CountMinor > 20 Then CountMinor = 1 : CountMajor = CountMajor + 1
            TextStr = MainForm1.RowNumber(CountMajor) & MainForm1.RowNumber(CountMinor)
            TextSize = Gr.MeasureString(TextStr, TextFont)
            TextW = TextSize.Width / 2 : TextH = TextSize.Height / 2
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - TextW, StartH - TextH)
            StartH = StartH + drawPitchB
        Next

        'draw letter numbers for Columns
        StartH = CInt(OriginH - ((BGACalc.RowCount - 1) * drawPitchB) / 2 - BallD2 - 60)
        StartW = CInt(OriginW - ((BGACalc.ColumnCount - 1) * drawPitchA) / 2)
        For i = 1 To BGACalc.ColumnCount
            TextStr = i.ToString("0")
            TextSize = Gr.MeasureString(TextStr, TextFont)
            TextW = TextSize.Width / 2 : TextH = TextSize.Height / 2
            Gr.DrawString(TextStr, TextFont, New SolidBrush(grText), StartW - TextW, StartH - TextH)
            StartW = StartW + drawPitchA
        Next

        ' Dimensions are drawn only when the component is drawn in the top pass. Each one sets the
        ' shared StartW, StartH, EndW, EndH, AlignTo and TextStr fields (and Offset for vertical
        ' ones) before calling DrawDimensH or DrawDimensV.
        If DrawDimens = True And ComponentIsTop = True Then

            StartW = OriginBodyW : StartH = OriginBodyH - 20 : EndW = OriginBodyW + BodyW : EndH = StartH
            AlignTo = OriginCYVH - 60 : TextStr = "A" : DrawDimensH()

            StartW = OriginBodyW + BodyW + 20 : StartH = OriginBodyH : EndW = StartW : EndH = OriginBodyH + BodyH
            AlignTo = OriginCYVW + CYVW + 60 : Offset = 0 : TextStr = "B" : DrawDimensV()

            StartW = OriginBodyW - 20 : StartH = TopH + BodyZ : EndW = StartW : EndH = TopH
            AlignTo = OriginCYVW - 60 : Offset = 0 : TextStr = "H" : DrawDimensV()

            ' The row pitch spans from the centre of the second row up to the centre of the first
            ' row.
            StartW = OriginBall1W - 20 : StartH = OriginBall1H + BallD2 + drawPitchB : EndW = StartW : EndH = StartH - drawPitchB
            AlignTo = OriginCYVW - 60 : Offset = 0 : TextStr = "PITCH ROW" : DrawDimensV()

            StartW = OriginBall1W + PadCW + BallD2 - drawPitchA : StartH = TopH + BodyZ + 20 : EndW = OriginBall1W + PadCW + BallD2 : EndH = StartH
            AlignTo = TopH + BodyZ + 60 : TextStr = "PITCH COL" : DrawDimensH()

            If MainForm1.UseCalculator = "BGA" Then
                StartW = OriginBall1W + BallD : StartH = TopH + BodyZ - BallD2 + 20 : EndW = OriginBall1W : EndH = StartH
                AlignTo = TopH + BodyZ + 60 : TextStr = "BALL SIZE" : DrawDimensH()
            Else
                StartW = OriginBall1W + BallD : StartH = TopH + BodyZ + 20 : EndW = OriginBall1W : EndH = StartH
                AlignTo = TopH + BodyZ + 60 : TextStr = "LEAD SIZE" : DrawDimensH()
            End If
        End If

    End Sub

End Class
