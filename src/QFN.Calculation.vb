' Copies the entered package dimensions and options from the form into QuadCalc, runs its IPC
' calculation, shows the results, saves per-process settings in QFNProc and builds the title and
' warning panel. Plot then converts the calculated nominal sizes into drawing units, InitView
' picks a zoom from those extents, and ResetOrigin clamps the zoom and places the drawing origin.
' DrawObject needs that origin, because it derives every object's position through
' SetObjectOrigins before drawing the layers. Each drawing goes into a fresh bitmap from
' GetGraphicsObject, and EnablePreview decides whether that bitmap belongs to the viewer box or
' the preview box.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class QFN
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Nothing runs while CalculateEnabled is off. CDbl and CInt throw on text that is not numeric,
	''' so one bad box stops the method before QuadCalc is run. CInt rounds to even, so "12.5" pins
	''' becomes 12.
	''' </summary>
	Sub Calculate()
		
		If Not CalculateEnabled Then
			Exit Sub
		End If
		
		QuadCalc.Pitch = CDbl(TextBoxPitch.Text)
		QuadCalc.PinsA = CInt(TextBoxPinsA.Text)
		QuadCalc.PinsB = CInt(TextBoxPinsB.Text)
		QuadCalc.Amax = CDbl(TextBoxAmax.Text)
		QuadCalc.Bmax = CDbl(TextBoxBmax.Text)
		QuadCalc.Amin = CDbl(TextBoxAmin.Text)
		QuadCalc.Bmin = CDbl(TextBoxBmin.Text)
		
		' Without pullback, the lead span limits L1 and L2 equal the body limits A and B, and each
		' fillet goal comes from its own box. With pullback, the pullback is taken off each limit
		' and the result is rounded to 3 places, so Amin 4.9 with pullback 0.1 gives L1min 4.8.
		' All three goals then take the side goal.
		If CheckBoxPullback.Checked = False Then
			QuadCalc.L1min = CDbl(TextBoxAmin.Text)
			QuadCalc.L1max = CDbl(TextBoxAmax.Text)
			QuadCalc.L2min = CDbl(TextBoxBmin.Text)
			QuadCalc.L2max = CDbl(TextBoxBmax.Text)
			QuadCalc.OutsideGoal = CDbl(TextBoxToeGoal.Text)
			QuadCalc.InsideGoal = CDbl(TextBoxHeelGoal.Text)
			QuadCalc.SideGoal = CDbl(TextBoxSideGoal.Text)
			QuadCalc.PullbackLeads = "F"
		Else
			QuadCalc.L1min = Math.Round(CDbl(TextBoxAmin.Text) - CDbl(TextBoxPullback.Text), 3)
			QuadCalc.L1max = Math.Round(CDbl(TextBoxAmax.Text) - CDbl(TextBoxPullback.Text), 3)
			QuadCalc.L2min = Math.Round(CDbl(TextBoxBmin.Text) - CDbl(TextBoxPullback.Text), 3)
			QuadCalc.L2max = Math.Round(CDbl(TextBoxBmax.Text) - CDbl(TextBoxPullback.Text), 3)
			QuadCalc.OutsideGoal = CDbl(TextBoxSideGoal.Text)
			QuadCalc.InsideGoal = CDbl(TextBoxSideGoal.Text)
			QuadCalc.SideGoal = CDbl(TextBoxSideGoal.Text)
			QuadCalc.PullbackLeads = "T"
			
		End If
		
		' S limits are zeroed as inputs; after CalculateIPC they are read back and shown, so they
		' act as results.
		QuadCalc.S1min = 0
		QuadCalc.S1max = 0
		QuadCalc.S2min = 0
		QuadCalc.S2max = 0
		
		QuadCalc.T1min = CDbl(TextBoxT1min.Text)
		QuadCalc.T1max = CDbl(TextBoxT1max.Text)
		
		QuadCalc.W1min = CDbl(TextBoxW1min.Text)
		QuadCalc.W1max = CDbl(TextBoxW1max.Text)
		
		' With no thermal tab, the T2 and W2 limits are set to zero rather than keeping the values
		' of a previous run.
		If CheckBoxTab.Checked = True Then
			
			QuadCalc.T2min = CDbl(TextBoxT2min.Text)
			QuadCalc.T2max = CDbl(TextBoxT2max.Text)
			
			QuadCalc.W2min = CDbl(TextBoxW2min.Text)
			QuadCalc.W2max = CDbl(TextBoxW2max.Text)
			QuadCalc.ThermalTab = True
			
		Else
			
			QuadCalc.T2min = 0
			QuadCalc.T2max = 0
			
			QuadCalc.W2min = 0
			QuadCalc.W2max = 0
			
			QuadCalc.ThermalTab = False
			
		End If
		
		QuadCalc.Hmax = CDbl(TextBoxHmax.Text)
		
		' These flags are "T"/"F" strings, while ThermalTab and IncludeHeight are Booleans.
		QuadCalc.HasFiducials = "F"
		
		If CheckBoxSettings.Checked = True Then
			QuadCalc.UseMySettings = "T"
		Else
			QuadCalc.UseMySettings = "F"
		End If
		
		QuadCalc.FabTol = CDbl(TextBoxFabTol.Text)
		QuadCalc.AsyTol = CDbl(TextBoxAsyTol.Text)
		
		QuadCalc.ZGrnd = CDbl(TextBoxZGRnd.Text)
		QuadCalc.Xrnd = CDbl(TextBoxXRnd.Text)
		
		QuadCalc.MinG = CDbl(TextBoxMinG.Text)
		QuadCalc.MinGx = CDbl(TextBoxMinGx.Text)
		QuadCalc.MinGy = CDbl(TextBoxMinGy.Text)
		
		QuadCalc.IncludeHeight = CheckBoxHinName.Checked
		
		' Indexes 0, 1 and 2 map to M, N and L. Any other index, including -1 when nothing is
		' selected, uses usrNameSuffix.
		If ComboBoxEnvironment.SelectedIndex = 0 Then
			QuadCalc.Environment = "M"
		ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then 
			QuadCalc.Environment = "N"
		ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then 
			QuadCalc.Environment = "L"
		Else
			QuadCalc.Environment = usrNameSuffix
		End If
		
		If RadioButtonOval.Checked = True Then
			QuadCalc.txtPadShape = "O"
		Else
			QuadCalc.txtPadShape = "R"
		End If
		
		QuadCalc.CYExcess = CDbl(TextBoxCYExcess.Text)

        ' If the calculation reports an error, the method returns here, so the previous results,
        ' QFNProc and the enabled Calculate button all stay as they were.
        QuadCalc.CalculateIPC()

        If QuadCalc.CalculateError Then Exit Sub

        ' The computed total replaces the entry box with a read-only label.
        txtPinsTotal.Text = QuadCalc.PinsTotal.ToString("0")
        TextBoxPinsTotal.Visible = False
        txtPinsTotal.Visible = True

        txtS1min.Text = QuadCalc.S1min.ToString("0.00")
        txtS1max.Text = QuadCalc.S1max.ToString("0.00")
        txtS2min.Text = QuadCalc.S2min.ToString("0.00")
        txtS2max.Text = QuadCalc.S2max.ToString("0.00")

        LandName = QuadCalc.LandName

        ' QFNProc has one row per process: row 1 is the plain case, row 2 is pullback leads.
        ' Column 2 holds the environment index and column 1 the settings check state.
        If CheckBoxPullback.Checked Then
            Process = 2
        Else
            Process = 1
        End If

        QFNProc(Process, 2) = ComboBoxEnvironment.SelectedIndex

        ' Columns 4 to 7 are written only for environment index 3, so for other environments they
        ' keep whatever was stored before.
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            QFNProc(Process, 4) = CDbl(TextBoxToeGoal.Text)
            QFNProc(Process, 5) = CDbl(TextBoxHeelGoal.Text)
            QFNProc(Process, 6) = CDbl(TextBoxSideGoal.Text)
            QFNProc(Process, 7) = CDbl(TextBoxCYExcess.Text)
        End If

        QFNProc(Process, 1) = CheckBoxSettings.CheckState

        ' Column 3 is 1 for rectangular pads and 0 for oval. Columns 10 and 11 hold X rounding
        ' then Z/G rounding, which is the reverse of the order in which QuadCalc receives them.
        If Me.CheckBoxSettings.Checked Then
            If Me.RadioButtonRect.Checked Then
                QFNProc(Process, 3) = 1
            Else
                QFNProc(Process, 3) = 0
            End If

            QFNProc(Process, 8) = CDbl(TextBoxFabTol.Text)
            QFNProc(Process, 9) = CDbl(TextBoxAsyTol.Text)
            QFNProc(Process, 10) = CDbl(TextBoxXRnd.Text)
            QFNProc(Process, 11) = CDbl(TextBoxZGRnd.Text)
            QFNProc(Process, 12) = CDbl(TextBoxMinG.Text)
            QFNProc(Process, 13) = CDbl(TextBoxMinGx.Text)
            QFNProc(Process, 14) = CDbl(TextBoxMinGy.Text)

        End If

        ' The button is disabled only after a successful calculation.
        ButtonCalculate.Enabled = False

        ' The goal columns echo the typed goal text and not the goals QuadCalc used. In pullback
        ' mode, toe and heel were calculated with the side goal.
        txtToeGoal.Text = TextBoxToeGoal.Text
        txtToeMin.Text = QuadCalc.OutsideMin.ToString("0.00")
        txtToeMax.Text = QuadCalc.OutsideMax.ToString("0.00")

        txtHeelGoal.Text = TextBoxHeelGoal.Text
        txtHeelMin.Text = QuadCalc.InsideMin.ToString("0.00")
        txtHeelMax.Text = QuadCalc.InsideMax.ToString("0.00")

        txtSideGoal.Text = TextBoxSideGoal.Text
        txtSideMin.Text = QuadCalc.SideMin.ToString("0.00")
        txtSideMax.Text = QuadCalc.SideMax.ToString("0.00")

        ' The minimum gap strings come preformatted from QuadCalc, unlike the numeric fields
        ' formatted here.
        txtGmin.Text = QuadCalc.strGmin
        txtGXmin.Text = QuadCalc.strGXmin
        txtGYmin.Text = QuadCalc.strGYmin

        txtG1min.Text = QuadCalc.G1min.ToString("0.00")
        txtG2min.Text = QuadCalc.G2min.ToString("0.00")

        txtZ1max.Text = QuadCalc.Z1max.ToString("0.00")
        txtZ2max.Text = QuadCalc.Z2max.ToString("0.00")

        txtX1.Text = QuadCalc.X1.ToString("0.00")
        txtY2.Text = QuadCalc.Y2.ToString("0.00")
        txtY1.Text = QuadCalc.Y1.ToString("0.00")
        txtX2.Text = QuadCalc.X2.ToString("0.00")

        txtC1.Text = QuadCalc.C1.ToString("0.00")
        txtC2.Text = QuadCalc.C2.ToString("0.00")

        txtV1.Text = QuadCalc.V1.ToString("0.00")

        txtV2.Text = QuadCalc.V2.ToString("0.00")

        txtR1.Text = QuadCalc.R1.ToString("0.00")

        txtR2.Text = QuadCalc.R2.ToString("0.00")

        ' "0.00#" shows a third decimal only when it is nonzero: 0.4 shows as 0.40, and 0.635
        ' shows as 0.635.
        txtE.Text = QuadCalc.Pitch.ToString("0.00#")

        ToolBarButtonPrint.Enabled = True

        ' The warning text is rebuilt on every successful run, first from the verification message
        ' and then from the trim flags. The panel appears only if the text is not empty.
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""

        ' For input taken from a search, VerifyQFN compares the stored land with the new result.
        ' The land name and title use the searched name instead of the computed LandName.
        If (MainForm1.InputFromSearch Or InputFromLocalSearch) Then
            Dim Message As String

            Message = QuadCalc.VerifyQFN()
            If Message <> "" Then
                Message = Messages.MessageLandDifference(QuadCalc.SWVersion, QuadCalc.BuildDate, Message)
                txtWarning = txtWarning & Message
            End If

            If MainForm1.InputFromSearch Then
                TextBoxlandName.Text = MainForm1.LandName
                Wizard.DecalName = MainForm1.LandName
                Wizard.PartName = MainForm1.LandName
                Me.Text = TitleView & TitleType & MainForm1.LandName
            Else
                TextBoxlandName.Text = SearchLandName
                Wizard.DecalName = SearchLandName
                Wizard.PartName = SearchLandName
                Me.Text = TitleCalc & TitleType & SearchLandName
            End If
        Else
            TextBoxlandName.Text = LandName
            Wizard.DecalName = LandName
            Wizard.PartName = LandName
            Me.Text = TitleCalc & TitleType & LandName
        End If

        ' The wizard is enabled only for librarian use outside the main search with the viewer
        ' showing. Nothing here disables it again.
        If Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian And GroupBoxVeiwer.Visible Then
            ToolBarButtonWizard.Enabled = True
        End If

        If QuadCalc.TrimInside Then
            txtWarning = txtWarning & "Heel is being trimmed to maintain Pad to Pad clearance." & vbNewLine & vbNewLine
        End If

        If QuadCalc.TrimSide Then
            txtWarning = txtWarning & "Side is being trimmed to maintain Pad to Pad clearance." & vbNewLine & vbNewLine
        End If

        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Every size is multiplied by 100 into drawing units, so a 0.5 pitch becomes 50. With pullback
    ''' the body uses the nominal A and B sizes; otherwise the body equals the lead span. MaxW and
    ''' MaxH add margins to the span and height: span 500 and height 90 give MaxW 1890. InitView and
    ''' ResetOrigin use these extents.
    ''' </summary>
    Sub Plot()
        'this routine calculates standard QFN dimensions for use in all plotting

        drawPitch = 100 * QuadCalc.Pitch

        If CheckBoxPullback.Checked Then
            BodyW = 100 * QuadCalc.Anom
            BodyH = 100 * QuadCalc.Bnom
        Else
            BodyW = 100 * QuadCalc.L1nom
            BodyH = 100 * QuadCalc.L2nom
        End If


        BodyZ = 100 * QuadCalc.Hmax
        TermW = 100 * QuadCalc.W1nom
        TermT = 100 * QuadCalc.T1nom

        PadX = 100 * QuadCalc.X1
        PadY = 100 * QuadCalc.Y1

        LeadSpanW = 100 * QuadCalc.L1nom
        LeadSpanH = 100 * QuadCalc.L2nom

        TabLeadW = 100 * QuadCalc.W2nom
        TabLeadH = 100 * QuadCalc.T2nom

        TabPadW = 100 * QuadCalc.X2
        TabPadH = 100 * QuadCalc.Y2

        PadCW = 100 * QuadCalc.C1
        PadCH = 100 * QuadCalc.C2

        CYVW = 100 * QuadCalc.V1
        CYVH = 100 * QuadCalc.V2

        SilkW = 100 * QuadCalc.R1
        SilkH = 100 * QuadCalc.R2

        ' The pin counts are read from the text boxes again, so they must still match what was
        ' calculated.
        PinCountW = CInt(TextBoxPinsA.Text)
        PinCountH = CInt(TextBoxPinsB.Text)

        HalfBodyW = BodyW / 2
        HalfBodyH = BodyH / 2
        HalfLeadSpanH = LeadSpanH / 2
        HalfLeadSpanW = LeadSpanW / 2
        HalfPadX = PadX / 2
        HalfPadY = PadY / 2
        HalfTabPadW = TabPadW / 2
        HalfTabPadH = TabPadH / 2
        ' HalfCW is taken from the C2-based size and HalfCH from the C1-based size.
        ' SetObjectOrigins uses HalfCH for the pads on the A sides and HalfCW for those on the B
        ' sides.
        HalfCW = PadCH / 2
        HalfCH = PadCW / 2
        HalfSilkW = SilkW / 2
        HalfSilkH = SilkH / 2
        HalfTermW = TermW / 2
        HalfTermT = TermT / 2
        HalfTabLeadW = TabLeadW / 2
        HalfTabLeadH = TabLeadH / 2
        HalfBodyZ = BodyZ / 2
        BodyZ3 = BodyZ / 3
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        MaxW = BodyZ + LeadSpanW + 1300
        MaxH = LeadSpanH + BodyZ + 1000

    End Sub

    ''' <summary>
    ''' The zoom uses the smaller of the two window-to-extent ratios so that both extents fit. A 600
    ''' by 400 window with MaxW 1890 and MaxH 1590 gives 0.317 and 0.252, so 0.252 is chosen. Plot
    ''' must run first to set MaxW and MaxH.
    ''' </summary>
    Sub InitView()
        'this routine initilizes the graphic object for calculated view and preview
        'zooms to fit window
        '   DrawScaleInit variable maximizes drawing to fill window

        Dim PctW, PctH As Single

        If Not EnablePreview Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        PctW = WindowW / MaxW
        PctH = WindowH / MaxH

        If PctW < PctH Then
            DrawScaleInit = PctW
        Else
            DrawScaleInit = PctH
        End If

        DrawScale = DrawScaleInit   'set initial zoom frame

    End Sub

    ''' <summary>
    ''' The zoom is clamped to 0.01 through 10. The origin is kept in unscaled units because
    ''' DrawObject applies ScaleTransform later, so the window center is divided by the scale.
    ''' </summary>
    Sub ResetOrigin()
        Dim Shift As Double

        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        If Not EntryOK Then
            OriginW = (0.5 * WindowW) / DrawScale + OffsetW
            OriginH = (0.5 * WindowH) / DrawScale + OffsetH
        Else
            ' The shift terms reduce to half of (MaxW minus the lead span). With MaxW 1890 and
            ' span 500, the origin moves 695 units right of the window center; vertically the same
            ' amount moves it up.
            Shift = LeadSpanW / 2 / MaxW
            OriginW = (0.5 * WindowW) / DrawScale + (MaxW / 2) - (MaxW * Shift) + OffsetW
            Shift = LeadSpanH / 2 / MaxH
            OriginH = (0.5 * WindowH) / DrawScale - (MaxH / 2) + (MaxH * Shift) + OffsetH
        End If

    End Sub

    ''' <summary>
    ''' OffsetShift is the distance from the center to the outermost lead centre along a row, and it
    ''' is stored as an Integer. For example, 8 pins at drawPitch 50 give 175. Each origin then
    ''' subtracts half of the object's own size to get its minimum-coordinate corner. Lead n on side
    ''' A and lead 1 on side B also subtract the terminal length so that they end at the span edge.
    ''' </summary>
    Sub SetObjectOrigins()
        Dim OffsetShiftW, OffsetShiftH As Integer

        OffsetShiftH = (PinCountH - 1) * drawPitch / 2
        OffsetShiftW = (PinCountW - 1) * drawPitch / 2

        OriginLead1AW = OriginW - HalfLeadSpanW
        OriginLead1AH = OriginH - OffsetShiftH - HalfTermW
        OriginLeadnAW = OriginW + HalfLeadSpanW - TermT
        OriginLeadnAH = OriginH + OffsetShiftH - HalfTermW

        OriginLead1BW = OriginW - OffsetShiftW - HalfTermW
        OriginLead1BH = OriginH + HalfLeadSpanH - TermT
        OriginLeadnBW = OriginW + OffsetShiftW - HalfTermW
        OriginLeadnBH = OriginH - HalfLeadSpanH

        OriginPad1AW = OriginW - HalfCH - HalfPadY
        OriginPad1AH = OriginH - OffsetShiftH - HalfPadX
        OriginPadnAW = OriginW + HalfCH - HalfPadY
        OriginPadnAH = OriginH + OffsetShiftH - HalfPadX

        OriginPad1BW = OriginW - OffsetShiftW - HalfPadX
        OriginPad1BH = OriginH + HalfCW - HalfPadY
        OriginPadnBW = OriginW + OffsetShiftW - HalfPadX
        OriginPadnBH = OriginH - HalfCW - HalfPadY

        OriginBodyW = OriginW - HalfBodyW
        OriginBodyH = OriginH - HalfBodyH

        ' CInt rounds the half courtyard size to even before it is subtracted.
        OriginCYVW = OriginW - CInt(CYVW / 2)
        OriginCYVH = OriginH - CInt(CYVH / 2)

    End Sub

    ''' <summary>
    ''' Nothing is drawn in search mode while no part is selected. Checked layers that are not on
    ''' top are drawn first in a fixed order. The selected top layer is drawn last even if its check
    ''' box is off, and the grid goes over everything. The IsTop flags are cleared each call, so at
    ''' most one of them is set.
    ''' </summary>
    Sub DrawObject()
        'this routine performs the following:
        '   1. initializes and sets the graphic viewer
        '   2. sets a full background color before calling individual draw routines
        '   3. calls the routine to determine the origin for each object
        '   4. calls standard footprint for all plots unchecked by the user
        '   5. calls plots sequentially as determined by radio selection (top)
        '   6. refreshes the picture viewer
        'use of the opaque background now sets the top layer drawing without color mixing

        If GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then
            Exit Sub
        End If

        SetObjectOrigins()

        If CheckBoxDimensOn.Checked Then DrawDimens = True Else DrawDimens = False

        If CheckBoxPinNoOn.Checked Then DrawPinNumbers = True Else DrawPinNumbers = False

        grBackcolor = scrBackcolor
        grComponentLine = scrComponentLine
        grComponentTermA = scrComponentTerminal
        grComponentTermB = scrComponentTerminal
        grSilk = scrSilk
        grDot = scrDot
        grGoal = scrGoal
        grAssembly = scrAssembly
        grCourtyard = scrCourtyard
        grLand = scrLand
        grText = scrText
        grGrid = scrGrid

        ' A new bitmap replaces the previous one, so nothing from an earlier drawing survives. The
        ' scale transform lets the draw routines work in the units set by Plot.
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        Gr.ScaleTransform(DrawScale, DrawScale)

        'set standard no paint draw

        If CheckBoxCompOn.Checked And Not RadioButtonCompTop.Checked Then
            DrawCompStd()
        End If

        If CheckBoxGoalsOn.Checked And Not RadioButtonGoalsTop.Checked Then
            DrawGoalsStd()
        End If

        If CheckBoxAsyOn.Checked And Not RadioButtonAsyTop.Checked Then
            DrawAsyStd()
        End If

        If CheckBoxSilkOn.Checked And Not RadioButtonSilkTop.Checked Then
            DrawSilkStd()
        End If

        If CheckBoxCYOn.Checked And Not RadioButtonCYTop.Checked Then
            DrawCYStd()
        End If

        If CheckBoxLandOn.Checked And Not RadioButtonLandTop.Checked Then
            DrawCalculatedLand()
        End If

        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        'sets the top layer to opaque draw

        If RadioButtonCompTop.Checked Then
            ComponentIsTop = True
            DrawCompStd()
        ElseIf RadioButtonGoalsTop.Checked Then
            GoalIsTop = True
            DrawGoalsStd()
        ElseIf RadioButtonAsyTop.Checked Then
            AssemblyIsTop = True
            DrawAsyStd()
        ElseIf RadioButtonSilkTop.Checked Then
            SilkIsTop = True
            DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked Then
            CourtyardIsTop = True
            DrawCYStd()
        ElseIf RadioButtonLandTop.Checked Then
            LandIsTop = True
            DrawCalculatedLand()
        End If

        If CheckBoxGridOn.Checked Then
            DrawGrid()
        End If

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Sets EnablePreview, so later calls to GetGraphicsObject and InitView also target the preview
    ''' box until SetUpForView clears it. The text is centred by subtracting half its measured size
    ''' from half the box size: a 300-wide box and 120-wide text give x 90.
    ''' </summary>
    Sub PreviewGraphic()

        Dim PicH As Integer
        Dim PicW As Integer
        Dim CentH As Integer
        Dim CentW As Integer
        Dim TextSize As System.Drawing.SizeF

        ' EnablePreview must be set before GetGraphicsObject so the new bitmap goes to the preview
        ' box.
        EnablePreview = True
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)

        ' The previous font is disposed before it is replaced.
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New System.Drawing.Font("System", 18, FontStyle.Regular)

        TextSize = Gr.MeasureString(txtPreview, TextFont)
        CentW = TextSize.Width / 2
        CentH = TextSize.Height / 2


        PicW = PictureBoxPreview.Width / 2
        PicH = PictureBoxPreview.Height / 2

        Using PreviewBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, PreviewBrush, PicW - CentW, PicH - CentH)
        End Using
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The previous Gr is disposed, so callers must store the result back into Gr. The new bitmap
    ''' matches the box's current size. Bitmap throws if that size is zero. The old image is
    ''' disposed just before the new one is assigned.
    ''' </summary>
    Public Function GetGraphicsObject() As Graphics

        Dim bm As Bitmap
        If Gr IsNot Nothing Then Gr.Dispose()

        If Not EnablePreview Then
            bm = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            If PictureBoxViewer.Image IsNot Nothing Then PictureBoxViewer.Image.Dispose()
            PictureBoxViewer.Image = bm
        Else
            bm = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            If PictureBoxPreview.Image IsNot Nothing Then PictureBoxPreview.Image.Dispose()
            PictureBoxPreview.Image = bm
        End If
        GetGraphicsObject = Graphics.FromImage(bm)

    End Function

    ''' <summary>
    ''' Turning EnablePreview on sends GetGraphicsObject and InitView to the preview box.
    ''' </summary>
    Sub SetUpForSearch()

        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        EnablePreview = True

    End Sub

    ''' <summary>
    ''' Centres the mouse position on the viewer and turns EnablePreview off, so drawing goes back
    ''' to the viewer box.
    ''' </summary>
    Sub SetUpForView()

        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2

        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False

    End Sub
End Class
