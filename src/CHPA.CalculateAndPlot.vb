' Collects the form's inputs into CHPACalc, runs its calculation, shows the results and warnings,
' and draws a scaled picture of the land pattern. Calculate copies the text and combo values into
' CHPACalc, calls CalculateIPC, and on success fills the output boxes, stores settings in CHPAProc
' and builds the warning text. Plot turns the calculated sizes into integer drawing units and sets
' the extents MaxW/MaxH. InitView derives the zoom from those extents, ResetOrigin places the
' centre, SetObjectOrigins positions each shape from it, and DrawObject paints layers into a
' bitmap from GetGraphicsObject. EnablePreview picks the viewer or preview box and must be set
' before drawing.
Partial Public Class CHPA
    Inherits System.Windows.Forms.Form


#Region " Calculate Results "

    ''' <summary>
    ''' Each CDbl/CInt here throws if its box holds text that does not convert to a number, so bad
    ''' input surfaces as an exception rather than through CalculateError.
    ''' </summary>
    Sub Calculate()
        ' When CalculateEnabled is false nothing is read, calculated or displayed.
        If Not CalculateEnabled Then Exit Sub

        ' Family index 0, or any index above 3, leaves LandPrefix as it was, so the previous
        ' prefix carries into the calculation.
        If ComboBoxFamily.SelectedIndex = 1 Then
            CHPACalc.LandPrefix = "CAP"
        ElseIf ComboBoxFamily.SelectedIndex = 2 Then
            CHPACalc.LandPrefix = "IND"
        ElseIf ComboBoxFamily.SelectedIndex = 3 Then
            CHPACalc.LandPrefix = "RES"
        End If

        CHPACalc.Pitch = CDbl(TextBoxPitch.Text)
        CHPACalc.PinsA = CInt(txtPinsL1.Text)
        CHPACalc.PinsB = CInt(TextBoxPinsL2.Text)

        CHPACalc.L1min = CDbl(TextBoxL1min.Text)
        CHPACalc.L1max = CDbl(TextBoxL1max.Text)

        CHPACalc.L2min = CDbl(TextBoxL2min.Text)
        CHPACalc.L2max = CDbl(TextBoxL2max.Text)

        CHPACalc.T1min = CDbl(TextBoxT1min.Text)
        CHPACalc.T1max = CDbl(TextBoxT1max.Text)

        ' T2 and W2 are zeroed first so a layout that does not read the second-lead boxes below
        ' never inherits values from an earlier run.
        CHPACalc.T2min = 0
        CHPACalc.T2max = 0

        CHPACalc.W2min = 0
        CHPACalc.W2max = 0

        ' Lead style index 0 gives "2F", 1 gives "2V", 2 gives "2X" and anything else gives "4V";
        ' only "4V" reads T2, and "2X" reads W2 but reads W1 only when PinsB is above 2.
        If ComboBoxLeadStyle.SelectedIndex = 0 Then
            CHPACalc.PinLayoutType = "2F"
            CHPACalc.W1min = CDbl(TextBoxW1min.Text)
            CHPACalc.W1max = CDbl(TextBoxW1max.Text)
        ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
            CHPACalc.PinLayoutType = "2V"
            CHPACalc.W1min = CDbl(TextBoxW1min.Text)
            CHPACalc.W1max = CDbl(TextBoxW1max.Text)
        ElseIf ComboBoxLeadStyle.SelectedIndex = 2 Then
            CHPACalc.PinLayoutType = "2X"
            ' With two or fewer B pins W1 is not read from the form; after a successful
            ' calculation the W1 boxes are overwritten with CHPACalc's values instead.
            If CHPACalc.PinsB > 2 Then
                CHPACalc.W1min = CDbl(TextBoxW1min.Text)
                CHPACalc.W1max = CDbl(TextBoxW1max.Text)
            End If
            CHPACalc.W2min = CDbl(TextBoxW2min.Text)
            CHPACalc.W2max = CDbl(TextBoxW2max.Text)
        Else
            CHPACalc.PinLayoutType = "4V"
            CHPACalc.W1min = CDbl(TextBoxW1min.Text)
            CHPACalc.W1max = CDbl(TextBoxW1max.Text)

            CHPACalc.T2min = CDbl(TextBoxT2min.Text)
            CHPACalc.T2max = CDbl(TextBoxT2max.Text)

            CHPACalc.W2min = CDbl(TextBoxW2min.Text)
            CHPACalc.W2max = CDbl(TextBoxW2max.Text)
        End If

        CHPACalc.Hmax = CDbl(TextBoxHmax.Text)

        If CheckBoxSettings.Checked Then
            ' The setting is passed as the string "T" or "F", not as a Boolean.
            CHPACalc.UseMySettings = "T"
        Else
            CHPACalc.UseMySettings = "F"
        End If
        CHPACalc.FabTol = CDbl(TextBoxFabTol.Text)
        CHPACalc.AsyTol = CDbl(TextBoxAsyTol.Text)
        CHPACalc.ZGrnd = CDbl(TextBoxZGRnd.Text)
        CHPACalc.Xrnd = CDbl(TextBoxXRnd.Text)
        CHPACalc.MinG = CDbl(TextBoxMinG.Text)
        CHPACalc.MinGx = CDbl(TextBoxMinGx.Text)
        CHPACalc.MinGy = CDbl(TextBoxMinGy.Text)

        If ComboBoxEnvironment.SelectedIndex = 0 Then
            CHPACalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            CHPACalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            CHPACalc.Environment = "L"
        Else
            ' Index 3 or higher uses usrNameSuffix as the environment code instead of a fixed
            ' letter.
            CHPACalc.Environment = usrNameSuffix
        End If

        CHPACalc.CYExcess = CDbl(TextBoxCYExcess.Text)

        CHPACalc.ToeGoal = CDbl(TextBoxToeGoal.Text)
        CHPACalc.HeelGoal = CDbl(TextBoxHeelGoal.Text)
        CHPACalc.SideGoal = CDbl(TextBoxSideGoal.Text)

        CHPACalc.CalculateIPC()

        ' On error the method returns before any output box, CHPAProc entry, title or warning is
        ' touched, so the form keeps showing the previous results.
        If CHPACalc.CalculateError Then
            Exit Sub
        End If

        txtPinsTotal.Text = CHPACalc.PinsTotal.ToString("0")
        TextBoxPinsTotal.Visible = False
        txtPinsTotal.Visible = True

        ' Both conditions are evaluated because And does not short-circuit; for a "2X" layout with
        ' exactly two B pins the calculated W1 values are written back into the input boxes.
        If CHPACalc.PinLayoutType = "2X" And CHPACalc.PinsB = 2 Then
            TextBoxW1min.Text = CHPACalc.W1min.ToString("0.00")
            TextBoxW1max.Text = CHPACalc.W1max.ToString("0.00")
        End If

        LandName = CHPACalc.LandName
        TrimHeel = CHPACalc.TrimHeel
        TrimSide = CHPACalc.TrimSide
        DrawSilk = CHPACalc.DrawSilk

        Dim loop1 As Integer
        ' loop1 chooses the CHPAProc row: pitch 0.5 gives row 2, pitch 1.27 gives row 1, with 0.8
        ' itself going to row 1.
        loop1 = 1
        If CDbl(TextBoxPitch.Text) < 0.8 Then loop1 = 2

        ' Only environment index 3 stores its goals, in columns 2 to 6: the environment index,
        ' toe, heel and side goals, then courtyard excess.
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            CHPAProc(loop1, 2) = ComboBoxEnvironment.SelectedIndex
            CHPAProc(loop1, 3) = CDbl(TextBoxToeGoal.Text)
            CHPAProc(loop1, 4) = CDbl(TextBoxHeelGoal.Text)
            CHPAProc(loop1, 5) = CDbl(TextBoxSideGoal.Text)
            CHPAProc(loop1, 6) = CDbl(TextBoxCYExcess.Text)
        End If

        ' Columns 1 and 7 to 13 are written only while the settings box is checked; column 1 takes
        ' the CheckState enum as a number.
        If CheckBoxSettings.Checked Then
            CHPAProc(loop1, 1) = CheckBoxSettings.CheckState
            CHPAProc(loop1, 7) = CDbl(TextBoxFabTol.Text)
            CHPAProc(loop1, 8) = CDbl(TextBoxAsyTol.Text)
            CHPAProc(loop1, 9) = CDbl(TextBoxXRnd.Text)
            CHPAProc(loop1, 10) = CDbl(TextBoxZGRnd.Text)
            CHPAProc(loop1, 11) = CDbl(TextBoxMinG.Text)
            CHPAProc(loop1, 12) = CDbl(TextBoxMinGx.Text)
            CHPAProc(loop1, 13) = CDbl(TextBoxMinGy.Text)
        End If

        ' The Calculate button stays disabled after a successful run until other code enables it
        ' again.
        ButtonCalculate.Enabled = False
        txtToeGoal.Text = TextBoxToeGoal.Text
        txtToeMin.Text = CHPACalc.toeMin.ToString("0.00")
        txtToeMax.Text = CHPACalc.toeMax.ToString("0.00")

        txtHeelGoal.Text = TextBoxHeelGoal.Text
        txtHeelMin.Text = CHPACalc.HeelMin.ToString("0.00")
        txtHeelMax.Text = CHPACalc.HeelMax.ToString("0.00")

        txtSideGoal.Text = TextBoxSideGoal.Text
        txtSideMin.Text = CHPACalc.SideMin.ToString("0.00")
        txtSideMax.Text = CHPACalc.SideMax.ToString("0.00")

        txtGXmin.Text = CHPACalc.strGXmin
        txtGYmin.Text = CHPACalc.strGYmin

        txtG1min.Text = CHPACalc.G1min.ToString("0.00")
        txtG2min.Text = CHPACalc.G2min.ToString("0.00")
        txtZ1max.Text = CHPACalc.Z1max.ToString("0.00")
        txtZ2max.Text = CHPACalc.Z2max.ToString("0.00")
        txtE.Text = CHPACalc.pitchE.ToString("0.00#")

        LabelX2.Visible = False
        txtX2.Visible = False
        ' For "2X" with fewer than three B pins the X2 value appears in the X1 box and X2 stays
        ' hidden; "2F" shows only X1; every other layout shows both.
        If CHPACalc.PinLayoutType = "2X" And CHPACalc.PinsB < 3 Then
            txtX1.Text = CHPACalc.X2.ToString("0.00")
        Else
            txtX1.Text = CHPACalc.X1.ToString("0.00")
            If CHPACalc.PinLayoutType = "2F" Then
            Else
                txtX2.Text = CHPACalc.X2.ToString("0.00")
                LabelX2.Visible = True
                txtX2.Visible = True
            End If
        End If

        txtY1.Text = CHPACalc.Y1.ToString("0.00")
        txtC1.Text = CHPACalc.C1.ToString("0.00")
        txtY2.Text = CHPACalc.Y2.ToString("0.00")
        txtC2.Text = CHPACalc.C2.ToString("0.00")
        txtV1.Text = CHPACalc.V1.ToString("0.00")
        txtV2.Text = CHPACalc.V2.ToString("0.00")
        txtR1.Text = CHPACalc.R1.ToString("0.00")
        txtR2.Text = CHPACalc.R2.ToString("0.00")

        ToolBarButtonPrint.Enabled = True

        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""

        ' For searched input a non-empty VerifyCHPA result is wrapped by MessageLandDifference and
        ' becomes the first part of the warning text, and the displayed name comes from the search
        ' rather than from CHPACalc.LandName.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            Dim s As String
            s = CHPACalc.VerifyCHPA()
            If s <> "" Then
                s = Messages.MessageLandDifference(CHPACalc.SWVersion, CHPACalc.BuildDate, s)
                txtWarning = txtWarning & s
            End If
            If MainForm1.InputFromSearch Then
                TextBoxlandName.Text = MainForm1.LandName
                Wizard.DecalName = MainForm1.LandName
                Wizard.PartName = MainForm1.LandName
                Me.Text = TitleView & TitleType & MainForm1.LandName
            Else
                If MainForm1.OptionLibrarian Then
                    ToolBarButtonWizard.Enabled = True
                End If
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

        ' The wizard button is also enabled for librarians when the viewer group is showing and
        ' the input did not come from the main search.
        If Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian Then
            If GroupBoxVeiwer.Visible Then
                ToolBarButtonWizard.Enabled = True
            End If
        End If

        ' Each warning ends with a blank line, and the panel and icon appear only if at least one
        ' warning was added.
        If TrimHeel Then
            txtWarning = txtWarning & "Heel is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If

        If TrimSide Then
            txtWarning = txtWarning & "Side is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If

        If Not DrawSilk Then
            txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline." & vbCrLf & vbCrLf
        End If

        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub

#End Region

#Region " Draw Land Pattern "

    'set initail screen for plot based on bigest object

    Sub Plot()

        ' Sizes are scaled by 100 into drawing units, so a 0.5 pitch becomes 50; CType to Integer
        ' rounds to the nearest whole number, halves going to the even one.
        drawPitch = CType(100 * CHPACalc.Pitch, Single)

        BodyZ = CType(100 * CHPACalc.Hmax, Integer)
        TermW = CType(100 * CHPACalc.W1nom, Integer)
        TermT = CType(100 * CHPACalc.T1nom, Integer)
        TermW2 = CType(100 * CHPACalc.W2nom, Integer)
        TermT2 = CType(100 * CHPACalc.T2nom, Integer)
        PadX = CType(100 * CHPACalc.X1, Integer)
        PadY = CType(100 * CHPACalc.Y1, Integer)
        PadX2 = CType(100 * CHPACalc.X2, Integer)
        PadY2 = CType(100 * CHPACalc.Y2, Integer)

        LeadSpanW = CType(100 * CHPACalc.L1nom, Integer)
        LeadSpanH = CType(100 * CHPACalc.L2nom, Integer)

        PadCW = CType(100 * CHPACalc.C1, Integer)
        PadCH = CType(100 * CHPACalc.C2, Integer)
        CYVW = CType(100 * CHPACalc.V1, Integer)
        CYVH = CType(100 * CHPACalc.V2, Integer)
        SilkW = CType(100 * CHPACalc.R1, Integer)
        SilkH = CType(100 * CHPACalc.R2, Integer)

        PinCountW = CInt(txtPinsL1.Text)
        PinCountH = CInt(TextBoxPinsL2.Text)

        ' Halves are rounded the same way, so a LeadSpanW of 325 gives 162.5 and then 162; the
        ' Half* and HalfLeadSpan* pairs hold equal values and SetObjectOrigins uses both.
        HalfLeadH = CType(LeadSpanH / 2, Integer)
        HalfLeadW = CType(LeadSpanW / 2, Integer)

        HalfLeadSpanH = CType(LeadSpanH / 2, Integer)
        HalfLeadSpanW = CType(LeadSpanW / 2, Integer)

        HalfPadX = CType(PadX / 2, Integer)
        HalfPadY = CType(PadY / 2, Integer)
        HalfPadX2 = CType(PadX2 / 2, Integer)
        HalfPadY2 = CType(PadY2 / 2, Integer)

        HalfCH = CType(PadCH / 2, Integer)
        HalfCW = CType(PadCW / 2, Integer)

        HalfSilkW = CType(SilkW / 2, Integer)
        HalfSilkH = CType(SilkH / 2, Integer)

        HalfTermW = CType(TermW / 2, Integer)
        HalfTermT = CType(TermT / 2, Integer)
        HalfTermW2 = CType(TermW2 / 2, Integer)
        HalfTermT2 = CType(TermT2 / 2, Integer)

        HalfBodyZ = CType(BodyZ / 2, Integer)
        BodyZ3 = CType(BodyZ / 3, Integer)

        ' Resetting to the home offsets discards any panning from the previous drawing.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

        ' The extents add the body height and a fixed margin to the lead spans and are what
        ' InitView fits into the window.
        MaxW = BodyZ + LeadSpanW + 1400
        MaxH = LeadSpanH + BodyZ + 1000

    End Sub

    ''' <summary>
    ''' Plot must run first because the zoom divides by MaxW and MaxH.
    ''' </summary>
    Sub InitView()

        If Not EnablePreview Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        Dim WZoom As Single
        Dim HZoom As Single

        WZoom = CType((WindowW / MaxW), Single)
        HZoom = CType((WindowH / MaxH), Single)

        ' The smaller ratio is kept so both extents fit: a 400 by 300 window with MaxW 2000 and
        ' MaxH 1000 gives 0.2 and 0.3, so the scale is 0.2.
        If WZoom < HZoom Then
            DrawScaleInit = WZoom
        Else
            DrawScaleInit = HZoom
        End If

        DrawScale = DrawScaleInit

    End Sub

    Sub ResetOrigin()

        ' The scale is clamped to 0.01 through 10 before it is divided into the window size.
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        If Not EntryOK Then
            ' The origin is in unscaled drawing units because DrawObject applies DrawScale through
            ' ScaleTransform; a 400-wide window at scale 0.2 puts the centre at 1000.
            OriginW = CType(0.5 * WindowW / DrawScale + OffsetW, Integer)
            OriginH = CType(0.5 * WindowH / DrawScale + OffsetH, Integer)
        Else

            Dim temp1 As Single
            ' MaxW cancels, so temp1 is just half the lead span; with a 400-wide window, scale
            ' 0.2, MaxW 2000, LeadSpanW 600 and no offset, OriginW is 1000 + 1000 - 300 = 1700.
            temp1 = CType(MaxW * (LeadSpanW / 2 / MaxW), Single)
            OriginW = CType(0.5 * WindowW / DrawScale + MaxW / 2 - temp1 + OffsetW, Integer)
            temp1 = CType(MaxH * (LeadSpanH / 2 / MaxH), Single)
            OriginH = CType(0.5 * WindowH / DrawScale - MaxH / 2 + temp1 + OffsetH, Integer)

        End If

    End Sub

    ''' <summary>
    ''' Shows centred text on black in the preview box. Setting EnablePreview first makes
    ''' GetGraphicsObject draw into the preview bitmap.
    ''' </summary>
    Sub PreviewGraphic()

        EnablePreview = True

        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        ' The previous font is disposed before being replaced so repeated previews do not leak
        ' font handles.
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 18, FontStyle.Regular)

        Dim Centerh As Integer
        Dim Centerv As Integer
        Dim TEXTWidth As Integer
        Dim TEXTHeight As Integer
        Dim Size As SizeF

        Size = Gr.MeasureString(txtPreview, TextFont)

        ' Half the measured text size is subtracted from the box centre so the text is centred on
        ' both axes.
        TEXTWidth = CType(Size.Width / 2, Integer)
        TEXTHeight = CType(Size.Height / 2, Integer)
        Centerh = CType(PictureBoxPreview.Width / 2, Integer)
        Centerv = CType(PictureBoxPreview.Height / 2, Integer)

        Using TextBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, TextBrush, CSng(Centerh - TEXTWidth), CSng(Centerv - TEXTHeight))
        End Using

        Invalidate()

    End Sub

    Sub SetUpForSearch()

        GroupBoxVeiwer.Visible = False

        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True

        EnablePreview = True

    End Sub

    Sub SetUpForView()

        ' The stored mouse position starts at the viewer's centre.
        MouseX = CInt(PictureBoxViewer.Width / 2)
        MouseY = CInt(PictureBoxViewer.Height / 2)

        GroupBoxVeiwer.Visible = True

        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False

        EnablePreview = False

    End Sub

    Sub SetObjectOrigins()

        Dim OffsetPinH As Single
        ' The pin offset is the distance from centre to the outermost pin, so 4 pins at a pitch of
        ' 50 units gives 75.
        OffsetPinH = CType((PinCountH - 1) * drawPitch / 2, Single)

        Dim OffsetPinW As Single
        OffsetPinW = CType((PinCountW - 1) * drawPitch / 2, Single)

        'LAND ORIGINS
        OriginLead1AW = OriginW - HalfLeadW
        ' Side A shapes sit left and right of the origin, offset vertically by the pin offset;
        ' side B shapes sit above and below, offset horizontally.
        OriginLead1AH = CType(OriginH - OffsetPinH - HalfTermW, Integer)
        ' Subtracting TermT puts the right-hand terminal's outer edge on the lead span.
        OriginLeadnAW = OriginW + HalfLeadSpanW - TermT
        OriginLeadnAH = CType(OriginH + OffsetPinH - HalfTermW, Integer)
        OriginLead1BW = CType(OriginW - OffsetPinW - HalfTermW2, Integer)
        OriginLead1BH = OriginH + HalfLeadSpanH - TermT2
        OriginLeadnBW = CType(OriginW + OffsetPinW - HalfTermW2, Integer)
        OriginLeadnBH = OriginH - HalfLeadH

        ' Side A pads are centred HalfCW either side of the origin, so C1 is their
        ' centre-to-centre distance, Y1 their horizontal size and X1 their vertical size.
        OriginPad1AW = OriginW - HalfCW - HalfPadY
        OriginPad1AH = CType(OriginH - OffsetPinH - HalfPadX, Integer)
        OriginPadnAW = OriginW + HalfCW - HalfPadY
        OriginPadnAH = CType(OriginH + OffsetPinH - HalfPadX, Integer)
        OriginPad1BW = CType(OriginW - OffsetPinW - HalfPadX2, Integer)
        OriginPad1BH = OriginH + HalfCH - HalfPadY2
        OriginPadnBW = CType(OriginW + OffsetPinW - HalfPadX2, Integer)
        OriginPadnBH = OriginH - HalfCH - HalfPadY2

        ' The body rectangle starts half a lead span up and left of the origin.
        OriginBodyW = CType(OriginW - LeadSpanW / 2, Integer)
        OriginBodyH = CType(OriginH - LeadSpanH / 2, Integer)

        OriginCYVW = CType(OriginW - CYVW / 2, Integer)
        OriginCYVH = CType(OriginH - CYVH / 2, Integer)

    End Sub

    ''' <summary>
    ''' SetObjectOrigins runs before the early exit, so origins are refreshed even when nothing is
    ''' drawn.
    ''' </summary>
    Sub DrawObject()

        '*** set for drawing object

        SetObjectOrigins()

        If GroupBoxSearch.Visible And txtPreview = "Nothing Selected" Then
            Exit Sub
        End If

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

        ' The draw colours are copied from the screen colours; terminal B uses the component line
        ' colour, not the terminal colour.
        grBackcolor = scrBackcolor
        grComponentLine = scrComponentLine
        grComponentTermA = scrComponentTerminal
        grComponentTermB = scrComponentLine
        grSilk = scrSilk
        grDot = scrDot
        grGoal = scrGoal
        grAssembly = scrAssembly
        grCourtyard = scrCourtyard
        grLand = scrLand
        grText = scrText
        grGrid = scrGrid

        Gr = GetGraphicsObject()
        Gr.Clear(grBackcolor)

        ' Every later coordinate is in drawing units and gets multiplied by DrawScale.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Each enabled layer not marked as top is drawn in this fixed order; the single top layer
        ' is drawn afterwards so it paints over the rest.
        If CheckBoxCompOn.Checked And Not RadioButtonCompTop.Checked Then
            DrawCompCalculated()
        End If

        If CheckBoxGoalsOn.Checked And Not RadioButtonGoalsTop.Checked Then
            DrawGoals()
        End If

        If CheckBoxAsyOn.Checked And Not RadioButtonAsyTop.Checked Then
            DrawAssy()
        End If

        If CheckBoxSilkOn.Checked And Not RadioButtonSilkTop.Checked Then
            DrawSilkStd()
        End If

        If CheckBoxCYOn.Checked And Not RadioButtonCYTop.Checked Then
            DrawCYStd()
        End If

        If CheckBoxLandOn.Checked And Not RadioButtonLandTop.Checked Then
            DrawLandCalc()
        End If

        ' The IsTop flags are cleared so at most the one layer drawn below sees itself as top.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        If RadioButtonCompTop.Checked Then
            ComponentIsTop = True
            DrawCompCalculated()
        ElseIf RadioButtonGoalsTop.Checked Then
            GoalIsTop = True
            DrawGoals()
        ElseIf RadioButtonAsyTop.Checked Then
            AssemblyIsTop = True
            DrawAssy()
        ElseIf RadioButtonSilkTop.Checked Then
            SilkIsTop = True
            DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked Then
            CourtyardIsTop = True
            DrawCYStd()
        ElseIf RadioButtonLandTop.Checked Then
            LandIsTop = True
            DrawLandCalc()
        End If

        ' The grid goes on last, over every layer, including the top one.
        If CheckBoxGridOn.Checked Then
            DrawGrid()
        End If

        Invalidate()

    End Sub

    ''' <summary>
    ''' "2X" has its own routine; "2F", "2V" and "4V" share the F and V drawing.
    ''' </summary>
    Sub DrawCompCalculated()
        If CHPACalc.PinLayoutType = "2X" Then
            DrawCompX()
        Else
            DrawCompFandV()
        End If
    End Sub

    Sub DrawGoals()
        If CHPACalc.PinLayoutType = "2X" Then
            DrawGoalsX()
        Else
            DrawGoalsFandV()
        End If
    End Sub

    Sub DrawLandCalc()
        If CHPACalc.PinLayoutType = "2X" Then
            DrawLandX()
        Else
            DrawLandFandV()
        End If
    End Sub


    'used to draw component and Goals
    Function GetGraphicsObject() As Graphics

        ' Each call disposes the previous Gr and gives the target box a new bitmap, so any
        ' Graphics kept from an earlier call is no longer usable.
        Dim bmp As Bitmap
        Dim oldImage As Image
        If Gr IsNot Nothing Then Gr.Dispose()
        If Not EnablePreview Then
            bmp = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            oldImage = PictureBoxViewer.Image
            PictureBoxViewer.Image = bmp
        Else
            bmp = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            oldImage = PictureBoxPreview.Image
            PictureBoxPreview.Image = bmp
        End If
        ' The old image is disposed only after the box holds the new bitmap, so the box never
        ' points at a disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()

        Return Graphics.FromImage(bmp)

    End Function


#End Region

End Class
