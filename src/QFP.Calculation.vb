' Turns the form's entry fields into a quad flat pack land calculation and draws the result.
' Calculate copies every input into QuadCalc, runs CalculateIPC, writes the results to the output
' boxes, stores the process settings in QFPProc, picks the land name and builds the warning text.
' Plot scales QuadCalc's results by 100 into drawing-unit fields. InitView fits MaxW × MaxH into
' the active picture box, ResetOrigin places the drawing centre, and DrawObject calls
' SetObjectOrigins and then draws each layer; this is the order they rely on. GetGraphicsObject
' draws into the viewer or the preview box according to EnablePreview, which SetUpForSearch and
' SetUpForView switch.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class QFP
	Inherits System.Windows.Forms.Form
	
	'---------------------------------------------------------------------------
	Public Sub Calculate()

        ' Nothing is read or recalculated while CalculateEnabled is False.
        If Not CalculateEnabled Then Exit Sub

        ' CDbl and CInt throw on blank or non-numeric text, so every entry box read below must
        ' hold a valid number before Calculate runs.
        QuadCalc.Pitch = CDbl(TextBoxPitch.Text)
        QuadCalc.PinsA = CInt(TextBoxPinsA.Text)
        QuadCalc.PinsB = CInt(TextBoxPinsB.Text)


        ' Pin 1 location goes to QuadCalc as a one-letter code: "T" when the top button is
        ' checked, "S" in every other case.
        If RadioButtonPin1Top.Checked = True Then
            QuadCalc.Pin1Location = "T"
        Else
            QuadCalc.Pin1Location = "S"
        End If

        QuadCalc.L1min = CDbl(TextBoxL1min.Text)
        QuadCalc.L1max = CDbl(TextBoxL1max.Text)
        QuadCalc.L2min = CDbl(TextBoxL2min.Text)
        QuadCalc.L2max = CDbl(TextBoxL2max.Text)
        ' S1 and S2 are zeroed as inputs; the values read back after CalculateIPC are shown in the
        ' txtS boxes.
        QuadCalc.S1min = 0
        QuadCalc.S1max = 0
        QuadCalc.S2min = 0
        QuadCalc.S2max = 0
        QuadCalc.T1min = CDbl(TextBoxT1min.Text)
        QuadCalc.T1max = CDbl(TextBoxT1max.Text)
        QuadCalc.W1min = CDbl(TextBoxW1min.Text)
        QuadCalc.W1max = CDbl(TextBoxW1max.Text)

        ' Tab dimensions are read only when the thermal tab box is checked; otherwise they are
        ' zeroed so values from an earlier run do not reach the calculation.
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

        QuadCalc.Amax = CDbl(TextBoxAmax.Text)
        QuadCalc.Bmax = CDbl(TextBoxBmax.Text)
        QuadCalc.Hmax = CDbl(TextBoxHmax.Text)
        ' These options go over as "T"/"F" strings, while IncludeHeight below is passed as a
        ' Boolean.
        If CheckBoxfid.Checked = True Then
            QuadCalc.HasFiducials = "T"
        Else
            QuadCalc.HasFiducials = "F"
        End If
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

        ' Indexes 0, 1 and 2 map to "M", "N" and "L"; any other index, including -1 when nothing
        ' is selected, uses usrNameSuffix.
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
        QuadCalc.OutsideGoal = CDbl(TextBoxOutsideGoal.Text)
        QuadCalc.InsideGoal = CDbl(TextBoxInsideGoal.Text)
        QuadCalc.SideGoal = CDbl(TextBoxSideGoal.Text)
        QuadCalc.CalculateIPC()
        ' On a calculation error the method leaves before any output box, QFPProc or the title is
        ' updated, so the previous results stay on screen.
        If QuadCalc.CalculateError Then Exit Sub

        txtPinsTotal.Text = Format(QuadCalc.PinsTotal, "0")
        ' The editable pin total box is hidden and the read-only result box is shown in its place.
        TextBoxPinsTotal.Visible = False
        txtPinsTotal.Visible = True

        txtS1min.Text = Format(QuadCalc.S1min, "0.00")
        txtS1max.Text = Format(QuadCalc.S1max, "0.00")
        txtS2min.Text = Format(QuadCalc.S2min, "0.00")
        txtS2max.Text = Format(QuadCalc.S2max, "0.00")


        ' These results are kept in form fields for the drawing and naming code.
        CalculateEnabled = True
        LandName = QuadCalc.LandName
        TrimSide = QuadCalc.TrimSide
        DrawSilk = QuadCalc.DrawSilk
        DrawR1 = QuadCalc.DrawR1

        ' Row Process of QFPProc keeps the choices: column 2 is the environment index, columns 4–8
        ' are the user goals (saved only for index 3), column 1 is the settings check state, and
        ' columns 3 and 9–14 are saved only when own settings are on.
        QFPProc(Process, 2) = ComboBoxEnvironment.SelectedIndex
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            QFPProc(Process, 4) = CDbl(TextBoxOutsideGoal.Text)
            QFPProc(Process, 5) = CDbl(TextBoxInsideGoal.Text)
            QFPProc(Process, 6) = CDbl(TextBoxSideGoal.Text)
            QFPProc(Process, 7) = CDbl(TextBoxCYExcess.Text)
            QFPProc(Process, 8) = CDbl(TextBoxXRnd.Text)
        End If
        ' The CheckState is stored as its number: 0 unchecked, 1 checked, 2 indeterminate.
        QFPProc(Process, 1) = CheckBoxSettings.CheckState
        If CheckBoxSettings.Checked = True Then
            If RadioButtonRect.Checked = True Then
                ' Pad shape is stored as 1 for rectangular and 0 for anything else.
                QFPProc(Process, 3) = 1
            Else
                QFPProc(Process, 3) = 0
            End If
            QFPProc(Process, 9) = CDbl(TextBoxFabTol.Text)
            QFPProc(Process, 10) = CDbl(TextBoxAsyTol.Text)
            QFPProc(Process, 11) = CDbl(TextBoxZGRnd.Text)
            QFPProc(Process, 12) = CDbl(TextBoxMinG.Text)
            QFPProc(Process, 13) = CDbl(TextBoxMinGx.Text)
            QFPProc(Process, 14) = CDbl(TextBoxMinGy.Text)
        End If

        ButtonCalculate.Enabled = False
        ' Goals are copied as typed, while the minimum and maximum values are formatted to two
        ' decimals.
        txtOutSideGoal.Text = TextBoxOutsideGoal.Text
        txtOutsideMin.Text = Format(QuadCalc.OutsideMin, "0.00")
        txtOutsideMax.Text = Format(QuadCalc.OutsideMax, "0.00")
        txtInsideGoal.Text = TextBoxInsideGoal.Text
        txtInsideMin.Text = Format(QuadCalc.InsideMin, "0.00")
        txtInsideMax.Text = Format(QuadCalc.InsideMax, "0.00")
        txtSideGoal.Text = TextBoxSideGoal.Text
        txtSideMin.Text = Format(QuadCalc.SideMin, "0.00")
        txtSideMax.Text = Format(QuadCalc.SideMax, "0.00")


        ' The three G minima arrive already formatted as strings from QuadCalc; G1 and G2 are
        ' formatted here.
        txtGmin.Text = QuadCalc.strGmin
        txtGXmin.Text = QuadCalc.strGXmin
        txtGYmin.Text = QuadCalc.strGYmin
        txtG1min.Text = Format(QuadCalc.G1min, "0.00")
        txtG2min.Text = Format(QuadCalc.G2min, "0.00")
        txtZ1max.Text = Format(QuadCalc.Z1max, "0.00")
        txtZ2max.Text = Format(QuadCalc.Z2max, "0.00")
        txtX1.Text = Format(QuadCalc.X1, "0.00")
        txtY1.Text = Format(QuadCalc.Y1, "0.00")
        txtC1.Text = Format(QuadCalc.C1, "0.00")
        txtC2.Text = Format(QuadCalc.C2, "0.00")
        txtX2.Text = Format(QuadCalc.X2, "0.00")
        txtY2.Text = Format(QuadCalc.Y2, "0.00")
        txtV1.Text = Format(QuadCalc.V1, "0.00")
        txtV2.Text = Format(QuadCalc.V2, "0.00")
        ' "0.00#" shows two or three decimals: 0.635 becomes "0.635" and 0.5 becomes "0.50".
        txtE.Text = Format(QuadCalc.Pitch, "0.00#")

        ToolBarButtonPrint.Enabled = True

        ' The warning icon and panel are hidden first so warnings from a previous run disappear;
        ' each message added later ends with two line breaks.
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""
        Dim strVerify As String
        ' For input that came from a search, the computed land is checked against the stored one,
        ' with the PLC or the QFP check chosen by DrawPLC. A non-empty difference is wrapped with
        ' QuadCalc's version and build date.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            If DrawPLC Then
                strVerify = QuadCalc.VerifyPLC
            Else
                strVerify = QuadCalc.VerifyQFP
            End If
            If strVerify <> "" Then
                strVerify = MESSAGES.MessageLandDifference( _
                    QuadCalc.SWVersion, _
                    QuadCalc.BuildDate, _
                    strVerify)

                txtWarning = txtWarning & strVerify
            End If
            ' A search from the main form uses its land name and the view title; a local search
            ' uses SearchLandName and the calculate title. Otherwise the computed LandName is
            ' used.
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

        ' The wizard button is only ever enabled here, never disabled, and only when the viewer
        ' group is showing.
        If GroupBoxVeiwer.Visible = True Then
            If MainForm1.EvalVersion And Not DrawCQFP And Not DrawPLC Then
                ToolBarButtonWizard.Enabled = True
            ElseIf Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian Then
                ToolBarButtonWizard.Enabled = True
            End If
        End If

        If QuadCalc.TrimInside Then
            txtWarning = txtWarning & LabelInside.Text & " is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If
        If TrimSide Then
            txtWarning = txtWarning & "Side is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If

        ' With no silkscreen outline, R1 and R2 are blanked instead of showing values that are not
        ' drawn.
        If Not DrawSilk Then
            txtR1.Text = ""
            txtR2.Text = ""
            txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline" & vbCrLf & vbCrLf
        Else
            txtR1.Text = Format(QuadCalc.R1, "0.00")
            txtR2.Text = Format(QuadCalc.R2, "0.00")
        End If

        ' The message panel opens only when at least one warning was collected.
        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If
    End Sub
    '---------------------------------------------------------------------------
	Public Sub Plot()
		
		' Every QuadCalc dimension is multiplied by 100 to get drawing units; for example, a pitch
		' of 0.5 becomes 50.
		LeadSpanW = 100 * QuadCalc.L1nom
        LeadSpanH = 100 * QuadCalc.L2nom
		PadC1 = 100 * QuadCalc.C1
        PadC2 = 100 * QuadCalc.C2
        CYVW = 100 * QuadCalc.V1
        CYVH = 100 * QuadCalc.V2
        SilkR1 = 100 * QuadCalc.R1
        SilkR2 = 100 * QuadCalc.R2
        TabLeadW = 100 * QuadCalc.W2nom
        TabLeadH = 100 * QuadCalc.T2nom
        TabPadW = 100 * QuadCalc.X2
        TabPadH = 100 * QuadCalc.Y2

        ' CInt rounds half to even, so a scaled body of 1412.5 becomes 1412.
        BodyA = CInt(100 * QuadCalc.Amax)
        BodyB = CInt(100 * QuadCalc.Bmax)
        ' Pin counts are read again from the text boxes, not from QuadCalc.
        PinCountA = CInt(TextBoxPinsA.Text)
        PinCountB = CInt(TextBoxPinsB.Text)
		drawPitch = CSng(100 * QuadCalc.Pitch)
		TermW = 100 * QuadCalc.W1nom
		TermT = 100 * QuadCalc.T1nom
		PadX = 100 * QuadCalc.X1
		PadY = 100 * QuadCalc.Y1
		BodyZ = CInt(100 * CDbl(TextBoxHmax.Text))

        ' The drawing extent adds a fixed margin: with a tab, the H offset is 500 and the margin
        ' 1400; without one, 400 and 1300. For example, BodyZ 160 and CYVW 1400 give MaxW = 2560.
        OffsetWHome = -300
        If CheckBoxTab.Checked = True Then
            OffsetHHome = 500
            MaxH = LeadSpanH + BodyZ + 1400
        Else
            OffsetHHome = 400
            MaxH = LeadSpanH + BodyZ + 1300
        End If
        MaxW = BodyZ + CYVW + 1000
        ' Lead length beyond the body on one side is (span − body) / 2; for a span of 1600 and a
        ' body of 1400 that gives 100.
        LeadL2 = CInt((LeadSpanH - BodyB) / 2)
        HalfL2 = CInt(LeadSpanH / 2)
        LeadL1 = CInt((LeadSpanW - BodyA) / 2)
        HalfL1 = CInt(LeadSpanW / 2)
        HalfBodyB = CInt(BodyB / 2)
        HalfBodyA = CInt(BodyA / 2)
        HalfPadX = CInt(PadX / 2)
        HalfPadY = CInt(PadY / 2)
        ' HalfC1 takes half of PadC2 and HalfC2 takes half of PadC1. SetObjectOrigins uses HalfC2
        ' to place the A-side pads across W and HalfC1 to place the B-side pads across H.
        HalfC1 = CInt(PadC2 / 2)
        HalfC2 = CInt(PadC1 / 2)
        HalfTabLeadW = CInt(TabLeadW / 2)
        HalfTabLeadH = CInt(TabLeadH / 2)
        HalfTabPadW = CInt(TabPadW / 2)
        HalfTabPadH = CInt(TabPadH / 2)
        HalfSilkR1 = CInt(SilkR1 / 2)
        HalfSilkR2 = CInt(SilkR2 / 2)
        HalfTermW = CInt(TermW / 2)
        HalfTermT = CInt(TermT / 2)
        HalfBodyZ = CInt(BodyZ / 2)
        BodyZ3 = CInt(BodyZ / 3)
        ' Offsets go back to their home values, so every Plot restarts from the default pan
        ' position.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

    End Sub
	'---------------------------------------------------------------------------
	Public Sub InitView()
        
        ' The scale is fitted to whichever picture box is currently drawn into.
        If Not EnablePreview Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If
        Dim vScale As Single
        ' The smaller ratio wins so that both MaxW and MaxH fit. For a 600 × 400 window, MaxW 2560
        ' and MaxH 3000, the ratios are 0.234 and 0.133, and 0.133 is used. Plot must have set
        ' MaxW and MaxH first.
        Dim hScale As Single = CSng(WindowW / MaxW)
        vScale = CSng(WindowH / MaxH)
        If hScale < vScale Then
            DrawScaleInit = hScale
        Else
            DrawScaleInit = vScale
        End If
        DrawScale = DrawScaleInit
	End Sub
	'---------------------------------------------------------------------------
	Public Sub ResetOrigin()
		Dim LeadSpanHalf As Double
		
		' The zoom is clamped to the range 0.01–10 before the origin is derived from it.
		If DrawScale < 0.01 Then
			DrawScale = 0.01
		ElseIf DrawScale > 10 Then 
			DrawScale = 10
		End If
		' Without EntryOK, the origin is the window centre in drawing units plus the offset. With
		' EntryOK, MaxW × LeadSpanHalf reduces to LeadSpanW / 2: for a 600-wide window at scale
		' 0.2, MaxW 2560, LeadSpanW 1600 and OffsetW −300, OriginW = 1500 + 1280 − 800 − 300 =
		' 1680. H uses the opposite signs.
		If Not EntryOK Then
			OriginW = CInt((0.5 * WindowW) / DrawScale + OffsetW)
			OriginH = CInt((0.5 * WindowH) / DrawScale + OffsetH)
		Else
			LeadSpanHalf = (LeadSpanW / 2) / MaxW
			OriginW = CInt((0.5 * WindowW) / DrawScale + (MaxW / 2) - (MaxW * LeadSpanHalf) + OffsetW)
			LeadSpanHalf = (LeadSpanH / 2) / MaxH
			OriginH = CInt((0.5 * WindowH) / DrawScale - (MaxH / 2) + (MaxH * LeadSpanHalf) + OffsetH)
		End If
	End Sub
	'---------------------------------------------------------------------------
	Public Sub SetObjectOrigins()
		Dim Pin1LeadH As Integer
		Dim Pin1LeadW As Integer
		
		' This is the distance from the centre to the first lead along a side, (n − 1) × pitch /
		' 2; 12 pins at pitch 50 give 275.
		Pin1LeadH = CInt((PinCountB - 1) * drawPitch / 2)
		Pin1LeadW = CInt((PinCountA - 1) * drawPitch / 2)

        ' Each origin is a top-left corner: half a lead or pad width is subtracted so the item is
        ' centred on its pin position. A-side pads use HalfPadY across W because they lie turned
        ' across the side.
        OriginLead1AW = OriginW - HalfL1
        OriginLead1AH = OriginH - Pin1LeadH - HalfTermW
        OriginLeadnAW = OriginW + HalfBodyA
        OriginLeadnAH = OriginH + Pin1LeadH - HalfTermW
        OriginLead1BW = OriginW - Pin1LeadW - HalfTermW
        OriginLead1BH = OriginH + HalfBodyB
        OriginLeadnBW = OriginW + Pin1LeadW + HalfTermW
        OriginLeadnBH = OriginH - HalfL2
        OriginPad1AW = OriginW - HalfC2 - HalfPadY
        OriginPad1AH = OriginH - Pin1LeadH - HalfPadX
        OriginPadnAW = OriginW + HalfC2 - HalfPadY
        OriginPadnAH = OriginH + Pin1LeadH - HalfPadX
        OriginPad1BW = OriginW - Pin1LeadW - HalfPadX
        OriginPad1BH = OriginH + HalfC1 - HalfPadY
        OriginPadnBW = OriginW + Pin1LeadW - HalfPadX
        OriginPadnBH = OriginH - HalfC1 - HalfPadY
        OriginBodyW = CInt(OriginW - (BodyA / 2))
        OriginBodyH = CInt(OriginH - (BodyB / 2))
        OriginCYVW = CInt(OriginW - (CYVW / 2))
        OriginCYVH = CInt(OriginH - (CYVH / 2))

    End Sub
	'---------------------------------------------------------------------------
	Public Sub DrawObject()
        ' In search mode with no part selected, nothing is drawn.
        If GroupBoxSearch.Visible And txtPreview = "Nothing Selected" Then Exit Sub

        SetObjectOrigins()

        If CheckBoxDimensOn.Checked Then
            DrawDimens = True
        Else
            DrawDimens = False
        End If
        If CheckBoxPinNoOn.Checked Then
            DrawPinNumbers = True
        Else
            DrawPinNumbers = False
        End If

        grBackcolor = scrBackcolor
        grComponentLine = scrComponentLine
        grComponentTermA = scrComponentTermA
        ' Both terminal colours take the TermA screen colour.
        grComponentTermB = scrComponentTermA
        grSilk = scrSilk
        grDot = scrDot
        grGoal = scrGoal
        grAssembly = scrAssembly
        grCourtyard = scrCourtyard
        grLand = scrLand
        grText = scrText
        grGrid = scrGrid

        ' A fresh bitmap and Graphics are made on each draw. ScaleTransform makes all later
        ' drawing calls use drawing units.
        Gr = GetGraphicsObject()
        Gr.Clear(System.Drawing.Color.Black)
        
        Gr.ScaleTransform(DrawScale, DrawScale)
        
        ' First pass: each enabled layer not chosen as top is drawn. The layer chosen as top is
        ' drawn last, even if its On box is unchecked, so it lies over the others.
        If CheckBoxCompOn.Checked And Not RadioButtonCompTop.Checked Then DrawCompStd()
        If CheckBoxGoalsOn.Checked And Not RadioButtonGoalsTop.Checked Then DrawGoalsStd()
        If CheckBoxAsyOn.Checked And Not RadioButtonAsyTop.Checked Then DrawAsyStd()
        If CheckBoxSilkOn.Checked And Not RadioButtonSilkTop.Checked Then DrawSilkStd()
        If CheckBoxCYOn.Checked And Not RadioButtonCYTop.Checked Then DrawCYStd()
        If CheckBoxLandOn.Checked And Not RadioButtonLandTop.Checked Then DrawCalculatedLand()

        ' All top flags are cleared, and then only the one for the layer drawn last is set.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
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
        ' The grid is drawn after every layer, then the form is asked to repaint.
        If CheckBoxGridOn.Checked Then DrawGrid()
        Me.Invalidate()

    End Sub
    '---------------------------------------------------------------------------
    Public Sub PreviewGraphic()

        ' Setting EnablePreview first makes GetGraphicsObject draw into the preview box.
        EnablePreview = True
        Gr = GetGraphicsObject()
        Gr.Clear(System.Drawing.Color.Black)

        ' The old font is disposed before it is replaced, so each call does not leave a font
        ' handle behind.
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New System.Drawing.Font("System", 18, FontStyle.Regular)
        Dim PX, PY As Integer
        Dim TextSize As System.Drawing.SizeF
        TextSize = Gr.MeasureString(txtPreview, TextFont)
        ' The text is centred in the box: 200 × 30 text in a 400 × 300 box is drawn at (100, 135).
        PX = CInt(TextSize.Width / 2)
        PY = CInt(TextSize.Height / 2)
        Dim fPreviewCenterX, fPreviewCenterY As Integer
        fPreviewCenterX = CInt(PictureBoxPreview.Width / 2)
        fPreviewCenterY = CInt(PictureBoxPreview.Height / 2)
        Using PreviewBrush As New SolidBrush(System.Drawing.Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, _
                PreviewBrush, _
                fPreviewCenterX - PX, _
                fPreviewCenterY - PY)
        End Using

        Me.Invalidate()

    End Sub
    '---------------------------------------------------------------------------
    Public Function GetGraphicsObject() As System.Drawing.Graphics
        'This function is used to get a graphics object - gr

        Dim Bmap As System.Drawing.Bitmap
        ' The previous Graphics and the box's previous image are disposed before being replaced.
        ' The returned Graphics draws into the new bitmap, which the box now shows, and callers
        ' store it in Gr.
        If Gr IsNot Nothing Then Gr.Dispose()
        If Not EnablePreview Then
            Bmap = New System.Drawing.Bitmap( _
                PictureBoxViewer.Width, _
                PictureBoxViewer.Height)
            If PictureBoxViewer.Image IsNot Nothing Then PictureBoxViewer.Image.Dispose()
            PictureBoxViewer.Image = Bmap
        Else
            Bmap = New System.Drawing.Bitmap( _
                PictureBoxPreview.Width, _
                PictureBoxPreview.Height)
            If PictureBoxPreview.Image IsNot Nothing Then PictureBoxPreview.Image.Dispose()
            PictureBoxPreview.Image = Bmap
        End If
        GetGraphicsObject = System.Drawing.Graphics.FromImage(Bmap)

    End Function
    '---------------------------------------------------------------------------
    Public Sub SetUpForSearch()
        'This procedure is used to setup for searching

        GroupBoxVeiwer.Visible = False
        ' Search mode shows the preview box and sets EnablePreview, so later drawing goes there.
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        EnablePreview = True

    End Sub
    '---------------------------------------------------------------------------
    Public Sub SetUpForView()
        'This procedure is used to setup for viewing

        MouseX = CInt(PictureBoxViewer.Width / 2)
        ' The mouse position starts at the viewer centre; view mode sends drawing back to the
        ' viewer box.
        MouseY = CInt(PictureBoxViewer.Height / 2)
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False

    End Sub
    '---------------------------------------------------------------------------
End Class
