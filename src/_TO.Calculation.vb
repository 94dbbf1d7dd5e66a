' Reads the entered lead, tab and body dimensions into TOCalc, runs its CalculateIPC, shows the
' resulting land, courtyard and tolerance values, and flags trimming or a missing silkscreen. Plot
' then copies those results, multiplied by 100, into form fields that the view routines share:
' InitView needs the MaxW and MaxH that Plot sets, ResetOrigin needs the DrawScale and window size
' from InitView, and DrawObject places objects from those origins. GetGraphicsObject gives every
' drawing routine a fresh bitmap on the viewer or the preview box, chosen by EnablePreview, which
' SetUpForSearch, SetUpForView and PreviewGraphic switch.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Partial Public Class _TO
    Inherits System.Windows.Forms.Form


    Public Sub Calculate()

        ' Returns before reading any input, so while CalculateEnabled is False the displayed
        ' results stay as they were.
        If Not CalculateEnabled Then Exit Sub
        ' Val reads only the leading number and uses a period as the decimal point, so "2.5mm"
        ' gives 2.5 and empty or non-numeric text gives 0.
        TOCalc.Pins = Val(TextBoxPins.Text)
        TOCalc.Pitch = Val(TextBoxPitch.Text)
        TOCalc.Lmin = Val(TextBoxLmin.Text)
        TOCalc.Lmax = Val(TextBoxLmax.Text)
        TOCalc.T1min = Val(TextBoxT1min.Text)
        TOCalc.T1max = Val(TextBoxT1max.Text)
        TOCalc.T2min = Val(TextBoxT2min.Text)
        TOCalc.T2max = Val(TextBoxT2max.Text)
        TOCalc.W1min = Val(TextBoxW1min.Text)
        TOCalc.W1max = Val(TextBoxW1max.Text)
        TOCalc.W2min = Val(TextBoxW2min.Text)
        TOCalc.W2max = Val(TextBoxW2max.Text)
        TOCalc.T3min = Val(TextBoxT3min.Text)
        TOCalc.Amax = Val(TextBoxAmax.Text)
        TOCalc.Bmax = Val(TextBoxBmax.Text)
        TOCalc.Hmax = Val(TextBoxHmax.Text)
        ' The settings flag is handed over as the string "T" or "F", not as a Boolean.
        If CheckBoxSettings.Checked Then
            TOCalc.UseMySettings = "T"
        Else
            TOCalc.UseMySettings = "F"
        End If
        TOCalc.FabTol = Val(TextBoxFabTol.Text)
        TOCalc.AsyTol = Val(TextBoxAsyTol.Text)
        TOCalc.ZGrnd = Val(TextBoxZGRnd.Text)
        TOCalc.Xrnd = Val(TextBoxXRnd.Text)
        TOCalc.MinG = Val(TextBoxMinG.Text)
        TOCalc.MinGx = Val(TextBoxMinGx.Text)
        TOCalc.IncludeHeight = CheckBoxHinName.Checked
        ' Indexes 0 to 2 map to the letters M, N and L; any other index, including 3 and -1 when
        ' nothing is selected, uses usrNameSuffix.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            TOCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            TOCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            TOCalc.Environment = "L"
        Else
            TOCalc.Environment = usrNameSuffix
        End If
        TOCalc.CYExcess = Val(TextBoxCYExcess.Text)
        TOCalc.ToeGoal = Val(TextBoxToeGoal.Text)
        TOCalc.HeelGoal = Val(TextBoxHeelGoal.Text)
        TOCalc.SideGoal = Val(TextBoxSideGoal.Text)

        ' Every input above must be set before this call, and the trim, silkscreen and name
        ' results are read back only after it.
        TOCalc.CalculateIPC()

        TrimSide = TOCalc.TrimSide
        TrimHeel = TOCalc.TrimHeel
        DrawSilk = TOCalc.DrawSilk
        LandName = TOCalc.LandName

        ' Only the user environment at index 3 stores its goals and courtyard excess in TOProc
        ' slots 2 to 6, so slot 2 then always holds 3.
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            TOProc(2) = ComboBoxEnvironment.SelectedIndex
            TOProc(3) = Val(TextBoxToeGoal.Text)
            TOProc(4) = Val(TextBoxHeelGoal.Text)
            TOProc(5) = Val(TextBoxSideGoal.Text)
            TOProc(6) = Val(TextBoxCYExcess.Text)
        End If
        If CheckBoxSettings.Checked Then
            ' CheckState converts to 1 here, since this branch runs only when the box is checked;
            ' slots 7 to 12 keep the tolerance and rounding values.
            TOProc(1) = CInt(CheckBoxSettings.CheckState)
            TOProc(7) = Val(TextBoxFabTol.Text)
            TOProc(8) = Val(TextBoxAsyTol.Text)
            TOProc(9) = Val(TextBoxXRnd.Text)
            TOProc(10) = Val(TextBoxZGRnd.Text)
            TOProc(11) = Val(TextBoxMinG.Text)
            TOProc(12) = Val(TextBoxMinGx.Text)
        End If


        ButtonCalculate.Enabled = False
        txtG1min.Text = TOCalc.G1min.ToString("0.00")
        txtZ1max.Text = TOCalc.Z1max.ToString("0.00")
        ' Below 4 pins the two leads sit 2 * Pitch apart, e.g. pitch 2.29 and X1 1.00 give 3.58.
        If TOCalc.Pins < 4 Then txtGXmin.Text = (2 * TOCalc.Pitch - TOCalc.X1).ToString("0.00") Else txtGXmin.Text = (TOCalc.Pitch - TOCalc.X1).ToString("0.00")
        txtX1.Text = TOCalc.X1.ToString("0.00")
        txtX2.Text = TOCalc.X2.ToString("0.00")
        txtY1.Text = TOCalc.Y1.ToString("0.00")
        txtY2.Text = TOCalc.Y2.ToString("0.00")
        txtC1.Text = TOCalc.C1.ToString("0.00")
        txtC2.Text = TOCalc.C2.ToString("0.00")
        txtV1.Text = TOCalc.V1.ToString("0.00")
        txtV2.Text = TOCalc.V2.ToString("0.00")
        ' The pattern "0.00#" allows a third decimal only when needed, so 1.27 shows as "1.27" and
        ' 0.635 as "0.635".
        txtE.Text = TOCalc.Pitch.ToString("0.00#")

        txtOutSideGoal.Text = TextBoxToeGoal.Text
        txtInsideGoal.Text = TextBoxHeelGoal.Text
        txtSideGoal.Text = TextBoxSideGoal.Text

        txtToeMin.Text = TOCalc.ToeMin.ToString("0.00")
        txtToeMax.Text = TOCalc.ToeMax.ToString("0.00")
        txtHeelMin.Text = TOCalc.HeelMin.ToString("0.00")
        txtHeelMax.Text = TOCalc.HeelMax.ToString("0.00")
        txtSideMin.Text = TOCalc.SideMin.ToString("0.00")
        txtSideMax.Text = TOCalc.SideMax.ToString("0.00")

        ToolBarButtonPrint.Enabled = True
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        ' Cleared first because every warning below is appended, so messages from an earlier run
        ' do not pile up.
        txtWarning = ""
        Dim msg As String
        ' For searched input, VerifyTO returns text only when it finds a difference, and that text
        ' is wrapped with the calculator's version and build date.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            msg = TOCalc.VerifyTO
            If msg <> "" Then
                msg = Messages.MessageLandDifference(TOCalc.SWVersion, TOCalc.BuildDate, msg)
                txtWarning = txtWarning & msg
            End If

            ' A main-form search takes its name and view title from MainForm1, a local search uses
            ' SearchLandName with the calculation title, and fresh input uses the name TOCalc
            ' produced.
            If MainForm1.InputFromSearch Then
                TextBoxlandName.Text = MainForm1.LandName
                Wizard.DecalName = MainForm1.LandName
                Wizard.PartName = MainForm1.LandName
                Text = TitleView & TitleType & MainForm1.LandName
            Else
                TextBoxlandName.Text = SearchLandName
                Wizard.DecalName = SearchLandName
                Wizard.PartName = SearchLandName
                Text = TitleCalc & TitleType & SearchLandName
            End If
        Else
            TextBoxlandName.Text = LandName
            Wizard.DecalName = LandName
            Wizard.PartName = LandName
            Text = TitleCalc & TitleType & LandName
        End If

        ' This only ever enables the wizard button; nothing here disables it again.
        If Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian And GroupBoxVeiwer.Visible Then
            ToolBarButtonWizard.Enabled = True
        End If
        If TrimSide Then
            txtWarning = txtWarning + "Side is being trimmed to maintain Pad to Pad clearance." + vbCrLf + vbCrLf
        End If
        If TrimHeel Then
            txtWarning = txtWarning + "Heel is being trimmed to maintain Pad-to-Tab claerance." + vbCrLf + vbCrLf
        End If
        ' Without a silkscreen outline, R1 and R2 are blanked rather than shown as numbers.
        If Not DrawSilk Then
            txtWarning = txtWarning + "Land Pattern is too small for Silkscreen Outline." + vbCrLf + vbCrLf
            txtR1.Text = ""
            txtR2.Text = ""
        Else
            txtR1.Text = TOCalc.R1.ToString("0.00")
            txtR2.Text = TOCalc.R2.ToString("0.00")
        End If
        ' The warning icon and message panel appear only when at least one message was collected.
        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Multiplying by 100 turns millimetres into drawing units, so a 1.27 mm pitch becomes 127
    ''' units.
    ''' </summary>
    Public Sub Plot()
        drawPitch = 100 * (TOCalc.Pitch)                          ' Convert from mm to drawing units
        PinCount = TOCalc.Pins
        LeadSpan = 100 * (TOCalc.Lnom)
        TermW = 100 * (TOCalc.W1nom)                                    ' Get the G code variables (nominal dimensions)
        TermT = 100 * (TOCalc.T1nom)
        TabH = 100 * (TOCalc.W2max)
        TabW = 100 * (TOCalc.T2max)
        TabT3 = 100 * (TOCalc.T3min)
        BodyZ = 100 * (TOCalc.Hmax)
        BodyA = 100 * (TOCalc.Amax) - 0.5 * (TOCalc.RMSTol)
        BodyB = 100 * (TOCalc.Bmax)
        PadX1 = 100 * (TOCalc.X1)                                    ' Get the Land dimensions
        PadY1 = 100 * (TOCalc.Y1)
        PadC1 = 100 * (TOCalc.C1)
        PadX2 = 100 * (TOCalc.X2)
        PadY2 = 100 * (TOCalc.Y2)
        PadC2 = 100 * (TOCalc.C2)
        CYV1 = 100 * (TOCalc.V1)                                    ' Get the Courtyard dimensions
        CYV2 = 100 * (TOCalc.V2)
        SilkR1 = 100 * (TOCalc.R1)
        SilkR2 = 100 * (TOCalc.R2)

        ' The margins of 800 and 900 units around the lead span and body height form the envelope
        ' that InitView fits to the window.
        MaxW = LeadSpan + 800    ' max width of all envelopes checked below
        MaxH = BodyA + BodyZ + 900

        PinCount2 = PinCount / 2
        ' Below 8 pins the half count is forced to 3, so 6 pins also give 3 and 5 pins give 3
        ' rather than 2.5.
        If PinCount < 8 Then PinCount2 = 3

        HalfL = LeadSpan / 2
        HalfBodyA = BodyA / 2
        BodyZ3 = BodyZ / 3
        ' Lead length outside the body on each side, for example a span of 1000 and a body of 600
        ' leave 200.
        LeadL = (LeadSpan - BodyB) / 2
        HalfPadX1 = PadX1 / 2
        HalfPadY1 = PadY1 / 2
        HalfPadX2 = PadX2 / 2
        HalfPadY2 = PadY2 / 2
        HalfSilkR2 = SilkR2 / 2
        HalfSilkR1 = SilkR1 / 2


        HalfTermW = TermW / 2
        HalfTermT = TermT / 2
        HalfBodyZ = BodyZ / 2

        ' Setup the G code Home positions
        OffsetW = OffsetWHome
        ' Resetting the pan offsets to home makes each new plot start without the previous pan.
        OffsetH = OffsetHHome

    End Sub

    ''' <summary>
    ''' Takes the smaller of the two fit scales so the whole envelope fits both ways; a 400 by 300
    ''' window with a 1800 by 1500 envelope gives 0.222 and 0.2, so 0.2 is used.
    ''' </summary>
    Public Sub InitView()
        ' Set the DrawScale to maximize the viewing area
        ' Scale adjustment for Preview Window
        If Not EnablePreview Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        Dim ScaleW, ScaleH As Single
        ScaleW = WindowW / MaxW         ' Get the scale that will fit the envelope
        ScaleH = WindowH / MaxH         ' Get the scale that will fit the envelope
        ' draw the part to fill the largest dimension
        If ScaleW < ScaleH Then DrawScaleInit = ScaleW Else DrawScaleInit = ScaleH ' Set initial Home view
        DrawScale = DrawScaleInit             ' Update DrawScale

    End Sub

    Public Sub ResetOrigin()
        ' Clamping keeps zoom between 0.01 and 10, so the division below never sees zero.
        If DrawScale < 0.01 Then DrawScale = 0.01
        If DrawScale > 10 Then DrawScale = 10
        If Not EntryOK Then
            ' Origins are in drawing units: the window centre divided by the scale, plus the pan
            ' offset.
            OriginW = 0.5 * WindowW / DrawScale + OffsetW
            OriginH = 0.5 * WindowH / DrawScale + OffsetH
        Else
            OriginW = 0.5 * WindowW / DrawScale + OffsetW
            Dim shift As Single
            ' The shift equals BodyA / 2, so with MaxH 1500 and BodyA 600 the origin moves 750 -
            ' 300 = 450 units above centre.
            shift = MaxH * (BodyA / 2 / MaxH)
            OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + shift + OffsetH
        End If
    End Sub

    Public Sub SetObjectOrigins()
        ' With fewer than 4 pins the end leads sit one pitch either side of centre; otherwise they
        ' sit (PinCount - 2) * pitch / 2 away, for example 6 pins at pitch 127 give 254.
        If PinCount < 4 Then
            OriginLead1H = OriginH - drawPitch - HalfTermW
            OriginLeadnH = OriginH + drawPitch - HalfTermW
            OriginPad1H = OriginH - drawPitch - HalfPadX1
            OriginPadnH = OriginPad1H + 2 * drawPitch
        Else
            ' CInt rounds halves to even before the half terminal width is removed to get the
            ' corner of lead 1.
            OriginLead1H = OriginH - CInt((PinCount - 2) * drawPitch / 2) - HalfTermW
            OriginLeadnH = OriginH + CInt((PinCount - 2) * drawPitch / 2) - HalfTermW
            OriginPad1H = OriginH - CInt((PinCount - 2) * drawPitch / 2) - HalfPadX1
            OriginPadnH = OriginPad1H + (PinCount - 2) * drawPitch
        End If
        ' Pad 1's centre lies PadC1 left of the origin, and half the pad length moves to its
        ' corner.
        OriginPad1W = OriginW - PadC1 - HalfPadY1
        OriginLead1W = OriginW - CInt(LeadSpan / 2)
        ' The tab's right edge lines up with the far end of the lead span.
        OriginTabW = OriginW + CInt(LeadSpan / 2) - TabW
        OriginTabH = OriginH - CInt(TabH / 2)
        OriginBodyH = OriginH - CInt(BodyA / 2)
        OriginBodyW = OriginW - CInt(BodyB / 2)
        OriginCYVH = OriginH - CInt(CYV1 / 2)
        OriginCYVW = OriginW - CInt(CYV2 / 2)
    End Sub

    Public Sub DrawObject()
        ' Recomputes object positions first so they match any origin change made by pan or zoom.
        SetObjectOrigins()
        ' Leaves the previous image untouched while the search panel shows no selection.
        If GroupBoxSearch.Visible And txtPreview = "Nothing Selected" Then Exit Sub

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

        ' The drawing routines read the gr colours, so the screen colour set is copied in before
        ' each draw.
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

        Gr = GetGraphicsObject()

        Gr.Clear(grBackcolor)
        ' Scaling the graphics lets the draw routines work in drawing units instead of pixels.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Layers that are switched on and not chosen as top are drawn first in a fixed order.
        If CheckBoxCompOn.Checked And Not RadioButtonCompTop.Checked Then DrawCompStd()
        If CheckBoxGoalsOn.Checked And Not RadioButtonGoalsTop.Checked Then DrawGoalsStd()
        If CheckBoxAsyOn.Checked And Not RadioButtonAsyTop.Checked Then DrawAsyStd()
        If CheckBoxSilkOn.Checked And Not RadioButtonSilkTop.Checked Then DrawSilkStd()
        If CheckBoxCYOn.Checked And Not RadioButtonCYTop.Checked Then DrawCYStd()
        If CheckBoxLandOn.Checked And Not RadioButtonLandTop.Checked Then DrawCalculatedLand()

        ' At most one top flag ends up set, and that layer is drawn last so it paints over the
        ' rest, even when its own checkbox is off.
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

        ' The grid is drawn over every layer.
        If CheckBoxGridOn.Checked Then DrawGrid()

        Invalidate()

    End Sub

    Public Sub PreviewGraphic()

        ' Setting this first makes GetGraphicsObject target the preview box.
        EnablePreview = True

        Gr = GetGraphicsObject()

        Gr.Clear(Color.Black)

        ' The previous font is disposed before it is replaced, so repeated previews do not leak
        ' fonts.
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 18, FontStyle.Regular)
        Dim strSize As SizeF
        strSize = Gr.MeasureString(txtPreview, TextFont)
        Dim HalfStrW As Integer
        ' Halves are stored as Integer to centre the text; a 300 by 200 box and 120 by 30 text
        ' draw at 90, 85.
        HalfStrW = strSize.Width / 2
        Dim HalfStrH As Integer
        HalfStrH = strSize.Height / 2
        Dim HalfWindowW As Integer
        HalfWindowW = PictureBoxPreview.Width / 2
        Dim HalfWindowH As Integer
        HalfWindowH = PictureBoxPreview.Height / 2
        Using TextBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, TextBrush, HalfWindowW - HalfStrW, HalfWindowH - HalfStrH)
        End Using

        Invalidate()
    End Sub

    Public Sub SetUpForSearch()

        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True  ' Used to put up messages
        EnablePreview = True

    End Sub

    Public Sub SetUpForView()
        ' The mouse position starts at the viewer's centre.
        MouseX = PictureBoxViewer.Width / 2
        MouseY = PictureBoxViewer.Height / 2
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False
    End Sub

    Public Function GetGraphicsObject() As Graphics
        Dim BMP As Bitmap
        Dim OldImage As Image
        ' The old Graphics is disposed here, so callers must store the returned one in Gr for the
        ' next call to release.
        If Gr IsNot Nothing Then Gr.Dispose()
        If Not EnablePreview Then
            BMP = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            OldImage = PictureBoxViewer.Image
            PictureBoxViewer.Image = BMP
        Else
            BMP = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            OldImage = PictureBoxPreview.Image
            PictureBoxPreview.Image = BMP
        End If
        ' The old image is disposed only after the new bitmap is assigned, so the picture box
        ' never holds a disposed image.
        If OldImage IsNot Nothing Then OldImage.Dispose()
        Return System.Drawing.Graphics.FromImage(BMP)
    End Function

End Class
