' Reads SOT223 package and tolerance values from the form, runs the shared dual-lead calculation,
' shows the resulting pad, courtyard and silkscreen sizes with any warnings, and stores the chosen
' settings in SOTProc. Plot then turns the calculated sizes into integer drawing units, InitView
' fits that canvas to the active picture box, ResetOrigin places the centre, and DrawObject paints
' the layers onto a fresh bitmap from GetGraphicsObject. EnablePreview decides whether drawing
' goes to the preview box or the viewer box. Each step reads globals set by the step before, so
' Calculate, Plot, InitView, ResetOrigin and DrawObject must run in that order.
#Region "Imports"

Imports System.Math
Imports System.Drawing.Graphics
Imports ELMEDEX.ModuleDualCalc.DualCalc
Imports ELMEDEX.ModuleMessages.Messages
Imports DualCalc = ELMEDEX.ModuleDualCalc.DualCalc
Imports Wizard = ELMEDEX.ModuleWizard.Wizard

#End Region

Partial Public Class SOT223
    Inherits System.Windows.Forms.Form

#Region "Data"
    'Global Variables for All Chips:

    'Form Screen Enable/Disable Color:

    ' Drawing Colors

    'Origins

    'Calculated Object Sizes:

    ' Progam Units

    'Form Viewer Control

    'New form

    'Mouse Position:

#End Region

#Region "Controls"
#End Region

#Region "Library Functions"
    ''' <summary>
    ''' Does nothing while CalculateEnabled is false; otherwise every numeric text box is converted
    ''' with CType, which throws on text that is not a number, so the form must hold valid values
    ''' before this runs.
    ''' </summary>
    Public Sub Calculate()

        If Not CalculateEnabled Then
            Return
        End If

        'Get User Data From Form:
        Pitch = CType(TextBoxPitch.Text, Double) 'Pitch
        Pins = CType(TextBoxPins.Text, Integer) 'Pin Count
        Lmin = CType(TextBoxLmin.Text, Double) 'Lead Span:
        Lmax = CType(TextBoxLmax.Text, Double)
        ' Side span is not an input; it is zeroed here and the form later shows whatever value
        ' CalculateIPC leaves in Smin and Smax.
        Smin = 0 'Side Span
        Smax = 0
        T1min = CType(TextBoxTmin.Text, Double) 'Lead Thickness
        T1max = CType(TextBoxTmax.Text, Double)
        W1min = CType(TextBoxW1min.Text, Double) 'Lead Width
        W1max = CType(TextBoxW1max.Text, Double)
        ' The second lead reuses the same thickness boxes as the first, so both leads always share
        ' one thickness range.
        T2min = CType(TextBoxTmin.Text, Double) 'Lead-2 Thickness
        T2max = CType(TextBoxTmax.Text, Double)
        W2min = CType(TextBoxW2min.Text, Double) 'Lead-2 Width
        W2max = CType(TextBoxW2max.Text, Double)
        Amax = CType(TextBoxAmax.Text, Double) 'Body Length
        Bmax = CType(TextBoxBmax.Text, Double) 'Body Width
        Hmax = CType(TextBoxHmax.Text, Double) 'Seated Height

        'Settings from Main Form
        If CheckBoxSettings.Checked Then
            ' The settings flag is kept as the string "T" or "F" rather than a Boolean.
            UseMySettings = "T"
        Else
            UseMySettings = "F"
        End If
        FabTol = CType(TextBoxFabTol.Text, Double) 'Fabrication Tolerance to be Deducted from heel and side
        AsyTol = CType(TextBoxAsyTol.Text, Double) 'ASY_Tolerance
        ZGrnd = CType(TextBoxZGRnd.Text, Double) 'Mazimum Z Value for Grounding Plane
        Xrnd = CType(TextBoxXRnd.Text, Double) 'Rounding Tolerance
        MinG = CType(TextBoxMinG.Text, Double) 'Minimum G1 for Goals Layer
        MinGx = CType(TextBoxMinGx.Text, Double) 'Minimum X1 Value for Goals Layer


        'Get Part Number Info
        IncludeHeight = CheckBoxHinName.Checked

        ' Indexes 0 to 2 map to fixed suffixes; any other index, including 3 and -1 when nothing
        ' is selected, takes usrNameSuffix.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            Environment = "M" 'Medium
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            Environment = "N" 'Nominal
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            Environment = "L" 'Least
        Else
            Environment = usrNameSuffix
        End If

        ' Any state other than Oval, including Rect, gives the "R" shape code.
        If RadioButtonOval.Checked Then
            txtPadShape = "O"
        Else
            txtPadShape = "R"
        End If

        'Get Advanced Settings from Main Form
        CYExcess = CType(Me.TextBoxCYExcess.Text, Double) 'Courtyard Expansion Size
        ' These goals feed CalculateIPC, which runs next and sets the pad, courtyard and
        ' silkscreen results read below.
        OutsideGoal = CType(Me.TextBoxToeGoal.Text, Double) 'Toe Goal
        InsideGoal = CType(Me.TextBoxHeelGoal.Text, Double) 'Heel Goal
        SideGoal = CType(Me.TextBoxSideGoal.Text, Double)

        'Calculate Spans:
        CalculateIPC()

        'Display Side Span on Form:
        Me.txtSmin.Text = Smin.ToString("0.00")
        Me.txtSmax.Text = Smax.ToString("0.00")

        'Display new Land-Name (Pad Shap & Size are Enviroment Depenant))
        LandName = DualCalc.LandName

        'Save Needed Variables
        TrimSide = DualCalc.TrimSide
        ' Flags are copied from DualCalc after CalculateIPC so the warnings further down reflect
        ' this run rather than a previous one.
        DrawSilk = DualCalc.DrawSilk
        DrawR1 = DualCalc.DrawR1
        DrawR2 = DualCalc.DrawR2

        ' Save entered values.
        SOTProc(Process, 2) = ComboBoxEnvironment.SelectedIndex
        ' Goals, courtyard excess and rounding are only saved for index 3, the case whose land
        ' name suffix comes from usrNameSuffix.
        If (ComboBoxEnvironment.SelectedIndex = 3) Then
            SOTProc(Process, 4) = CType(Me.TextBoxToeGoal.Text, Double) 'Toe Goal
            SOTProc(Process, 5) = CType(Me.TextBoxHeelGoal.Text, Double) 'Heel Goal
            SOTProc(Process, 6) = CType(Me.TextBoxSideGoal.Text, Double) 'Side Goal
            SOTProc(Process, 7) = CType(Me.TextBoxCYExcess.Text, Double) 'Courtyard Excess
            SOTProc(Process, 8) = CType(Me.TextBoxXRnd.Text, Double) 'Rounding Tolerance
        End If

        ' Column 1 always gets the check state, but columns 3 and 9 to 13 are only rewritten when
        ' the box is checked, so unchecked runs keep older values there; column 3 is 1 for
        ' rectangular pads and 0 for oval.
        SOTProc(Process, 1) = (CheckBoxSettings.CheckState)
        If CheckBoxSettings.Checked Then
            If RadioButtonRect.Checked Then
                SOTProc(Process, 3) = 1
            Else
                SOTProc(Process, 3) = 0
            End If
            SOTProc(Process, 9) = CType(TextBoxFabTol.Text, Double)
            SOTProc(Process, 10) = CType(TextBoxAsyTol.Text, Double)
            SOTProc(Process, 11) = CType(TextBoxZGRnd.Text, Double)
            SOTProc(Process, 12) = CType(TextBoxMinG.Text, Double)
            SOTProc(Process, 13) = CType(TextBoxMinGx.Text, Double)
        End If

        ' Display Results on Viewer Board:
        Me.txtGXmin.Text = (Pitch - X1).ToString("0.00")
        ' The gap shown just above is pitch minus X1, for example pitch 2.30 and X1 0.95 display
        ' 1.35; pitch itself keeps up to three decimals.
        Me.txtE.Text = Pitch.ToString("0.00#")
        Me.txtG1min.Text = G1min.ToString("0.00")
        Me.txtZ1max.Text = Z1max.ToString("0.00")
        Me.txtX1.Text = X1.ToString("0.00")
        Me.txtX2.Text = X2.ToString("0.00")
        Me.txtY1.Text = Y1.ToString("0.00")
        Me.txtC1.Text = C1.ToString("0.00")
        Me.txtV1.Text = V1.ToString("0.00")
        Me.txtV2.Text = V2.ToString("0.00")
        ' The button is disabled after a run so the same inputs are not recalculated.
        ButtonCalculate.Enabled = False

        Me.txtOutSideGoal.Text = Me.TextBoxToeGoal.Text
        Me.txtInsideGoal.Text = Me.TextBoxHeelGoal.Text
        Me.txtSideGoal.Text = Me.TextBoxSideGoal.Text
        ' The achieved toe, heel and side ranges come from DualCalc and sit beside the goals just
        ' copied from the input boxes.
        Me.txtToeMin.Text = DualCalc.OutsideMin.ToString("0.00")
        Me.txtToeMax.Text = DualCalc.OutsideMax.ToString("0.00")
        Me.txtHeelMin.Text = DualCalc.InsideMin.ToString("0.00")
        Me.txtHeelMax.Text = DualCalc.InsideMax.ToString("0.00")
        Me.txtSideMin.Text = DualCalc.SideMin.ToString("0.00")
        Me.txtSideMax.Text = DualCalc.SideMax.ToString("0.00")

        'Enable Print Menu Items
        Me.ToolBarButtonPrint.Enabled = True

        'Display any messages or errors
        Me.PictureBoxWarn.Visible = False
        ' Messages are collected in txtWarning during the rest of this method, and the panel is
        ' only shown at the end if that text is not empty.
        Me.PanelMsgbox.Visible = False
        txtWarning = ""
        Dim N1 As String

        ' For searched input, VerifySOT compares the stored pattern with this calculation and any
        ' difference is wrapped with version details and appended; the displayed name then comes
        ' from the search source instead of the calculated LandName.
        If MainForm1.InputFromSearch Or InputFromLocalSearch Then
            N1 = VerifySOT()
            If N1 <> "" Then
                N1 = MessageLandDifference(SWVersion, BuildDate, N1)

                ' Append New Message 
                txtWarning &= N1
            End If
            If MainForm1.InputFromSearch Then 'Derived From Main Land Pattern File (Standard)
                'Save Land Pattern Name:
                Me.TextBoxlandName.Text = MainForm1.LandName
                Wizard.DecalName = MainForm1.LandName
                Wizard.PartName = MainForm1.LandName
                Me.Text = TitleView & TitleType & MainForm1.LandName
            Else
                'Save Land Pattern Name From Local Search:
                Me.TextBoxlandName.Text = SearchLandName
                Wizard.DecalName = SearchLandName
                Wizard.PartName = SearchLandName
                Me.Text = TitleCalc & TitleType & SearchLandName
            End If
        Else
            Me.TextBoxlandName.Text = LandName
            Wizard.DecalName = LandName
            Wizard.PartName = LandName
            Me.Text = TitleCalc & TitleType & LandName
        End If

        'Enable Creat Part Wizard Menu Option
        If Not MainForm1.InputFromSearch And MainForm1.OptionLibrarian = True Then
            ' The wizard button is only switched on here, for input not from the main search with
            ' the librarian option on and the viewer visible; this method never switches it off.
            If Me.GroupBoxVeiwer.Visible = True Then Me.ToolBarButtonWizard.Enabled = True
        End If

        ' TrimSide set by the calculation means pad sides were cut back to keep clearance between
        ' pads.
        If TrimSide Then
            txtWarning &= "Side is being trimmed to maintain Pad to Pad clearance" & vbCrLf & vbCrLf
        End If

        ' Without silkscreen the R1 and R2 boxes are blanked and the warning icon is shown even if
        ' no other message follows.
        If Not DrawSilk Then
            Me.PictureBoxWarn.Visible = True
            Me.txtR1.Text = ""
            Me.txtR2.Text = ""
            txtWarning &= "Land Pattern is too small for Silkscreen Outline" & vbCrLf & vbCrLf
        Else
            ' When R1 cannot be drawn, the box shows the fixed 0.2 line instead of the calculated
            ' R1.
            If Not DrawR1 Then
                Me.txtR1.Text = "0.2" 'Draw 0.2mm (0.008in) Line instead
            Else
                Me.txtR1.Text = R1.ToString("0.00")
            End If
            Me.txtR2.Text = R2.ToString("0.00")
        End If

        If txtWarning <> "" Then
            Me.PictureBoxWarn.Visible = True
            Me.TextBoxMessage.Text = txtWarning
            Me.PanelMsgbox.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Multiplies each size by 100 and rounds with CInt to get integer drawing units, for example
    ''' 1.27 becomes 127; it reads the nominal and pad values left by Calculate, so it must follow
    ''' it.
    ''' </summary>
    Public Sub Plot()

        'Define Constants:
        drawPitch = 100 * Pitch
        ' PinCount is Pins minus one, and SetObjectOrigins spans (PinCount - 1) pitches, so 4 pins
        ' give 2 pitches between the first and last drawn lead.
        PinCount = Pins - 1
        LeadSpan = CInt(100 * Lnom)
        TermW = CInt(100 * W1nom)
        TermW2 = CInt(100 * W2nom)
        TermT = CInt(100 * T1nom)
        BodyZ = CInt(100 * Hmax)
        ' Body length is reduced by half of RMSTol before scaling, so AMax 6.70 with RMSTol 0.20
        ' gives 660.
        BodyA = CInt(100 * (AMax - (0.5 * RMSTol)))
        BodyB = CInt(100 * Bmax)
        PadX = CInt(100 * X1)
        PadY = CInt(100 * Y1)
        PadX2 = CInt(100 * X2)
        PadC = CInt(100 * C1)
        CYV1 = CInt(100 * V1)
        CYV2 = CInt(100 * V2)
        SilkR1 = CInt(100 * R1)
        SilkR2 = CInt(100 * R2)

        'Set Up Initial Viewer Space
        MaxW = CInt(BodyB + 600)
        ' MaxW and MaxH define the virtual canvas InitView fits to the window, with fixed margins;
        ' LeadSpan 700 and BodyZ 180 give a height of 1680.
        MaxH = CInt(LeadSpan + BodyZ + 800)

        'Calculate Derived Object Half Dimensions
        PinCount2 = CInt(PinCount / 2)

        ' CInt rounds halves to the nearest even number, so an odd size such as 127 gives a half
        ' of 64, not 63.
        HalfL = CInt(LeadSpan / 2)
        HalfBodyA = CInt(BodyA / 2)
        BodyZ3 = CInt(BodyZ / 3)
        ' LeadL is the lead length outside the body on each side, half of what the span exceeds
        ' the body length.
        LeadL = CInt((LeadSpan - BodyA) / 2)
        HalfPadX = CInt(PadX / 2)
        HalfPadX2 = CInt(PadX2 / 2)
        HalfPadY = CInt(PadY / 2)
        HalfC = CInt(PadC / 2)
        HalfSilkR2 = CInt(SilkR2 / 2)
        HalfSilkR1 = CInt(SilkR1 / 2)
        HalfTermW = CInt(TermW / 2)
        HalfTermT = CInt(TermT / 2)
        HalfBodyZ = CInt(BodyZ / 2)

        'Rest Offset
        OffsetW = OffsetWHome
        ' Pan offsets go back to home, so a replot drops any earlier panning.
        OffsetH = OffsetHHome

    End Sub

    ''' <summary>
    ''' Uses the preview box or the viewer box according to EnablePreview, and picks the smaller of
    ''' the two ratios so the whole canvas fits; a 400 by 300 box with MaxW 950 and MaxH 1680 gives
    ''' 0.421 and 0.179, so 0.179 is used.
    ''' </summary>
    Public Sub InitView()

        'Calculate Draw Scale
        If Not EnablePreview Then
            WindowW = Me.PictureBoxViewer.Width
            WindowH = Me.PictureBoxViewer.Height
        Else
            WindowW = Me.PictureBoxPreview.Width
            WindowH = Me.PictureBoxPreview.Height
        End If

        Dim ScaleW As Single = CSng(WindowW / MaxW)
        Dim ScaleH As Single = CSng(WindowH / MaxH)

        If ScaleW < ScaleH Then
            DrawScaleInit = ScaleW
        Else
            DrawScaleInit = ScaleH
        End If

        'Rest Draw Scale
        DrawScale = DrawScaleInit

    End Sub

    ''' <summary>
    ''' Clamps the scale to 0.01 through 10, then sets the origin in unscaled units by dividing half
    ''' the window by the scale and adding the pan offset.
    ''' </summary>
    Public Sub ResetOrigin()

        'Reset  Drawing Scale Limits
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        'Calculator Origin:
        If EntryOK = False Then
            OriginW = CInt(0.5 * WindowW / DrawScale + OffsetW)
            OriginH = CInt(0.5 * WindowH / DrawScale + OffsetH)
        Else
            OriginW = CInt(0.5 * WindowW / DrawScale + OffsetW)     'Set 0,0 at Center Bottom of Max Form
            ' The vertical term reduces to -MaxH/2 + BodyB/2, for example MaxH 1680 and BodyB 350
            ' move the origin up by 665.
            Dim Boffset As Double = (BodyB / 2) / (MaxH)            'Insure Drawing is Centered Vertically
            OriginH = CInt(0.5 * WindowH / DrawScale - (MaxH / 2) + (MaxH * Boffset) + OffsetH)
        End If

    End Sub

    ''' <summary>
    ''' Disposes the previous Graphics and font before making new ones, then centres txtPreview in
    ''' the preview box by subtracting half the measured text size from the box centre.
    ''' </summary>
    Public Sub PreviewGraphic()
        Dim TextW As Integer
        Dim TextH As Integer
        Dim HalfTextW As Integer
        Dim HalfTextH As Integer

        ' This must be set before GetGraphicsObject, so the new bitmap is made for the preview
        ' box.
        EnablePreview = True
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New System.Drawing.Font("System", 18, FontStyle.Regular)
        Dim TextSize As SizeF = Gr.MeasureString(txtPreview, TextFont)
        HalfTextW = CInt(TextSize.Width / 2)
        HalfTextH = CInt(TextSize.Height / 2)

        ' Find center of box of Picture:
        TextW = CInt(Me.PictureBoxPreview.Width / 2)
        TextH = CInt(Me.PictureBoxPreview.Height / 2)
        Using TextBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, TextBrush, TextW - HalfTextW, TextH - HalfTextH)
        End Using

        ' Invalidate repaints the form; the text is already on the bitmap that GetGraphicsObject
        ' put in the preview box.
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' After this, GetGraphicsObject and InitView target the preview box because EnablePreview is
    ''' true.
    ''' </summary>
    Public Sub SetUpForSearch()

        Me.GroupBoxVeiwer.Visible = False
        Me.GroupBoxSearch.Visible = True
        Me.PictureBoxPreview.Visible = True
        EnablePreview = True

    End Sub

    ''' <summary>
    ''' The stored mouse position starts at the viewer centre.
    ''' </summary>
    Public Sub SetUpForView()
        MouseX = CInt(Me.PictureBoxViewer.Width / 2)
        MouseY = CInt(Me.PictureBoxViewer.Height / 2)

        Me.GroupBoxVeiwer.Visible = True
        Me.GroupBoxSearch.Visible = False
        Me.PictureBoxPreview.Visible = False
        EnablePreview = False

    End Sub

    ''' <summary>
    ''' Turns the centre origin into top-left corners; with PinCount 3, drawPitch 230 and HalfTermW
    ''' 35 the first lead starts 265 above OriginH, and the first pad is placed half of C plus half
    ''' of Y left of centre.
    ''' </summary>
    Public Sub SetObjectOrigins()

        OriginLead1H = OriginH - CInt((PinCount - 1) * drawPitch / 2) - HalfTermW
        OriginPad1H = OriginH - CInt(((PinCount - 1) * drawPitch) / 2) - HalfPadX
        OriginPad1W = OriginW - HalfC - HalfPadY
        OriginLead1W = OriginW - CInt(LeadSpan / 2)
        OriginBodyH = OriginH - CInt((BodyB) / 2)
        OriginBodyW = OriginW - CInt(BodyA / 2)
        OriginCYVH = OriginH - CInt(CYV2 / 2)
        OriginCYVW = OriginW - CInt(CYV1 / 2)

    End Sub

    ''' <summary>
    ''' Returns without drawing when the search panel shows no selection; otherwise origins must be
    ''' current, so ResetOrigin must have run first.
    ''' </summary>
    Public Sub DrawObject()

        If Me.GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then
            Return
        End If

        'Calculate Object Origins
        SetObjectOrigins()

        'Set Drawing Options:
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

        'Transfer scr- to grColors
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

        'Create Graphics Object for the Drawing
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)

        ' Apply drawing scale.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Draw objects according to control settings.
        If CheckBoxCompOn.Checked And RadioButtonCompTop.Checked = False Then
            DrawComponent()
        End If

        If CheckBoxGoalsOn.Checked And RadioButtonGoalsTop.Checked = False Then
            DrawGoals()
        End If

        If CheckBoxAsyOn.Checked And RadioButtonAsyTop.Checked = False Then
            DrawAsy()
        End If

        If CheckBoxSilkOn.Checked And RadioButtonSilkTop.Checked = False Then
            DrawSilkscreen()
        End If

        If CheckBoxCYOn.Checked And RadioButtonCYTop.Checked = False Then
            DrawCY()
        End If

        If CheckBoxLandOn.Checked And RadioButtonLandTop.Checked = False Then
            DrawCalculatedLand()
        End If

        'Force Redraw on Top Selected Object
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        If RadioButtonCompTop.Checked Then
            ComponentIsTop = True
            DrawComponent()
        ElseIf RadioButtonGoalsTop.Checked Then
            GoalIsTop = True
            DrawGoals()
        ElseIf RadioButtonAsyTop.Checked Then
            AssemblyIsTop = True
            DrawAsy()
        ElseIf RadioButtonSilkTop.Checked Then
            SilkIsTop = True
            DrawSilkscreen()
        ElseIf RadioButtonCYTop.Checked Then
            CourtyardIsTop = True
            DrawCY()
        ElseIf RadioButtonLandTop.Checked Then
            LandIsTop = True
            DrawCalculatedLand()
        End If

        ' Draw grid on top of graphic
        If CheckBoxGridOn.Checked Then
            DrawGrid()
        End If

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Makes a new bitmap sized to the active box, puts it in that box and returns a Graphics on
    ''' it; callers dispose the previous Graphics before calling.
    ''' </summary>
    Public Function GetGraphicsObject() As System.Drawing.Graphics

        Dim GraphicsComponent2DBitmap As System.Drawing.Bitmap

        If Not EnablePreview Then
            GraphicsComponent2DBitmap = New System.Drawing.Bitmap(Me.PictureBoxViewer.Width, Me.PictureBoxViewer.Height)
            Dim OldViewerImage As System.Drawing.Image = PictureBoxViewer.Image
            PictureBoxViewer.Image = GraphicsComponent2DBitmap
            ' The old image is disposed only after the box holds the new one, so the box never
            ' shows a disposed image.
            If OldViewerImage IsNot Nothing Then OldViewerImage.Dispose()
        Else
            GraphicsComponent2DBitmap = New System.Drawing.Bitmap(Me.PictureBoxPreview.Width, Me.PictureBoxPreview.Height)
            Dim OldPreviewImage As System.Drawing.Image = PictureBoxPreview.Image
            PictureBoxPreview.Image = GraphicsComponent2DBitmap
            If OldPreviewImage IsNot Nothing Then OldPreviewImage.Dispose()
        End If

        Return System.Drawing.Graphics.FromImage(GraphicsComponent2DBitmap)

    End Function

#End Region

End Class
