' Reads the lead-style, environment and goal inputs into OSCCalc, runs its IPC land-pattern
' calculation, and shows the resulting pad, gap, courtyard and silkscreen values together with any
' warnings. Plot converts the OSCCalc results into integer drawing units and overall extents.
' InitView fits those extents to the active picture box, and ResetOrigin places the drawing
' origin. DrawObject then calls SetObjectOrigins to find the lead, pad, body and courtyard
' corners, and draws the enabled layers onto a fresh bitmap from GetGraphicsObject. Each step
' reads form-level fields that the previous one fills: OSCCalc results, MaxW/MaxH, DrawScale and
' the origins.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing.Printing
Imports System.IO.Path
Partial Public Class OSC
    Inherits System.Windows.Forms.Form

    Sub Calculate()
        Dim i As Short

        ' When CalculateEnabled is False the method returns before reading any input, so OSCCalc
        ' and the displayed results keep their previous values.
        If CalculateEnabled = False Then Exit Sub

        'set up parameters
        OSCCalc.Pins = CShort(ComboBoxPins.SelectedItem)
        ' The lead style index chooses which group of text boxes supplies the dimensions. Index 0
        ' reads the C boxes as "CV" with no pitch, 1 reads the S boxes as "2V", 2 reads the JL
        ' boxes as "SOJ", and any other index reads the same JL boxes as "SOL". CDbl throws on
        ' text that is not a number, so bad input ends the method with an exception.
        If ComboBoxLeadStyle.SelectedIndex = 0 Then
            OSCCalc.PinLayoutType = "CV"
            OSCCalc.L1nom = CDbl(TextBoxCL1nom.Text)
            OSCCalc.L1Tolerance = CDbl(TextBoxCL1Tol.Text)
            OSCCalc.L2nom = CDbl(TextBoxCL2nom.Text)
            OSCCalc.L2Tolerance = CDbl(TextBoxCL2Tol.Text)
            OSCCalc.S1nom = CDbl(TextBoxCS1nom.Text)
            OSCCalc.S1Tolerance = CDbl(TextBoxCS1Tol.Text)
            OSCCalc.S2nom = CDbl(TextBoxCS2nom.Text)
            OSCCalc.S2Tolerance = CDbl(TextBoxCS2Tol.Text)
            OSCCalc.Hmax = CDbl(TextBoxCHmax.Text)
        ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
            OSCCalc.PinLayoutType = "2V"
            OSCCalc.Pitch = CDbl(TextBoxSPitch.Text)
            OSCCalc.L1nom = CDbl(TextBoxSL1nom.Text)
            OSCCalc.L1Tolerance = CDbl(TextBoxSL1Tol.Text)
            OSCCalc.L2nom = CDbl(TextBoxSL2nom.Text)
            OSCCalc.L2Tolerance = CDbl(TextBoxSL2Tol.Text)
            OSCCalc.Tnom = CDbl(TextBoxSTnom.Text)
            OSCCalc.TTolerance = CDbl(TextBoxSTTol.Text)
            OSCCalc.Wnom = CDbl(TextBoxSWnom.Text)
            OSCCalc.WTolerance = CDbl(TextBoxSWTol.Text)
            OSCCalc.Hmax = CDbl(TextBoxSHmax.Text)
        Else
            If ComboBoxLeadStyle.SelectedIndex = 2 Then
                OSCCalc.PinLayoutType = "SOJ"
            Else
                OSCCalc.PinLayoutType = "SOL"
            End If
            OSCCalc.Pitch = CDbl(TextBoxJLPitch.Text)
            OSCCalc.L1nom = CDbl(TextBoxJLLnom.Text)
            OSCCalc.L1Tolerance = CDbl(TextBoxJLLTol.Text)
            OSCCalc.TCnom = CDbl(TextBoxJLTCnom.Text)
            OSCCalc.Wnom = CDbl(TextBoxJLWnom.Text)
            OSCCalc.WTolerance = CDbl(TextBoxJLWTol.Text)
            OSCCalc.Amax = CDbl(TextBoxJLAmax.Text)
            OSCCalc.Bmax = CDbl(TextBoxJLBmax.Text)
            OSCCalc.Hmax = CDbl(TextBoxJLHmax.Text)
        End If
        ' OSCCalc takes this setting as the string "T" or "F", not as a Boolean.
        If CheckBoxSettings.Checked = True Then
            OSCCalc.UseMySettings = "T"
        Else
            OSCCalc.UseMySettings = "F"
        End If

        'set up environment
        OSCCalc.FabTol = CDbl(TextBoxFabTol.Text)
        OSCCalc.AsyTol = CDbl(TextBoxAsyTol.Text)
        OSCCalc.ZGrnd = CDbl(TextBoxZGRnd.Text)
        OSCCalc.Xrnd = CDbl(TextBoxXRnd.Text)
        OSCCalc.MinG = CDbl(TextBoxMinG.Text)
        OSCCalc.MinGx = CDbl(TextBoxMinGx.Text)
        ' Indexes 0 to 2 map to the environment codes "M", "N" and "L". Any higher index, such as
        ' the custom entry at 3, passes usrNameSuffix as the environment code.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            OSCCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            OSCCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            OSCCalc.Environment = "L"
        Else
            OSCCalc.Environment = usrNameSuffix
        End If
        OSCCalc.CYExcess = CDbl(TextBoxCYExcess.Text)

        'set up goals
        OSCCalc.OutsideGoal = CDbl(TextBoxOutsideGoal.Text)
        OSCCalc.InsideGoal = CDbl(TextBoxInsideGoal.Text)
        OSCCalc.SideGoal = CDbl(TextBoxSideGoal.Text)

        ' CalculateIPC works from every property set above. If it reports CalculateError, the
        ' method returns before copying results or touching the display, so the previous results
        ' stay on screen.
        OSCCalc.CalculateIPC()
        If OSCCalc.CalculateError Then Exit Sub
        LandName = OSCCalc.LandName
        strGmin = OSCCalc.strGmin
        strGXmin = OSCCalc.strGXmin
        LandName = OSCCalc.LandName
        TrimHeel = OSCCalc.TrimHeel
        TrimSide = OSCCalc.TrimSide

        'update procedure info
        i = ComboBoxLeadStyle.SelectedIndex + 1
        If ComboBoxEnvironment.SelectedIndex = 3 Then
            'When a custom environment has been selected save the goals for
            'reuse if a user decides to change environments and then back to
            'custom.  The user previously entered goals can be recalled.
            OSCProc(i, 2) = ComboBoxEnvironment.SelectedIndex
            OSCProc(i, 3) = CDbl(TextBoxOutsideGoal.Text)
            OSCProc(i, 4) = CDbl(TextBoxInsideGoal.Text)
            OSCProc(i, 5) = CDbl(TextBoxSideGoal.Text)
            OSCProc(i, 6) = CDbl(TextBoxCYExcess.Text)
        End If
        ' Column 1 receives the CheckState enum value, which is Checked (1) inside this branch.
        ' Nothing is written when the box is unchecked, so earlier saved values remain.
        If CheckBoxSettings.Checked = True Then
            OSCProc(i, 1) = CheckBoxSettings.CheckState
            OSCProc(i, 7) = CDbl(TextBoxFabTol.Text)
            OSCProc(i, 8) = CDbl(TextBoxAsyTol.Text)
            OSCProc(i, 9) = CDbl(TextBoxXRnd.Text)
            OSCProc(i, 10) = CDbl(TextBoxZGRnd.Text)
            OSCProc(i, 11) = CDbl(TextBoxMinG.Text)
            OSCProc(i, 12) = CDbl(TextBoxMinGx.Text)
        End If

        'update view
        ButtonCalculate.Enabled = False
        ' The "CV" style (index 0) has no outside goal, so its result boxes are blanked rather
        ' than left showing another style's values.
        If ComboBoxLeadStyle.SelectedIndex = 0 Then
            txtOutsideGoal.Text = ""
            txtOutsideMin.Text = ""
            txtoutsideMax.Text = ""
        Else
            txtOutsideGoal.Text = TextBoxOutsideGoal.Text
            txtOutsideMin.Text = OSCCalc.OutsideMin.ToString("0.00")
            txtoutsideMax.Text = OSCCalc.OutsideMax.ToString("0.00")
        End If
        txtInsideGoal.Text = TextBoxInsideGoal.Text
        txtInsideMin.Text = OSCCalc.InsideMin.ToString("0.00")
        txtInsideMax.Text = OSCCalc.InsideMax.ToString("0.00")
        txtSideGoal.Text = TextBoxSideGoal.Text
        txtSideMin.Text = OSCCalc.SideMin.ToString("0.00")
        txtSideMax.Text = OSCCalc.SideMax.ToString("0.00")
        txtGXmin.Text = strGXmin
        txtG1min.Text = OSCCalc.G1min.ToString("0.00")
        txtZ1max.Text = OSCCalc.Z1max.ToString("0.00")
        txtG2min.Text = OSCCalc.G2min.ToString("0.00")
        txtZ2max.Text = OSCCalc.Z2max.ToString("0.00")
        ' With the "0.00#" format a third decimal appears only when it is non-zero: 1.27 shows as
        ' "1.27" and 0.635 as "0.635". The other values round to two places.
        txtE.Text = OSCCalc.Pitch.ToString("0.00#")
        txtX1.Text = OSCCalc.X1.ToString("0.00")
        txtY1.Text = OSCCalc.Y1.ToString("0.00")
        txtC1.Text = OSCCalc.C1.ToString("0.00")
        txtV1.Text = OSCCalc.V1.ToString("0.00")
        txtV2.Text = OSCCalc.V2.ToString("0.00")
        ' DrawR1 and DrawR2 report whether each silkscreen dimension applies; when one does not,
        ' its box shows "N/A" instead of a number.
        If OSCCalc.DrawR1 = True Then
            txtR1.Text = OSCCalc.R1.ToString("0.00")
        Else
            txtR1.Text = "N/A"
        End If
        If OSCCalc.DrawR2 = True Then
            txtR2.Text = OSCCalc.R2.ToString("0.00")
        Else
            txtR2.Text = "N/A"
        End If

        ' The warning text and warning panel are reset here, so only the warnings found in this
        ' run are shown.
        ToolBarButtonPrint.Enabled = True
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""

        ' For searched input, a non-empty VerifyOSC result is wrapped together with the version
        ' and build date of the calculation. A main-window search titles the form with TitleView
        ' and the computed LandName. A local search keeps SearchLandName under TitleCalc, and
        ' dialog input uses TitleCalc with LandName.
        If MainForm1.InputFromSearch = True Or InputFromLocalSearch = True Then
            Dim warning As String
            warning = OSCCalc.VerifyOSC()
            If warning <> "" Then
                warning = Messages.MessageLandDifference(OSCCalc.SWVersion, OSCCalc.BuildDate, warning)
                txtWarning = txtWarning & warning
            End If
            If MainForm1.InputFromSearch = True Then
                TextBoxlandName.Text = LandName
                Wizard.DecalName = LandName
                Wizard.PartName = LandName
                Me.Text = TitleView & TitleType & LandName
            Else
                TextBoxlandName.Text = SearchLandName
                Wizard.DecalName = SearchLandName
                Wizard.PartName = SearchLandName
                Me.Text = TitleCalc & TitleType & SearchLandName
            End If
        Else ' from dialog
            TextBoxlandName.Text = LandName
            Wizard.DecalName = LandName
            Wizard.PartName = LandName
            Me.Text = TitleCalc & TitleType & LandName
        End If

        ' The wizard button is only enabled here, never disabled. It requires input that is not
        ' from a local search, the librarian option, and a visible viewer group.
        If InputFromLocalSearch = False And MainForm1.OptionLibrarian = True Then
            If GroupBoxVeiwer.Visible = True Then
                ToolBarButtonWizard.Enabled = True
            End If
        End If

        ' Each warning ends with a blank line. The panel and icon are shown only when at least one
        ' message was added.
        If TrimHeel = True Then
            txtWarning = txtWarning & "Heel is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If
        If TrimSide = True Then
            txtWarning = txtWarning & "Side is being trimmed to maintain Pad to Pad clearance." & vbCrLf & vbCrLf
        End If
        ' This warning appears only when neither silkscreen dimension can be drawn.
        If OSCCalc.DrawR1 = False And OSCCalc.DrawR2 = False Then
            txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline." & vbCrLf & vbCrLf
        End If
        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub

    Sub Plot()

        '   scaling factor used to calculate land from comps, settings and environment
        '   varaibles with names like L1, L2 represent nominal and tolerance
        '   n means nominal, min means minimum, max means maximum

        '   drawing scale   
        drawPitch = CSng(100 * OSCCalc.Pitch)
        BodyA = CInt(100 * OSCCalc.Amax)
        BodyB = CInt(100 * OSCCalc.Bmax)
        BodyZ = CInt(100 * OSCCalc.Hmax)
        TermW = CInt(100 * OSCCalc.Wnom)
        TermT = CInt(100 * OSCCalc.Tnom)
        PadX = CInt(100 * OSCCalc.X1)
        PadY = CInt(100 * OSCCalc.Y1)
        LeadSpanW = CInt(100 * OSCCalc.L1nom)
        LeadSpanH = CInt(100 * OSCCalc.L2nom)
        PadC = CInt(100 * OSCCalc.C1)
        CYVW = CInt(100 * OSCCalc.V1)
        CYVH = CInt(100 * OSCCalc.V2)
        SilkW = CInt(100 * OSCCalc.R1)
        SilkH = CInt(100 * OSCCalc.R2)

        PinCount = OSCCalc.Pins   'number of pins (it may not be known at the time the first component is drawn but it can't be changed)

        ' PinCount2 is the number of pins on each side, for example 8 pins gives 4. The halves
        ' below use CInt, which rounds .5 to even: 61/2 gives 30, while 63/2 gives 32.
        PinCount2 = CInt(PinCount / 2)
        HalfLeadH = CInt(LeadSpanH / 2)
        HalfLeadW = CInt(LeadSpanW / 2)
        HalfLeadSpanH = CInt(LeadSpanH / 2)
        HalfLeadSpanW = CInt(LeadSpanW / 2)
        HalfPadX = CInt(PadX / 2)
        HalfPadY = CInt(PadY / 2)
        HalfC = CInt(PadC / 2)
        HalfSilkW = CInt(SilkW / 2)
        HalfSilkH = CInt(SilkH / 2)
        HalfTermW = CInt(TermW / 2)
        HalfTermT = CInt(TermT / 2)
        HalfBodyZ = CInt(BodyZ / 2)

        '   drawing origin                      !hardwired, changed for loaded data
        OffsetW = OffsetWHome                    'scroll vertical - right/left
        OffsetH = OffsetHHome                    'scroll horizontal - up/down

        ' The extents add fixed margins of 1400 and 1000 units around the lead span and height.
        ' InitView fits the window to these extents.
        MaxW = BodyZ + LeadSpanW + 1400
        MaxH = LeadSpanH + BodyZ + 1000

    End Sub

    Sub InitView()
        Dim scaleW As Single
        Dim scaleH As Single
        'compaction when zoom field is automatically on window so
        '100 corresponds to 10 and 1 to .01 thus scale factor is 1 to .01
        If EnablePreview = False Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If
        ' The smaller ratio is used so the whole extent fits in both directions. For a 700 by 500
        ' window with MaxW 2800 and MaxH 1500, the ratios are 0.25 and 0.333, so the scale is
        ' 0.25.
        scaleW = WindowW / MaxW
        scaleH = WindowH / MaxH
        If scaleW < scaleH Then
            DrawScaleInit = scaleW
        Else
            DrawScaleInit = scaleH
        End If
        DrawScale = DrawScaleInit
    End Sub

    Sub ResetOrigin()
        'calculate origin as offset from top left corner
        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        ' Dividing half the window size by the scale gives the window centre in unscaled drawing
        ' units. For example, 0.5 × 700 / 0.25 = 1400, to which OffsetW is added.
        If EntryOK = False Then
            OriginW = CInt(0.5 * WindowW / DrawScale + OffsetW)
            OriginH = CInt(0.5 * WindowH / DrawScale + OffsetH)
        Else
            Dim compress As Double
            ' MaxW × (LeadSpanW/2) / MaxW reduces to LeadSpanW/2. OriginW therefore moves right by
            ' MaxW/2 minus half the lead span, and OriginH moves up by MaxH/2 minus half the lead
            ' height.
            compress = MaxW * (LeadSpanW / 2) / MaxW
            OriginW = CInt(0.5 * WindowW / DrawScale + (MaxW / 2) - compress + OffsetW)
            compress = MaxH * (LeadSpanH / 2) / MaxH
            OriginH = CInt(0.5 * WindowH / DrawScale - (MaxH / 2) + compress + OffsetH)
        End If
    End Sub

    Sub SetObjectOrigins()
        Dim offset1 As Integer

        '   calculations to locate part of graphic strings
        '   object widths are not compenstated for drawing pen width
        '   if for a example the line width is 5 thousands the upper
        '   left pad will be 2.5 thousand left of the origin position

        offset1 = CInt((PinCount2 - 1) * drawPitch / 2)
        ' Lead 1 starts at the left edge of the lead span and lead n at the right edge less the
        ' terminal thickness. Both are raised by half the terminal width so the rows are centred
        ' on the pitch positions.
        OriginLead1W = OriginW - HalfLeadW              'upper left lead (1)
        OriginLead1H = OriginH - offset1 - HalfTermW
        OriginLeadnW = OriginW + HalfLeadSpanW - TermT  'lower right lead (n)
        OriginLeadnH = OriginH + offset1 - HalfTermW
        ' Pad centres sit C/2 either side of the origin. HalfPadY is applied horizontally and
        ' HalfPadX vertically, so a pad's Y dimension lies along the W axis.
        OriginPad1W = OriginW - HalfC - HalfPadY        'upper left pad (1)
        OriginPad1H = OriginH - offset1 - HalfPadX
        OriginPadnW = OriginW + HalfC - HalfPadY        'lower right pad (n)
        OriginPadnH = OriginH + offset1 - HalfPadX
        If OSCCalc.PinLayoutType = "CV" Or OSCCalc.PinLayoutType = "2V" Then
            OriginBodyW = OriginW - CInt(LeadSpanW / 2) 'upper left corner of body
            OriginBodyH = OriginH - CInt(LeadSpanH / 2)
        Else
            OriginBodyW = OriginW - CInt(LeadSpanW / 2) 'upper left corner of body
            OriginBodyH = OriginH - CInt(LeadSpanH / 2)
        End If
        ' The courtyard rectangle is centred on the origin.
        OriginCYVW = OriginW - CInt(CYVW / 2)           'upper left courtyard
        OriginCYVH = OriginH - CInt(CYVH / 2)

    End Sub

    Sub PreviewGraphic()
        ' EnablePreview must be set before GetGraphicsObject so the new bitmap is created for the
        ' preview box.
        EnablePreview = True
        Gr = GetGraphicsObject()
        Gr.Clear(System.Drawing.Color.Black)
        Dim textWidth As Integer
        Dim textHeight As Integer
        Dim xposit As Integer
        Dim yposit As Integer

        'draw text in picture box to center text
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 18, FontStyle.Regular)
        Dim stringSize As New SizeF
        ' The text is centred by subtracting half of its measured size from the centre of the
        ' preview box.
        stringSize = Gr.MeasureString(txtPreview, TextFont)
        textWidth = CInt(stringSize.Width / 2)
        textHeight = CInt(stringSize.Height / 2)
        xposit = CInt(PictureBoxPreview.Width / 2)
        yposit = CInt(PictureBoxPreview.Height / 2)
        Using textBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, textBrush, (xposit - textWidth), (yposit - textHeight))
        End Using
        Me.Invalidate()
    End Sub

    Sub SetUpForSearch()

        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        ' After this call, GetGraphicsObject and InitView target the preview box.
        EnablePreview = True
    End Sub

    Sub SetUpForView()
        ' The mouse position is seeded at the centre of the viewer box.
        MouseX = CInt(PictureBoxViewer.Width / 2)
        MouseY = CInt(PictureBoxViewer.Height / 2)
        GroupBoxVeiwer.Visible = True  'OK to draw view
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False

    End Sub

    Sub DrawObject()

        ' Origins are recomputed before the early exit below, so they reflect the current origin
        ' even when nothing is drawn.
        SetObjectOrigins()      'do this to get the off sets

        'If search display and no land name is selected don't draw
        If GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then
            Exit Sub
        End If

        'Color selection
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
        ' The screen colour set is copied into the gr colours that the Draw routines read.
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
        ' All layers are drawn in unscaled hundredth units; this transform applies DrawScale once
        ' for all of them.
        Gr.ScaleTransform(DrawScale, DrawScale)           'scale all objects to current drawing scale
        ' The first pass draws each enabled layer that is not marked as top. The layer selected as
        ' top is then drawn last, over the others, even if its own checkbox is off.
        If CheckBoxCompOn.Checked = True And RadioButtonCompTop.Checked = False Then DrawCompCalculated()
        If CheckBoxGoalsOn.Checked = True And RadioButtonGoalsTop.Checked = False Then DrawGoals()
        If CheckBoxAsyOn.Checked = True And RadioButtonAsyTop.Checked = False Then DrawAssy()
        If CheckBoxSilkOn.Checked = True And RadioButtonSilkTop.Checked = False Then DrawSilkStd()
        If CheckBoxCYOn.Checked = True And RadioButtonCYTop.Checked = False Then DrawCYStd()   'draw component standard courtyard
        If CheckBoxLandOn.Checked = True And RadioButtonLandTop.Checked = False Then DrawCalculatedLand()        ' draw land pattern calculated

        ' The IsTop flags are cleared so that only the layer drawn in the branch below is marked
        ' as top.
        ComponentIsTop = False 'reset to not top
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        If RadioButtonCompTop.Checked = True Then
            ComponentIsTop = True
            DrawCompCalculated()               'draw component body calculated (once only)
        ElseIf RadioButtonGoalsTop.Checked = True Then
            GoalIsTop = True
            DrawGoals()
        ElseIf RadioButtonAsyTop.Checked = True Then
            AssemblyIsTop = True
            DrawAssy()
        ElseIf RadioButtonSilkTop.Checked = True Then
            SilkIsTop = True
            DrawSilkStd()
        ElseIf RadioButtonCYTop.Checked = True Then
            CourtyardIsTop = True
            DrawCYStd()                        'draw component standard courtyard
        ElseIf RadioButtonLandTop.Checked = True Then
            LandIsTop = True
            DrawCalculatedLand()               'draw land pattern calculated
        End If
        ' The grid is drawn after every layer, so it appears over all of them.
        If CheckBoxGridOn.Checked = True Then DrawGrid()

        Me.Invalidate()

    End Sub

    Sub DrawCompCalculated()

        ' "SOJ" and "SOL" both fall through to the JL drawing routine.
        If OSCCalc.PinLayoutType = "CV" Then
            DrawCompC()
        ElseIf OSCCalc.PinLayoutType = "2V" Then
            DrawCompS()
        Else
            DrawCompJL()
        End If
    End Sub

    Sub DrawGoals()

        If OSCCalc.PinLayoutType = "CV" Then
            DrawGoalsC()
        ElseIf OSCCalc.PinLayoutType = "2V" Then
            DrawGoalsS()
        Else
            DrawGoalsJL()
        End If
    End Sub

    Sub DrawAssy()

        ' "CV" and "2V" share one assembly routine; every other style uses the JL routine.
        If OSCCalc.PinLayoutType = "CV" Or OSCCalc.PinLayoutType = "2V" Then
            DrawAssyCS()
        Else
            DrawAssyJL()
        End If
    End Sub

    Public Function GetGraphicsObject() As System.Drawing.Graphics
        Dim g As System.Drawing.Graphics
        Dim myBitmap As Bitmap
        Dim oldImage As System.Drawing.Image
        ' The previous Graphics is disposed first. A new bitmap sized to the target box then
        ' replaces that box's image.
        If Gr IsNot Nothing Then Gr.Dispose()
        If EnablePreview = False Then
            myBitmap = New Bitmap(PictureBoxViewer.Width, PictureBoxViewer.Height)
            oldImage = PictureBoxViewer.Image
            PictureBoxViewer.Image = myBitmap
        Else
            myBitmap = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            oldImage = PictureBoxPreview.Image
            PictureBoxPreview.Image = myBitmap
        End If
        ' The old image is disposed only after the box holds the new bitmap, so the box never
        ' shows a disposed image. The returned Graphics draws into the bitmap that is now
        ' displayed.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        g = Graphics.FromImage(myBitmap)
        GetGraphicsObject = g
    End Function


End Class
