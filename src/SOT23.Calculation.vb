' Turns the values typed into this form into a calculated land pattern and draws it. Calculate
' copies the entry controls into the shared DualCalc object, runs CalculateIPC, posts the results
' and any warnings back to the form, and stores the chosen settings in SOTProc for the current
' Process. Plot scales DualCalc's dimensions by 100 into integer drawing units. InitView fits MaxW
' and MaxH into the target picture box. ResetOrigin places the drawing centre, and DrawObject
' paints the layers onto a fresh bitmap from GetGraphicsObject. Each step reads fields set by the
' one before, so they are called in that order.
Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Drawing

    'Part

    'Pattern

    'Seach


    'Zoom and Reposition

#End Region

#Region "Calculation and Presentation"

    Public Sub Calculate()

        ' When CalculateEnabled is False the whole recalculation is skipped, and every output
        ' field keeps its previous value.
        If CalculateEnabled = False Then Exit Sub

        'Load Data Entered
        DualCalc.Pitch = TextBoxPitch.Text
        DualCalc.Pins = ComboBoxPins.SelectedItem
        DualCalc.Lmin = TextBoxLmin.Text
        DualCalc.Lmax = TextBoxLmax.Text

        ' Smin and Smax are cleared before the calculation and read back from DualCalc after it,
        ' so on this form they are outputs and not entries.
        DualCalc.Smin = 0
        DualCalc.Smax = 0
        DualCalc.T1min = TextBoxTmin.Text
        DualCalc.T1max = TextBoxTmax.Text
        DualCalc.W1min = TextBoxWmin.Text
        DualCalc.W1max = TextBoxWmax.Text
        ' Only one terminal size is entered here, so the second set of terminal and width limits
        ' is fed to DualCalc as zero.
        DualCalc.T2min = 0
        DualCalc.T2max = 0
        DualCalc.W2min = 0
        DualCalc.W2max = 0
        DualCalc.Amax = TextBoxAmax.Text
        DualCalc.Bmax = TextBoxBmax.Text
        DualCalc.Hmax = TextBoxHmax.Text

        ' DualCalc takes this flag as the letter "T" or "F" rather than as a Boolean.
        If CheckBoxSettings.Checked = True Then DualCalc.UseMySettings = "T" Else DualCalc.UseMySettings = "F"
        DualCalc.FabTol = TextBoxFabTol.Text
        DualCalc.AsyTol = TextBoxAsyTol.Text
        DualCalc.ZGrnd = TextBoxZGRnd.Text
        DualCalc.Xrnd = TextBoxXRnd.Text
        DualCalc.MinG = TextBoxMinG.Text
        DualCalc.MinGx = TextBoxMinGx.Text
        DualCalc.IncludeHeight = CheckBoxHinName.Checked

        ' Indexes 0, 1 and 2 map to the letters M, N and L. Any other index, including 3 whose
        ' goals are saved below, uses usrNameSuffix instead.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            DualCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            DualCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            DualCalc.Environment = "L"
        Else
            DualCalc.Environment = usrNameSuffix
        End If

        ' The pad shape is "O" only when the oval button is checked; otherwise it is "R".
        If RadioButtonOval.Checked = True Then DualCalc.txtPadShape = "O" Else DualCalc.txtPadShape = "R"
        DualCalc.CYExcess = TextBoxCYExcess.Text
        DualCalc.OutsideGoal = TextBoxToeGoal.Text
        DualCalc.InsideGoal = TextBoxHeelGoal.Text
        DualCalc.SideGoal = TextBoxSideGoal.Text

        'Calculate
        DualCalc.CalculateIPC()

        ' These values, and the land name and silk flags that follow, are only valid after
        ' CalculateIPC has run.
        txtSmin.Text = DualCalc.Smin.ToString("0.00")
        txtSmax.Text = DualCalc.Smax.ToString("0.00")
        LandName = DualCalc.LandName
        DrawSilk = DualCalc.DrawSilk
        DrawR1 = DualCalc.DrawR1
        DrawR2 = DualCalc.DrawR2

        'Saving procedure	
        SOTProc(Process, 2) = ComboBoxEnvironment.SelectedIndex

        ' The goals, courtyard excess and rounding are saved only for environment index 3; for the
        ' other indexes the stored values are left unchanged.
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            SOTProc(Process, 4) = TextBoxToeGoal.Text
            SOTProc(Process, 5) = TextBoxHeelGoal.Text
            SOTProc(Process, 6) = TextBoxSideGoal.Text
            SOTProc(Process, 7) = TextBoxCYExcess.Text
            SOTProc(Process, 8) = TextBoxXRnd.Text
        End If

        ' Column 1 holds the check state as an integer. Columns 3 and 9 to 13 are written only
        ' while it is checked, so unchecking keeps the last saved values.
        SOTProc(Process, 1) = CInt(CheckBoxSettings.CheckState)
        If CheckBoxSettings.Checked = True Then
            ' Column 3 tests the rectangular button, while txtPadShape above tests the oval one; 1
            ' means rectangular.
            If RadioButtonRect.Checked = True Then SOTProc(Process, 3) = 1 Else SOTProc(Process, 3) = 0
            SOTProc(Process, 9) = TextBoxFabTol.Text
            SOTProc(Process, 10) = TextBoxAsyTol.Text
            SOTProc(Process, 11) = TextBoxZGRnd.Text
            SOTProc(Process, 12) = TextBoxMinG.Text
            SOTProc(Process, 13) = TextBoxMinGx.Text
        End If

        'Post the Results for the User

        'Disable Calculate Button
        ButtonCalculate.Enabled = False

        'Gx
        If DualCalc.Pins > 3 Then txtGXmin.Text = (DualCalc.Pitch - DualCalc.X1).ToString("0.00") Else txtGXmin.Text = "N/A"
        'E - Lead to Lead Span
        txtE.Text = DualCalc.Pitch.ToString("0.00#")
        'G1
        txtG1min.Text = DualCalc.G1min.ToString("0.00")
        'Z - Land Pattern Span
        txtZ1max.Text = DualCalc.Z1max.ToString("0.00") 'Pad to Pad Span
        'X1
        txtX1.Text = DualCalc.X1.ToString("0.00")
        'Y1
        txtY1.Text = DualCalc.Y1.ToString("0.00")
        'C1
        txtC1.Text = DualCalc.C1.ToString("0.00")
        'V1
        txtV1.Text = DualCalc.V1.ToString("0.00")
        ' The courtyard is posted as two sizes, V1 and V2; Plot later uses them as CYV1 and CYV2.
        txtV2.Text = DualCalc.V2.ToString("0.00")

        'Dimensions from Center of Body
        'L1
        txtOutSideGoal.Text = TextBoxToeGoal.Text
        ' Toe (L1), heel (L2) and side (L) each show the goal typed by the user next to the
        ' minimum and maximum that DualCalc returned.
        txtToeMin.Text = DualCalc.OutsideMin.ToString("0.00")
        txtToeMax.Text = DualCalc.OutsideMax.ToString("0.00")
        'L2
        txtInsideGoal.Text = TextBoxHeelGoal.Text
        txtHeelMin.Text = DualCalc.InsideMin.ToString("0.00")
        txtHeelMax.Text = DualCalc.InsideMax.ToString("0.00")
        'L
        txtSideGoal.Text = TextBoxSideGoal.Text
        txtSideMin.Text = DualCalc.SideMin.ToString("0.00")
        txtSideMax.Text = DualCalc.SideMax.ToString("0.00")

        ' Each run clears the warning icon, the message panel and txtWarning, then rebuilds the
        ' warning text from scratch.
        ToolBarButtonPrint.Enabled = True
        PictureBoxWarn.Visible = False 'Start by hiding warning indicator
        PanelMsgbox.Visible = False
        txtWarning = ""


        ' For a part loaded from either search, DualCalc.VerifySOT compares the stored land with
        ' the new calculation. A non-empty difference is wrapped in a message and added to the
        ' warning text.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            Dim LandDifference As String = DualCalc.VerifySOT()
            If LandDifference <> "" Then
                LandDifference = Messages.MessageLandDifference(DualCalc.SWVersion, DualCalc.BuildDate, LandDifference)
                txtWarning = txtWarning & LandDifference
            End If

            ' A search from the main form keeps that form's land name and uses the TitleView
            ' prefix. A local search uses SearchLandName, and a fresh entry uses the calculated
            ' LandName, both under TitleCalc.
            If MainForm1.InputFromSearch Then
                TextBoxlandName.Text = MainForm1.LandName
                Wizard.DecalName = MainForm1.LandName 'Used for Decal Production
                Wizard.PartName = MainForm1.LandName 'Used for Wizard
                Me.Text = TitleView & TitleType & MainForm1.LandName
            Else
                TextBoxlandName.Text = SearchLandName
                Wizard.DecalName = SearchLandName 'Used for Decal Production
                Wizard.PartName = SearchLandName 'Used for Wizard
                Me.Text = TitleCalc & TitleType & SearchLandName
            End If
        Else
            TextBoxlandName.Text = LandName
            Wizard.DecalName = LandName 'Used for Decal Production
            Wizard.PartName = LandName 'Used for Wizard
            Me.Text = TitleCalc & TitleType & LandName
        End If

        ' The Wizard button is enabled only for parts not loaded from the main search, with the
        ' librarian option on and the viewer group showing.
        If MainForm1.InputFromSearch = False And MainForm1.OptionLibrarian = True And GroupBoxVeiwer.Visible = True Then ToolBarButtonWizard.Enabled = True

        ' Only the heel-trim warning turns on the icon at once. Any non-empty txtWarning turns it
        ' on again at the end, so the side-trim text also gets it.
        If DualCalc.TrimInside = True Then
            PictureBoxWarn.Visible = True 'Display warning indicator
            txtWarning = txtWarning & "Warning: Heel is being trimmed to maintain Pad to Pad clearance" & vbCrLf & vbCrLf
        End If

        If DualCalc.TrimSide = True Then
            txtWarning = txtWarning & "Side is being trimmed to maintain Pad to Pad clearance" & vbCrLf & vbCrLf
        End If

        ' With no silkscreen both radii are blanked. When DrawR1 is False, R1 shows a fixed 0.20
        ' and only R2 is calculated.
        If DrawSilk = False Then
            txtR1.Text = ""
            txtR2.Text = ""
            txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline" & vbCrLf & vbCrLf
        ElseIf DrawR1 = False Then
            txtR1.Text = "0.20"
            txtR2.Text = (DualCalc.R2).ToString("0.00")
        Else
            txtR1.Text = (DualCalc.R1).ToString("0.00")
            txtR2.Text = (DualCalc.R2).ToString("0.00")
        End If

        ' The message panel is shown only when at least one of the checks above added text.
        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True 'Display warning indicator
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True 'Display message panel
        End If

    End Sub

    Public Sub Plot()

        ' Each dimension is multiplied by 100 to give drawing units. For example, a 2.40 lead span
        ' gives LeadSpan 240 and HalfL 120; CInt rounds a .5 to the nearest even integer.
        drawPitch = 100 * DualCalc.Pitch
        PinCount = DualCalc.Pins
        LeadSpan = CInt(100 * DualCalc.Lnom)
        TermW = CInt(100 * DualCalc.W1nom)
        TermT = CInt(100 * DualCalc.T1nom)
        BodyZ = CInt(100 * DualCalc.Hmax)
        ' The body length is reduced by half of RMSTol before scaling. For example, Amax 1.40 and
        ' RMSTol 0.20 give 100 * 1.30 = 130.
        BodyA = CInt(100 * (DualCalc.Amax - 0.5 * DualCalc.RMSTol))
        BodyB = CInt(100 * DualCalc.Bmax)
        PadX = CInt(100 * DualCalc.X1)
        PadY = CInt(100 * DualCalc.Y1)
        PadC = CInt(100 * DualCalc.C1)
        CYV1 = CInt(100 * DualCalc.V1)
        CYV2 = CInt(100 * DualCalc.V2)
        SilkR1 = CInt(100 * DualCalc.R1)
        SilkR2 = CInt(100 * DualCalc.R2)

        ' MaxW and MaxH add fixed margins of 600 and 800 units around the part; InitView fits
        ' these into the window.
        MaxW = BodyB + 600
        MaxH = LeadSpan + BodyZ + 800

        ' PinCount2 is the number of pins on one side. Below 8 pins it is forced to 3; for
        ' example, 5 pins give CInt(2.5) = 2, which is then replaced by 3.
        PinCount2 = CInt(PinCount / 2)
        If PinCount < 8 Then PinCount2 = 3
        HalfL = CInt(LeadSpan / 2)
        HalfBodyA = CInt(BodyA / 2)
        BodyZ3 = CInt(BodyZ / 3)
        ' LeadL is the lead length outside the body on one side. For example, (240 - 130) / 2 =
        ' 55.
        LeadL = CInt((LeadSpan - BodyA) / 2)
        HalfPadX = CInt(PadX / 2)
        HalfPadY = CInt(PadY / 2)
        HalfC = CInt(PadC / 2)
        HalfSilkR2 = CInt(SilkR2 / 2)
        HalfSilkR1 = CInt(SilkR1 / 2)
        HalfTermW = CInt(TermW / 2)
        HalfTermT = CInt(TermT / 2)
        HalfBodyZ = CInt(BodyZ / 2)

        'Initial Origin for Graphic
        OffsetW = OffsetWHome
        ' A new plot always starts from the home pan offsets, which undoes any earlier panning.
        OffsetH = OffsetHHome

    End Sub

    Public Sub InitView()

        'Initial Scale factors
        'Set to show entire image
        'User may then zoom up

        If EnablePreview = False Then
            ' The scale is fitted to whichever box is active, the preview box in search mode or
            ' the viewer otherwise.
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        Dim DrawScaleW As Single = CSng(WindowW / MaxW)
        Dim DrawScaleH As Single = CSng(WindowH / MaxH)

        ' The smaller of the two ratios is used so that the whole drawing fits. For example, a 400
        ' by 300 window with MaxW 740 and MaxH 1400 gives 0.54 and 0.214, and 0.214 is chosen.
        If DrawScaleW < DrawScaleH Then
            DrawScaleInit = DrawScaleW
        Else
            DrawScaleInit = DrawScaleH
        End If

        DrawScale = DrawScaleInit

    End Sub

    Public Sub ResetOrigin()

        ' The zoom is clamped to the range 0.01 to 10 before any origin is derived from it.
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        'First time thru parts have not been calculated
        If EntryOK = False Then
            ' The window size is divided by DrawScale because DrawObject applies ScaleTransform,
            ' so the origin is in unscaled drawing units.
            OriginW = CInt(0.5 * WindowW / DrawScale + OffsetW)
            OriginH = CInt(0.5 * WindowH / DrawScale + OffsetH)
        Else
            OriginW = CInt(0.5 * WindowW / DrawScale + OffsetW)
            ' MaxH * ScaleBodyHeight reduces to BodyB / 2. For example, WindowH 300, DrawScale
            ' 0.214, MaxH 1400 and BodyB 140 give 701 - 700 + 70 = 71 plus OffsetH.
            Dim ScaleBodyHeight As Double = BodyB / 2 / MaxH
            OriginH = CInt(0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * ScaleBodyHeight + OffsetH)
        End If

    End Sub

    Public Sub SetObjectOrigins()

        'Initial Origin - Top Left
        OriginLead1H = OriginH - CInt((PinCount2 - 1) * drawPitch / 2) - HalfTermW
        ' The PinCount2 leads are spaced drawPitch apart and centred on OriginH. With 3 leads at a
        ' pitch of 95, the first and last centres lie 95 either side of it, and subtracting
        ' HalfTermW gives each lead's top edge.
        OriginLeadnH = OriginH + CInt((PinCount2 - 1) * drawPitch / 2) - HalfTermW
        OriginPad1H = OriginH - CInt((PinCount2 - 1) * drawPitch / 2) - HalfPadX
        ' The pad centres lie C/2 either side of OriginW, so the first pad's left edge is HalfC
        ' plus HalfPadY from the origin.
        OriginPad1W = OriginW - HalfC - HalfPadY

        OriginLead1W = OriginW - CInt(LeadSpan / 2)
        OriginBodyH = OriginH - CInt(BodyB / 2)
        OriginBodyW = OriginW - CInt(BodyA / 2)
        OriginCYVH = OriginH - CInt(CYV2 / 2)
        OriginCYVW = OriginW - CInt(CYV1 / 2)

    End Sub

    Public Sub DrawObject()

        ' In search mode with nothing selected there is nothing calculated to draw, so the preview
        ' text from PreviewGraphic stays on screen.
        If GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then Exit Sub

        SetObjectOrigins()

        If CheckBoxDimensOn.Checked = True Then DrawDimens = True Else DrawDimens = False
        If CheckBoxPinNoOn.Checked = True Then DrawPinNumbers = True Else DrawPinNumbers = False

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


        ' Each redraw disposes the previous Graphics object before GetGraphicsObject creates a new
        ' bitmap and Graphics for it.
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)

        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Layers that are switched on but not chosen as top are drawn first, in a fixed order. The
        ' chosen top layer is drawn last, so it covers the others.
        If CheckBoxCompOn.Checked = True And RadioButtonCompTop.Checked = False Then DrawComponent()
        If CheckBoxGoalsOn.Checked = True And RadioButtonGoalsTop.Checked = False Then DrawGoals()
        If CheckBoxAsyOn.Checked = True And RadioButtonAsyTop.Checked = False Then DrawAsy()
        If CheckBoxSilkOn.Checked = True And RadioButtonSilkTop.Checked = False Then DrawSilkscreen()
        If CheckBoxCYOn.Checked = True And RadioButtonCYTop.Checked = False Then DrawCY()
        If CheckBoxLandOn.Checked = True And RadioButtonLandTop.Checked = False Then DrawCalculatedLand()

        ' All IsTop flags are cleared first, so at most one of them is True while the top layer is
        ' drawn.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        If RadioButtonCompTop.Checked = True Then
            ComponentIsTop = True
            DrawComponent()
        ElseIf RadioButtonGoalsTop.Checked = True Then
            GoalIsTop = True
            DrawGoals()
        ElseIf RadioButtonAsyTop.Checked = True Then
            AssemblyIsTop = True
            DrawAsy()
        ElseIf RadioButtonSilkTop.Checked = True Then
            SilkIsTop = True
            DrawSilkscreen()
        ElseIf RadioButtonCYTop.Checked = True Then
            CourtyardIsTop = True
            DrawCY()
        ElseIf RadioButtonLandTop.Checked = True Then
            LandIsTop = True
            DrawCalculatedLand()
        End If

        ' The grid is drawn after every layer, so it lies over them.
        If CheckBoxGridOn.Checked = True Then DrawGrid()

        ' Invalidate makes the form repaint and show the new bitmap.
        Me.Invalidate()

    End Sub

    Public Sub PreviewGraphic()
        ' EnablePreview must be set before GetGraphicsObject so the bitmap goes to the preview
        ' box.
        EnablePreview = True
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        ' The old font is disposed before it is replaced, so repeated previews do not keep extra
        ' font handles.
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 18, FontStyle.Regular)
        ' The text is centred by subtracting half of its measured size from the centre of the
        ' preview box.
        Dim TextSize As SizeF = Gr.MeasureString(txtPreview, TextFont)
        Dim TxtV As Integer = CInt(TextSize.Width / 2)
        Dim TxtH As Integer = CInt(TextSize.Height / 2)
        Dim xwin As Integer = CInt(PictureBoxPreview.Width / 2)
        Dim yhin As Integer = CInt(PictureBoxPreview.Height / 2)
        Using TextBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, TextBrush, xwin - TxtV, yhin - TxtH)
        End Using
        Me.Invalidate()
    End Sub

    Public Sub SetUpForSearch()
        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        EnablePreview = True
    End Sub

    Public Sub SetUpForView()
        ' The mouse position starts at the centre of the viewer box when the viewer is shown.
        MouseX = CInt(PictureBoxViewer.Width / 2)
        MouseY = CInt(PictureBoxViewer.Height / 2)
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False
    End Sub

    Public Function GetGraphicsObject() As Graphics

        Dim bm As Bitmap
        If EnablePreview = False Then
            ' A new bitmap the size of the active box is created on every call. The box's old
            ' image is disposed only after the new one has been assigned, so the box never shows a
            ' disposed image.
            bm = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            Dim OldViewerImage As Image = PictureBoxViewer.Image
            PictureBoxViewer.Image = bm
            If OldViewerImage IsNot Nothing Then OldViewerImage.Dispose()
        Else
            bm = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            Dim OldPreviewImage As Image = PictureBoxPreview.Image
            PictureBoxPreview.Image = bm
            If OldPreviewImage IsNot Nothing Then OldPreviewImage.Dispose()
        End If
        ' The caller keeps the returned Graphics in Gr and disposes it before it asks for the next
        ' one.
        Return Graphics.FromImage(bm)

    End Function

#End Region

End Class
