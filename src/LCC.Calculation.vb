' Turns the form's land-pattern inputs into a QuadCalc calculation, shows its results and
' warnings, and draws the land either in the viewer box or as centred text in the search preview
' box. Calculate copies the text boxes and options into QuadCalc, runs CalculateIPC, then fills
' the output boxes, the LCCProc settings array and the window title from the results. Plot reads
' the results through the QuadCalc type name and scales them by 100 into integer drawing fields.
' InitView needs MaxW and MaxH from Plot to choose a scale, and ResetOrigin needs that scale to
' place the land centre. DrawObject uses the origins and sizes through SetObjectOrigins before
' drawing the layers. The EnablePreview flag, set by SetUpForSearch and SetUpForView, decides
' which picture box supplies the size, scale and bitmap.
Partial Public Class LCC
    Inherits System.Windows.Forms.Form

    Public Sub Calculate()

        ' Returns at once while calculation is switched off, leaving every output box as it was.
        If Not CalculateEnabled Then  Exit Sub

        ' Get data from form and store to QuadCalc module
        With New QuadCalc

            ' Get information from each of the input boxes

            .Pitch = CDbl(TextBoxPitch.Text)
            ' CDbl and CInt throw on text that is not a number, so an empty or non-numeric box
            ' ends the sub before anything is displayed.
            .PinsA = CInt(TextBoxPinsL1.Text)
            .PinsB = CInt(TextBoxPinsL2.Text)
            If RadioButtonPin1Top.Checked = True Then
                ' Pin1Location is set through the type name, so it is a shared value: "T" when pin
                ' 1 is at the top, "S" otherwise.
                QuadCalc.Pin1Location = "T"
            Else
                QuadCalc.Pin1Location = "S"
            End If

            .L1min = CDbl(TextBoxL1min.Text)
            .L1max = CDbl(TextBoxL1max.Text)
            .L2min = CDbl(TextBoxL2min.Text)
            .L2max = CDbl(TextBoxL2max.Text)
            ' The S spans are not read from the form; they go in as zero, and the S output boxes
            ' are later filled from the QuadCalc members.
            .S1min = 0
            .S1max = 0
            .S2min = 0
            .S2max = 0
            .T1min = CDbl(TextBoxT1min.Text)
            .T1max = CDbl(TextBoxT1max.Text)
            .W1min = CDbl(TextBoxW1min.Text)
            .W1max = CDbl(TextBoxW1max.Text)
            .Hmax = CDbl(TextBoxHmax.Text)
            .HasFiducials = "F"

            If CheckBoxSettings.Checked = True Then
                .UseMySettings = "T"
            Else
                .UseMySettings = "F"
            End If

            .FabTol = CDbl(TextBoxFabTol.Text)
            .AsyTol = CDbl(TextBoxAsyTol.Text)
            .ZGrnd = CDbl(TextBoxZGRnd.Text)
            .Xrnd = CDbl(TextBoxXRnd.Text)
            .MinGx = CDbl(TextBoxMinGx.Text)
            .MinGy = CDbl(TextBoxMinGy.Text)
            .IncludeHeight = CheckBoxHinName.Checked

            ' The combo index picks the environment letter: 0 gives "M", 1 gives "N" and 2 gives
            ' "L". Any other index, including the fourth entry or no selection (-1), passes
            ' usrNameSuffix.
            If ComboBoxEnvironment.SelectedIndex = 0 Then
                .Environment = "M"
            ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
                .Environment = "N"
            ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
                .Environment = "L"
            Else
                .Environment = usrNameSuffix
            End If

            If RadioButtonOval.Checked Then
                .txtPadShape = "O"
            Else
                .txtPadShape = "R"
            End If

            .CYExcess = CDbl(TextBoxCYExcess.Text)

            .OutsideGoal = CDbl(TextBoxToeGoal.Text)
            .InsideGoal = CDbl(TextBoxHeelGoal.Text)
            .SideGoal = CDbl(TextBoxSideGoal.Text)

            'Compute Land dimensions
            .CalculateIPC()

            ' On a calculation error nothing is displayed, ButtonCalculate keeps its state and the
            ' previous results stay on screen.
            If .CalculateError = True Then  Exit Sub

            ' Results are read through a second new instance. The members that Plot reads by type
            ' name are Shared, so they still hold what CalculateIPC produced.
            With New QuadCalc

                ' Display Calculations

                txtPinsTotal.Text = Format(.PinsTotal, "0")
                ' The computed pin total replaces the editable pin-total box.
                TextBoxPinsTotal.Visible = False
                txtPinsTotal.Visible = True
                txtS1min.Text = Format(.S1min, "0.00")
                txtS1max.Text = Format(.S1max, "0.00")
                txtS2min.Text = Format(.S2min, "0.00")
                txtS2max.Text = Format(.S2max, "0.00")

                LandName = .LandName

                ' Put Input and Settings in array for "Intiate AllSettings" to pass to "CalcSettings" for printing
                LCCProc(2) = ComboBoxEnvironment.SelectedIndex
                ' Goal and courtyard values are stored only for the user-defined environment
                ' (index 3). For the three fixed environments, slots 4 to 7 keep what they held
                ' before.
                If ComboBoxEnvironment.SelectedIndex = 3 Then
                    LCCProc(4) = CDbl(TextBoxToeGoal.Text)
                    LCCProc(5) = CDbl(TextBoxHeelGoal.Text)
                    LCCProc(6) = CDbl(TextBoxSideGoal.Text)
                    LCCProc(7) = CDbl(TextBoxCYExcess.Text)
                End If
                ' Slot 1 holds the raw CheckState, 0 for unchecked and 1 for checked.
                LCCProc(1) = CheckBoxSettings.CheckState
                If CheckBoxSettings.Checked = True Then
                    ' Slot 3 is 1 for rectangular pads and 0 for oval. Slots 8 to 11, 13 and 14
                    ' copy the tolerances and rounding only when user settings are on.
                    If RadioButtonRect.Checked = True Then
                        LCCProc(3) = 1
                    Else
                        LCCProc(3) = 0
                    End If
                    LCCProc(8) = CDbl(TextBoxFabTol.Text)
                    LCCProc(9) = CDbl(TextBoxAsyTol.Text)
                    LCCProc(10) = CDbl(TextBoxXRnd.Text)
                    LCCProc(11) = CDbl(TextBoxZGRnd.Text)
                    LCCProc(13) = CDbl(TextBoxMinGx.Text)
                    LCCProc(14) = CDbl(TextBoxMinGy.Text)
                End If

                ' Disabled after a successful run, so the same inputs are not recalculated by
                ' another click.
                ButtonCalculate.Enabled = False

                txtOutSideGoal.Text = TextBoxToeGoal.Text
                txtInsideGoal.Text = TextBoxHeelGoal.Text
                txtSideGoal.Text = TextBoxSideGoal.Text

                txtToeMin.Text = Format(.OutsideMin, "0.00")
                txtToeMax.Text = Format(.OutsideMax, "0.00")
                txtHeelMin.Text = Format(.InsideMin, "0.00")
                txtHeelMax.Text = Format(.InsideMax, "0.00")
                txtSideMin.Text = Format(.SideMin, "0.00")
                txtSideMax.Text = Format(.SideMax, "0.00")
                txtGXmin.Text = .strGXmin
                txtGYmin.Text = .strGYmin
                txtG1min.Text = Format(.G1min, "0.00")
                txtG2min.Text = Format(.G2min, "0.00")
                txtZ1max.Text = Format(.Z1max, "0.00")
                txtZ2max.Text = Format(.Z2max, "0.00")
                txtX1.Text = Format(.X1, "0.00")
                txtY2.Text = Format(.Y2, "0.00")
                txtY1.Text = Format(.Y1, "0.00")
                txtC1.Text = Format(.C1, "0.00")
                txtC2.Text = Format(.C2, "0.00")
                txtV1.Text = Format(.V1, "0.00")
                txtV2.Text = Format(.V2, "0.00")
                txtR1.Text = Format(.R1, "0.00")
                txtR2.Text = Format(.R2, "0.00")
                ' Pitch gets an optional third decimal, so 0.5 shows as 0.50 and 0.635 as 0.635.
                txtE.Text = Format(.Pitch, "0.00#")

                ToolBarButtonPrint.Enabled = True
                PictureBoxWarn.Visible = False
                PanelMsgbox.Visible = False

                ' Warnings are rebuilt from empty on every successful run; the icon and panel were
                ' hidden above until a message is added.
                txtWarning = ""

                ' Only searched lands are checked with VerifyLCC. A non-empty result is wrapped by
                ' MessageLandDifference with SWVersion and BuildDate and then appended.
                If MainForm1.InputFromSearch Or InputFromLocalSearch Then
                    Dim warning As String = .VerifyLCC()

                    If warning <> "" Then
                        warning = Messages.MessageLandDifference(.SWVersion, .BuildDate, warning)
                        txtWarning = txtWarning + warning
                    End If

                    ' Main-form search uses its LandName and the view title; a local search uses
                    ' SearchLandName and the calculator title.
                    If MainForm1.InputFromSearch Then
                        TextBoxlandName.Text = MainForm1.LandName
                        Wizard.DecalName = MainForm1.LandName
                        Wizard.PartName = MainForm1.LandName
                        Me.Text = TitleView + TitleType + MainForm1.LandName
                    Else
                        TextBoxlandName.Text = SearchLandName
                        Wizard.DecalName = SearchLandName
                        Wizard.PartName = SearchLandName
                        Me.Text = TitleCalc + TitleType + SearchLandName
                    End If
                Else
                    ' For a fresh calculation the name comes from the LandName copied out of
                    ' QuadCalc.
                    TextBoxlandName.Text = LandName
                    Wizard.DecalName = LandName
                    Wizard.PartName = LandName
                    Me.Text = TitleCalc + TitleType + LandName
                End If

                ' The wizard button is enabled only when input did not come from the main search,
                ' the librarian option is set and the viewer group is showing. It is never
                ' disabled here.
                If (Not MainForm1.InputFromSearch) And MainForm1.OptionLibrarian And GroupBoxVeiwer.Visible Then _
                    ToolBarButtonWizard.Enabled = True

                ' Each trim notice ends with a blank line, so several messages stay separated in
                ' TextBoxMessage.
                If .TrimInside Then txtWarning = txtWarning + "Heel is being trimmed to maintain Pad to Pad clearance." + vbCrLf + vbCrLf
                If .TrimSide Then txtWarning = txtWarning + "Side is being trimmed to maintain Pad to Pad clearance." + vbCrLf + vbCrLf
                If txtWarning <> "" Then
                    PictureBoxWarn.Visible = True
                    TextBoxMessage.Text = txtWarning
                    PanelMsgbox.Visible = True
                End If

            End With    ' With QuadCalc

        End With    ' With QuadCalc

    End Sub

    ''' <summary>
    ''' Drawing units are hundredths of a QuadCalc unit, rounded by CInt to integers: X1 = 0.55
    ''' gives PadX = 55.
    ''' </summary>
    Public Sub Plot()

        'Establish dimension variables for executing the drawing commands
        drawPitch = 100 * QuadCalc.Pitch
        BodyZ = CInt(100 * QuadCalc.Hmax)
        TermW = CInt(100 * QuadCalc.W1nom)   'Width of each terminal
        TermT = CInt(100 * QuadCalc.T1nom)   'Length of terminal
        PadX = CInt(100 * QuadCalc.X1)
        PadY = CInt(100 * QuadCalc.Y1)
        PadY2 = CInt(100 * QuadCalc.Y2)
        LeadSpanW = CInt(100 * QuadCalc.L1nom)
        LeadSpanH = CInt(100 * QuadCalc.L2nom)
        ' TermLW is a quarter of the gap between the L and S spans: L1nom 10 and S1nom 8 give 0.25
        ' * 2 = 0.5, so 50.
        TermLW = CInt(100 * (0.25 * (QuadCalc.L1nom - QuadCalc.S1nom)))
        TermLH = CInt(100 * (0.25 * (QuadCalc.L2nom - QuadCalc.S2nom)))
        PadCW = CInt(100 * QuadCalc.C1)
        PadCH = CInt(100 * QuadCalc.C2)
        CYVW = CInt(100 * QuadCalc.V1)
        CYVH = CInt(100 * QuadCalc.V2)
        SilkW = CInt(100 * QuadCalc.R1)
        SilkH = CInt(100 * QuadCalc.R2)
        PinCountW = QuadCalc.PinsA
        PinCountH = QuadCalc.PinsB

        LeadH = CInt((LeadSpanH - LeadSpanH) / 2)
        HalfLeadH = CInt(LeadSpanH / 2)
        LeadW = CInt((LeadSpanW - LeadSpanW) / 2)
        HalfLeadW = CInt(LeadSpanW / 2)

        ' Find half dimension for offset from origin
        HalfLeadSpanH = CInt(LeadSpanH / 2)
        HalfLeadSpanW = CInt(LeadSpanW / 2)
        ' CInt rounds halves to even, so PadX 55 halves to 28 and 45 halves to 22.
        HalfPadX = CInt(PadX / 2)
        HalfPadY = CInt(PadY / 2)
        HalfPadY2 = CInt(PadY2 / 2)
        HalfCW = CInt(PadCH / 2)
        HalfCH = CInt(PadCW / 2)
        HalfSilkW = CInt(SilkW / 2)
        HalfSilkH = CInt(SilkH / 2)
        HalfTermW = CInt(TermW / 2)
        HalfTermT = CInt(TermT / 2)
        HalfBodyZ = CInt(BodyZ / 2)
        BodyZ3 = CInt(BodyZ / 3)

        ' Offsets return to their home values, so each new plot starts with the default shift of
        ' the origin.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

        ' The extents add BodyZ and a fixed margin of 1400 across and 1200 down to the lead spans;
        ' InitView divides the window by these.
        MaxW = BodyZ + LeadSpanW + 1400
        MaxH = LeadSpanH + BodyZ + 1200

    End Sub

    Public Sub InitView()

        'This section fits the drawing to the window.

        If EnablePreview = False Then
            ' The window size comes from whichever box EnablePreview selects, the same box
            ' GetGraphicsObject draws into.
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If

        ' The smaller ratio is kept so the whole extent fits: a 400 by 300 window with MaxW 2000
        ' and MaxH 1000 gives 0.2 and 0.3, so 0.2.
        Dim DrawScaleW, DrawScaleH As Single
        DrawScaleW = WindowW / MaxW
        DrawScaleH = WindowH / MaxH
        If DrawScaleW < DrawScaleH Then
            DrawScaleInit = DrawScaleW
        Else
            DrawScaleInit = DrawScaleH
        End If
        ' DrawScaleInit keeps the fitted value, while DrawScale is the working scale that
        ' ResetOrigin clamps.
        DrawScale = DrawScaleInit

    End Sub

    Public Sub ResetOrigin()

        ' Find drawing origin, Center of land is origin

        If DrawScale < 0.01 Then
            ' Scale is held between 0.01 and 10 before it is used as a divisor below.
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        Dim Fraction As Double

        If EntryOK = False Then
            'For preview text

            OriginW = 0.5 * WindowW / DrawScale + OffsetW
            ' The origin is in unscaled units because DrawObject applies DrawScale through
            ' ScaleTransform, so the window centre is divided by the scale.
            OriginH = 0.5 * WindowH / DrawScale + OffsetH
        Else

            ' MaxW/2 - MaxW*Fraction reduces to (MaxW - LeadSpanW)/2. With BodyZ 300 that moves
            ' the origin right by (300 + 1400)/2 = 850.
            Fraction = (LeadSpanW / 2) / MaxW
            OriginW = 0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * Fraction + OffsetW

            ' Vertically the matching term (BodyZ + 1200)/2 is subtracted, moving the origin up;
            ' with BodyZ 300 that is 750.
            Fraction = (LeadSpanH / 2) / MaxH
            OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * Fraction + OffsetH
        End If

    End Sub

    Public Sub SetObjectOrigins()

        'These variables are used in drawing different parts of the images
        Dim Offset1 As Integer
        Dim OffsetN As Integer

        ' Pins on a side are centred on the origin, so the first sits (n - 1) * pitch / 2 away: 10
        ' pins at pitch 50 put pin 1 at 225. The Integer locals round the result.
        Offset1 = (PinCountH - 1) * drawPitch / 2
        OffsetN = (PinCountW - 1) * drawPitch / 2

        ' Each origin is a rectangle corner, found by taking half the feature size off its centre
        ' position. Positions marked A use Offset1 from PinCountH, and those marked B use OffsetN
        ' from PinCountW.
        OriginLead1AW = OriginW - HalfLeadW
        OriginLead1AH = OriginH - Offset1 - HalfTermW
        OriginLeadnAW = OriginW + HalfLeadSpanW - TermT
        OriginLeadnAH = OriginH + Offset1 - HalfTermW
        OriginLead1BW = OriginW - OffsetN - HalfTermW
        OriginLead1BH = OriginH + HalfLeadSpanH - TermT
        OriginLeadnBW = OriginW + OffsetN - HalfTermW
        OriginLeadnBH = OriginH - HalfLeadH
        OriginPad1AW = OriginW - HalfCH - HalfPadY
        OriginPad1AH = OriginH - Offset1 - HalfPadX
        OriginPadnAW = OriginW + HalfCH - HalfPadY
        OriginPadnAH = OriginH + Offset1 - HalfPadX
        OriginPad1BW = OriginW - OffsetN - HalfPadX
        OriginPad1BH = OriginH + HalfCW - HalfPadY
        OriginPadnBW = OriginW + OffsetN - HalfPadX
        OriginPadnBH = OriginH - HalfCW - HalfPadY

        ' The body rectangle starts half a lead span left of and above the origin; the courtyard
        ' is centred on it by half its own size.
        OriginBodyW = OriginW - 0.5 * LeadSpanW
        OriginBodyH = OriginH - 0.5 * LeadSpanH
        OriginCYVW = OriginW - 0.5 * CYVW
        OriginCYVH = OriginH - 0.5 * CYVH

    End Sub

    Public Sub DrawObject()

        ' Nothing is drawn while the search group shows with no selection, so the previous bitmap
        ' stays.
        If GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then Exit Sub

        SetObjectOrigins()

        'Assign local flag for displaying dimensions, pin numbers and land name 
        'according to form check box values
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

        ' The previous Graphics is disposed before GetGraphicsObject swaps in a fresh bitmap for
        ' the box that EnablePreview selects.
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(grBackcolor)
        ' Scaling is applied once here, so the origins and sizes computed earlier stay in unscaled
        ' hundredths.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        ' Enabled layers not chosen as top are drawn first in this fixed order, each later one
        ' over the earlier ones.
        If (CheckBoxCompOn.Checked = True) And (Not RadioButtonCompTop.Checked = True) Then DrawCompStd()
        If (CheckBoxGoalsOn.Checked = True) And (Not RadioButtonGoalsTop.Checked = True) Then DrawGoalsStd()
        If (CheckBoxAsyOn.Checked = True) And (Not RadioButtonAsyTop.Checked = True) Then DrawAsyStd()
        If (CheckBoxSilkOn.Checked = True) And (Not RadioButtonSilkTop.Checked = True) Then DrawSilkStd()
        If (CheckBoxCYOn.Checked = True) And (Not RadioButtonCYTop.Checked = True) Then DrawCYStd()
        If (CheckBoxLandOn.Checked = True) And (Not RadioButtonLandTop.Checked = True) Then DrawCalculatedLand()

        ' The chosen top layer is drawn last so it lies over the others, and it is drawn whether
        ' or not its own On box is checked.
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

        ' The grid is drawn after every layer, including the top one.
        If (CheckBoxGridOn.Checked = True) Then DrawGrid()

        Invalidate()

    End Sub

    Public Sub PreviewGraphic()

        ' This must be set before GetGraphicsObject, which chooses the target box by this flag.
        EnablePreview = True
        If Gr IsNot Nothing Then Gr.Dispose()
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)

        ' The previous font is disposed before it is replaced, so each preview holds only one
        ' font.
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 18, FontStyle.Regular)
        Dim Siz As SizeF = Gr.MeasureString(txtPreview, TextFont)
        Dim HalfTextWidth, HalfTextHeight As Integer
        Dim HalfPreviewWidth, HalfPreviewHeight As Integer
        ' Text is centred by taking half its measured size from the box centre: a 200 by 100 box
        ' with 80 by 20 text places it at 60, 40.
        HalfTextWidth = CInt(Siz.Width / 2)
        HalfTextHeight = CInt(Siz.Height / 2)
        HalfPreviewWidth = CInt(PictureBoxPreview.Width / 2)
        HalfPreviewHeight = CInt(PictureBoxPreview.Height / 2)

        Using PreviewBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, _
                PreviewBrush, _
                HalfPreviewWidth - HalfTextWidth, _
                HalfPreviewHeight - HalfTextHeight)
        End Using
        Invalidate()

    End Sub

    Public Function GetGraphicsObject() As System.Drawing.Graphics

        'This function can be called when InputFromSearch is True but the buffer
        'is not cleared.  The following logic must create the graphics object
        'to be drawn for either the preview or viewer graphic.  This logic is based
        'on the preview flag.

        'It is VERY IMPORTANT that the bitmap selected not confict with the 
        'property of the resulting graphic (preview or viewer).  The following 
        'logic takes care of the bitmap rather than letting the code set it arbitrarily

        Dim Bp As Bitmap
        Dim OldImage As Image
        ' The new bitmap, sized to the box, replaces the image before the old image is disposed,
        ' so the box never shows a disposed image. A box with zero width or height makes the
        ' Bitmap constructor throw.
        If EnablePreview = False Then
            OldImage = PictureBoxViewer.Image
            'Put the current image in a Bitmap object.
            Bp = New Bitmap( _
                    PictureBoxViewer.Width, _
                    PictureBoxViewer.Height)
            PictureBoxViewer.Image = Bp
        Else
            OldImage = PictureBoxPreview.Image
            Bp = New Bitmap(PictureBoxPreview.Width, PictureBoxPreview.Height)
            PictureBoxPreview.Image = Bp
        End If
        If OldImage IsNot Nothing Then OldImage.Dispose()
        ' This local shadows the Gr field. The caller stores the result and disposes it before
        ' asking again, as DrawObject and PreviewGraphic do.
        Dim Gr As Graphics
        Gr = Graphics.FromImage(Bp)

        Return Gr

    End Function

    Public Sub SetUpForSearch()

        ' Turning EnablePreview on makes InitView and GetGraphicsObject work on the preview box.
        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        EnablePreview = True

    End Sub

    Public Sub SetUpForView()

        ' The mouse position resets to the viewer centre, and turning EnablePreview off points
        ' drawing back at the viewer.
        MouseX = CInt(PictureBoxViewer.Width / 2)
        MouseY = CInt(PictureBoxViewer.Height / 2)
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False

    End Sub

End Class
