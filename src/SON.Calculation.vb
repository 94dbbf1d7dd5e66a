' Turns the form's SON inputs into a land pattern and draws it. Calculate copies the text fields
' into DualCalc, runs CalculateIPC, shows the results, saves the per-lead-type choices in SONProc
' and builds the warning text. Plot turns DualCalc's results into integer drawing units. InitView
' and ResetOrigin then derive a fitting scale and an origin from those units. DrawObject places
' each object relative to that origin and paints the layers onto a new bitmap. EnablePreview
' decides whether GetGraphicsObject targets the preview box or the viewer box.
Imports System.Math

Partial Public Class SON
    Inherits System.Windows.Forms.Form

#Region " Methods "

    Public Sub Calculate()
        ' Calculates SON Land Pattern

        If Not CalculateEnabled Then Exit Sub

        ' CDbl and CInt throw InvalidCastException on text that is not numeric, and nothing here
        ' catches it, so the fields must already hold numbers.
        DualCalc.Pitch = CDbl(TextBoxPitch.Text)
        DualCalc.Pins = CInt(TextBoxPins.Text)
        DualCalc.Amax = CDbl(TextBoxAmax.Text)
        DualCalc.Amin = CDbl(TextBoxAmin.Text)
        ' Without pullback, lead length L equals body span A. With pullback, L is A minus the
        ' pullback, rounded to 3 decimals, so A 3.00 with pullback 0.10 gives L 2.90, and the toe,
        ' heel and side goals all take the side goal.
        If Not CheckBoxPullback.Checked Then
            DualCalc.Lmin = CDbl(TextBoxAmin.Text)
            DualCalc.Lmax = CDbl(TextBoxAmax.Text)
            DualCalc.OutsideGoal = CDbl(TextBoxToeGoal.Text)
            DualCalc.InsideGoal = CDbl(TextBoxHeelGoal.Text)
            DualCalc.SideGoal = CDbl(TextBoxSideGoal.Text)
            DualCalc.PullbackLeads = "F"
        Else
            DualCalc.Lmin = Round(CDbl(TextBoxAmin.Text) - CDbl(TextBoxPullback.Text), 3)
            DualCalc.Lmax = Round(CDbl(TextBoxAmax.Text) - CDbl(TextBoxPullback.Text), 3)
            DualCalc.OutsideGoal = CDbl(TextBoxSideGoal.Text)
            DualCalc.InsideGoal = CDbl(TextBoxSideGoal.Text)
            DualCalc.SideGoal = CDbl(TextBoxSideGoal.Text)
            DualCalc.PullbackLeads = "T"
        End If
        ' S is zeroed here and is not an input; it is read back from DualCalc after CalculateIPC.
        DualCalc.Smin = 0.0
        DualCalc.Smax = 0.0
        DualCalc.T1min = CDbl(TextBoxT1min.Text)
        DualCalc.T1max = CDbl(TextBoxT1max.Text)
        DualCalc.W1min = CDbl(TextBoxW1min.Text)
        DualCalc.W1max = CDbl(TextBoxW1max.Text)
        ' With no thermal tab, the tab sizes are set to zero so values from an earlier run do not
        ' carry into this one.
        If CheckBoxTab.Checked Then
            DualCalc.T2min = CDbl(TextBoxT2min.Text)
            DualCalc.T2max = CDbl(TextBoxT2max.Text)
            DualCalc.W2min = CDbl(TextBoxW2min.Text)
            DualCalc.W2max = CDbl(TextBoxW2max.Text)
            DualCalc.ThermalTab = True
        Else
            DualCalc.T2min = 0.0
            DualCalc.T2max = 0.0
            DualCalc.W2min = 0.0
            DualCalc.W2max = 0.0
            DualCalc.ThermalTab = False
        End If
        DualCalc.Bmax = CDbl(TextBoxBmax.Text)
        DualCalc.Hmax = CDbl(TextBoxHmax.Text)
        ' DualCalc takes these yes/no options as the strings "T" and "F" rather than as Booleans.
        If CheckBoxSettings.Checked Then
            DualCalc.UseMySettings = "T"
        Else
            DualCalc.UseMySettings = "F"
        End If
        DualCalc.FabTol = CDbl(TextBoxFabTol.Text)
        DualCalc.AsyTol = CDbl(TextBoxAsyTol.Text)
        DualCalc.ZGrnd = CDbl(TextBoxZGRnd.Text)
        DualCalc.Xrnd = CDbl(TextBoxXRnd.Text)

        DualCalc.MinG = CDbl(TextBoxMinG.Text)
        DualCalc.MinGx = CDbl(TextBoxMinGx.Text)
        DualCalc.IncludeHeight = CheckBoxHinName.Checked
        ' Index 0, 1 and 2 map to environment codes M, N and L; any other index, including the
        ' user-spec index 3 tested below, uses usrNameSuffix.
        If ComboBoxEnvironment.SelectedIndex = 0 Then       ' Most Dense
            DualCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then   ' Less Dense
            DualCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then   ' Least Dense
            DualCalc.Environment = "L"
        Else
            DualCalc.Environment = usrNameSuffix
        End If

        If RadioButtonOval.Checked Then
            DualCalc.txtPadShape = "O"
        Else
            DualCalc.txtPadShape = "R"
        End If

        DualCalc.CYExcess = CDbl(TextBoxCYExcess.Text)
        DualCalc.OutsideGoal = CDbl(TextBoxToeGoal.Text)
        DualCalc.InsideGoal = CDbl(TextBoxHeelGoal.Text)
        DualCalc.SideGoal = CDbl(TextBoxSideGoal.Text)

        ' CalculateIPC works only from the properties set above and fills in the results read
        ' below, so every input must be set before this call.
        DualCalc.CalculateIPC()

        txtSmin.Text = DualCalc.Smin.ToString("0.00")
        txtSmax.Text = DualCalc.Smax.ToString("0.00")

        ' DrawSilk is kept on the form because it decides the silkscreen warning further down.
        LandName = DualCalc.LandName
        DrawSilk = DualCalc.DrawSilk

        If CheckBoxPullback.Checked Then
            Process = 2
        Else
            Process = 1
        End If
        ' SONProc keeps one row per lead type: row 1 for non-pullback, row 2 for pullback. Saving
        ' to one row leaves the other lead type's saved choices untouched.
        SONProc(Process, 2) = ComboBoxEnvironment.SelectedIndex  'Environment

        ' Save non-stnadard environmental inputs
        If ComboBoxEnvironment.SelectedIndex = 3 Then   ' User Spec
            ' Goal and courtyard values are stored only for the user-spec environment; the
            ' standard environments keep whatever these cells already hold.
            SONProc(Process, 4) = CDbl(TextBoxToeGoal.Text)
            SONProc(Process, 5) = CDbl(TextBoxHeelGoal.Text)
            SONProc(Process, 6) = CDbl(TextBoxSideGoal.Text)
            SONProc(Process, 7) = CDbl(TextBoxCYExcess.Text)
        End If

        ' The CheckState enum is stored numerically in the same table as the dimensions.
        SONProc(Process, 1) = CheckBoxSettings.CheckState   ' Save the setting  state
        If CheckBoxSettings.Checked Then    'Settings Tab Overrides turned on....
            ' Rectangular pads are stored as 1 and oval pads as 0.
            If RadioButtonRect.Checked Then
                SONProc(Process, 3) = 1
            Else
                SONProc(Process, 3) = 0 ' Control generation of rectangular or oval padsk on settings tab
            End If
            SONProc(Process, 8) = CDbl(TextBoxFabTol.Text)    ' Fabrication Tolerance
            SONProc(Process, 9) = CDbl(TextBoxAsyTol.Text)    ' Assembly Tolerance
            SONProc(Process, 10) = CDbl(TextBoxXRnd.Text)  ' X round off
            SONProc(Process, 11) = CDbl(TextBoxZGRnd.Text)   ' Zg Round off
            SONProc(Process, 12) = CDbl(TextBoxMinG.Text)    ' Minimum G
            SONProc(Process, 13) = CDbl(TextBoxMinGx.Text)        ' Minimum Gx
        End If

        ButtonCalculate.Enabled = False

        ' Display IPC Goals
        txtOutSideGoal.Text = TextBoxToeGoal.Text
        txtInsideGoal.Text = TextBoxHeelGoal.Text
        txtSideGoal.Text = TextBoxSideGoal.Text

        ' Display Calculated  Dimensions
        txtToeMin.Text = DualCalc.OutsideMin.ToString("0.00")
        txtToeMax.Text = DualCalc.OutsideMax.ToString("0.00")

        txtHeelMin.Text = DualCalc.InsideMin.ToString("0.00")
        txtHeelMax.Text = DualCalc.InsideMax.ToString("0.00")

        txtSideMin.Text = DualCalc.SideMin.ToString("0.00")
        txtSideMax.Text = DualCalc.SideMax.ToString("0.00")

        txtGmin.Text = DualCalc.strGmin

        ' The pad-to-pad gap is derived here as pitch minus pad width; pitch 0.50 with X1 0.30
        ' shows 0.20.
        txtGXmin.Text = (DualCalc.Pitch - DualCalc.X1).ToString("0.00")
        txtG1min.Text = DualCalc.G1min.ToString("0.00")
        txtZ1max.Text = DualCalc.Z1max.ToString("0.00")
        txtX1.Text = DualCalc.X1.ToString("0.00")
        txtY2.Text = DualCalc.Y2.ToString("0.00")
        txtY1.Text = DualCalc.Y1.ToString("0.00")
        txtX2.Text = DualCalc.X2.ToString("0.00")
        txtC1.Text = DualCalc.C1.ToString("0.00")
        txtV1.Text = DualCalc.V1.ToString("0.00")
        txtV2.Text = DualCalc.V2.ToString("0.00")
        txtR1.Text = DualCalc.R1.ToString("0.00")
        txtR2.Text = DualCalc.R2.ToString("0.00")

        ' The format "0.00#" keeps a third decimal only when it is non-zero, so 0.635 shows as
        ' 0.635 and 0.5 shows as 0.50.
        txtE.Text = DualCalc.Pitch.ToString("0.00#")

        ToolBarButtonPrint.Enabled = True

        ' Warnings are cleared on each run and then built up again, so old messages never remain.
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""

        Dim txt As String

        ' For input that came from a search, any difference VerifySON reports is wrapped into a
        ' message. The shown name then comes from the search rather than from the calculated
        ' LandName, and a main-form search uses TitleView while a local search uses TitleCalc.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            ' Verify that calculation changes don't invalidate the current land pattern input
            txt = DualCalc.VerifySON()
            If txt <> "" Then
                txt = Messages.MessageLandDifference(DualCalc.SWVersion, DualCalc.BuildDate, txt)
                txtWarning = txtWarning & txt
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

        ' The wizard button is enabled only when the input is not from the main search, the
        ' librarian option is set, and the viewer group is showing.
        If Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian Then
            If GroupBoxVeiwer.Visible Then
                ToolBarButtonWizard.Enabled = True
            End If

        End If

        If DualCalc.TrimInside Then
            txtWarning = txtWarning & "Heel is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If
        If DualCalc.TrimSide Then
            txtWarning = txtWarning & "Side is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If
        If Not DrawSilk Then
            txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline." & vbCrLf & vbCrLf
        End If

        ' The warning icon and panel appear only if at least one message was added above.
        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub


    Public Sub Plot()
        ' Sets up graphic parameters for the land pattern
        drawPitch = 100 * DualCalc.Pitch
        BodyZ = CInt(100 * DualCalc.Hmax)        ' Z
        TermW = CInt(100 * DualCalc.W1nom)        ' W
        TermT = CInt(100 * DualCalc.T1nom)         ' T
        PadX = CInt(100 * DualCalc.X1)           ' X1
        PadY = CInt(100 * DualCalc.Y1)           ' Y
        LeadSpanW = CInt(100 * DualCalc.Lnom)         ' L
        BodyW = CInt(100 * DualCalc.Anom)         ' A
        BodyH = CInt(100 * DualCalc.Bmax)       ' B
        PinCount = CInt(Round(DualCalc.Pins - 0.5, 0))    ' Pins
        TabLeadW = CInt(100 * DualCalc.W2nom)            ' W2
        TabLeadH = CInt(100 * DualCalc.T2nom)            ' T2
        TabPadW = CInt(100 * DualCalc.X2)
        TabPadH = CInt(100 * DualCalc.Y2)
        PadC = CInt(100 * DualCalc.C1)     ' CX1
        CYVW = CInt(100 * DualCalc.V1)     ' CZ
        CYVH = CInt(100 * DualCalc.V2)
        SilkW = CInt(100 * DualCalc.R1)
        SilkH = CInt(100 * DualCalc.R2)

        ' Pins are split evenly over the two sides, so 8 pins give 4 per side.
        PinCount2 = CInt(PinCount / 2)
        LeadH = CInt((BodyH - BodyH) / 2)                 ' H
        HalfLeadH = CInt(BodyH / 2)                       ' half of H
        LeadW = CInt((LeadSpanW - LeadSpanW) / 2)         ' WL
        HalfBodyH = CInt(BodyH / 2)
        HalfLeadSpanW = CInt(LeadSpanW / 2)
        HalfPadX = CInt(PadX / 2)
        HalfPadY = CInt(PadY / 2)
        HalfTabPadW = CInt(TabPadW / 2)
        HalfTabPadH = CInt(TabPadH / 2)
        HalfCW = CInt(PadC / 2)
        HalfSilkW = CInt(SilkW / 2)
        HalfSilkH = CInt(SilkH / 2)
        HalfTermW = CInt(TermW / 2)
        HalfTermT = CInt(TermT / 2)
        HalfTabLeadW = CInt(TabLeadW / 2)
        HalfTabLeadH = CInt(TabLeadH / 2)
        HalfBodyZ = CInt(BodyZ / 2)
        BodyZ3 = CInt(BodyZ / 3)

        ' A new plot always starts from the home view offsets.
        OffsetW = OffsetWHome   ' Initialize view
        OffsetH = OffsetHHome

        ' MaxW and MaxH are the drawing extent with fixed margins of 1200 and 1000 units. InitView
        ' and ResetOrigin depend on them, so Plot must run before those two.
        MaxW = (BodyZ + LeadSpanW + 1200)
        MaxH = (BodyH + BodyZ + 1000)
    End Sub

    Public Sub InitView()
        ' The scale is fitted to whichever picture box GetGraphicsObject will draw into.
        If Not EnablePreview Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        Dim ViewScaleW, ViewScaleH As Single

        ViewScaleW = CSng(WindowW / MaxW)
        ViewScaleH = CSng(WindowH / MaxH)

        ' The smaller ratio is chosen so the whole extent fits both ways; a 600x300 window with a
        ' 2000x1000 extent gives 0.3 and 0.3, and 600x200 would give 0.2.
        If ViewScaleW < ViewScaleH Then
            DrawScaleInit = ViewScaleW
        Else
            DrawScaleInit = ViewScaleH
        End If

        ' DrawScaleInit keeps the fitted scale, and DrawScale starts equal to it.
        DrawScale = DrawScaleInit
    End Sub

    Public Sub ResetOrigin()
        ' DrawScale is clamped to 0.01–10 before the divisions below, which rules out a division
        ' by zero or a negative scale.
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        ' MaxW*ratioW reduces to LeadSpanW/2, and WindowW/2/DrawScale is the window centre in
        ' drawing units because Gr is later scaled by DrawScale. So WindowW 600, scale 0.3, MaxW
        ' 2000 and LeadSpanW 300 give 1000+1000-150 = 1850 before the offset.
        Dim ratioW As Double = LeadSpanW / 2 / MaxW
        OriginW = CInt(WindowW / 2 / DrawScale + MaxW / 2 - MaxW * ratioW + OffsetW)

        Dim ratioH As Double = BodyH / 2 / MaxH
        ' Vertically the extent centre is moved up by half the extent and back down by half the
        ' body height, plus the pan offset.
        OriginH = CInt(WindowH / 2 / DrawScale - MaxH / 2 + MaxH * ratioH + OffsetH)
    End Sub


    ''' <summary>
    ''' Drawing goes to the preview box only while EnablePreview is set, and GetGraphicsObject
    ''' checks this flag.
    ''' </summary>
    Public Sub PreviewGraphic()
        ' Setting the flag before GetGraphicsObject makes it return a graphics object for the
        ' preview box.
        EnablePreview = True
        ' Build the initial PCB Land Pattern graphic
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)

        If TextFont IsNot Nothing Then TextFont.Dispose()
        ' The font is disposed of and created again on each call, so only one instance is held at
        ' a time.
        TextFont = New Font("System", 18)

        Dim w, h, x, y As Integer
        Dim sz As SizeF = Gr.MeasureString(txtPreview, TextFont)
        ' Half the measured text size is subtracted from the box centre so the text appears
        ' centred.
        x = CInt(sz.Width / 2)
        y = CInt(sz.Height / 2)
        w = CInt(PictureBoxPreview.Width / 2)
        h = CInt(PictureBoxPreview.Height / 2)

        Using textBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, textBrush, w - x, h - y)
        End Using

        ' Invalidate asks the form to repaint so the new bitmap is shown.
        Me.Invalidate()
    End Sub

    Public Sub SetUpForSearch()
        GroupBoxVeiwer.Visible = False

        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True

        EnablePreview = True
    End Sub

    Public Sub SetUpForView()
        ' The mouse position starts at the viewer centre.
        MouseX = CInt(PictureBoxViewer.Width / 2)
        MouseY = CInt(PictureBoxViewer.Height / 2)
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False

        EnablePreview = False
    End Sub


    Public Sub SetObjectOrigins()
        ' Sets up the graphic locations for the land pattern
        Dim LeadSpanH As Integer = CInt((PinCount2 - 1) * drawPitch / 2)

        ' Lead 1 starts at the left end of the lead span, and lead n is pulled back by TermT so
        ' its right edge sits at the span end.
        OriginLead1W = (OriginW - HalfLeadSpanW)
        OriginLead1H = (OriginH - LeadSpanH - HalfTermW)
        OriginLeadnW = (OriginW + HalfLeadSpanW - TermT)
        OriginLeadnH = (OriginH + LeadSpanH - HalfTermW)
        ' The pad columns are placed at OriginW plus or minus half of C. The pad is shifted by
        ' half of Y across and half of X along, because Y runs along W and X along H in this view.
        OriginPad1W = (OriginW - HalfCW - HalfPadY)
        OriginPad1H = (OriginH - LeadSpanH - HalfPadX)

        OriginPadnW = (OriginW + HalfCW - HalfPadY)
        OriginPadnH = (OriginH + LeadSpanH - HalfPadX)
        ' The body and courtyard rectangles are centred on the origin by subtracting half of their
        ' sizes.
        OriginBodyW = (OriginW - CInt(BodyW / 2))
        OriginBodyH = (OriginH - CInt(BodyH / 2))
        OriginCYVW = OriginW - CInt(CYVW / 2)
        OriginCYVH = OriginH - CInt(CYVH / 2)
    End Sub

    Public Sub DrawObject()
        ' In search mode with no selection nothing is drawn, so the preview message stays on
        ' screen.
        If GroupBoxSearch.Visible And txtPreview = "Nothing Selected" Then Exit Sub

        ' The object origins are recalculated from OriginW and OriginH, so ResetOrigin must have
        ' run first.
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

        ' The screen colour set is copied into the gr colours used for this drawing; both terminal
        ' colours take the same screen colour.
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

        ' Build the land pattern graphic
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        ' The scale applies to all later drawing on Gr, so the Draw routines work in drawing
        ' units.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Layers not marked as top are drawn first, in a fixed order. The single layer marked top
        ' is drawn after them, so it paints over the rest.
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

        ' The IsTop flags are cleared and then set only for the selected layer, so at most one is
        ' true.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        If RadioButtonCompTop.Checked Then
            ComponentIsTop = True
            If CheckBoxCompOn.Checked Then DrawCompStd()
        ElseIf RadioButtonGoalsTop.Checked Then
            GoalIsTop = True
            If CheckBoxGoalsOn.Checked Then DrawGoalsStd()
        ElseIf RadioButtonAsyTop.Checked Then
            AssemblyIsTop = True
            If CheckBoxAsyOn.Checked Then DrawAsyStd()
        ElseIf RadioButtonSilkTop.Checked Then
            SilkIsTop = True
            If CheckBoxSilkOn.Checked Then DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked Then
            CourtyardIsTop = True
            If CheckBoxCYOn.Checked Then DrawCYStd()
        ElseIf RadioButtonLandTop.Checked Then
            LandIsTop = True
            If CheckBoxLandOn.Checked Then DrawCalculatedLand()
        End If

        ' The grid is drawn last, over every layer.
        If CheckBoxGridOn.Checked Then
            DrawGrid()
        End If

        Me.Invalidate()
    End Sub


    Public Function GetGraphicsObject() As Graphics
        Dim bm As Bitmap

        ' A new bitmap sized to the target box is created on each call. It is attached to the box
        ' before the old image is disposed of, so the box never holds a disposed image.
        If Not EnablePreview Then
            bm = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            Dim oldViewerImage As Image = PictureBoxViewer.Image
            PictureBoxViewer.Image = bm
            If oldViewerImage IsNot Nothing Then oldViewerImage.Dispose()
        Else
            bm = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            Dim oldPreviewImage As Image = PictureBoxPreview.Image
            PictureBoxPreview.Image = bm
            If oldPreviewImage IsNot Nothing Then oldPreviewImage.Dispose()
        End If
        ' The returned Graphics draws into that bitmap; callers dispose of the previous Gr before
        ' asking for a new one.
        Return Graphics.FromImage(bm)
    End Function

#End Region

End Class
