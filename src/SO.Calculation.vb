' Reads package dimensions and options from the form's text boxes into DualCalc, runs its
' calculation, and shows the computed land-pattern values, names and warnings. It then prepares a
' scaled drawing of the result. Plot turns DualCalc's results into integer drawing units at 100
' per unit and sets the MaxW/MaxH extent. InitView uses that extent and the target picture box
' size to pick a fitting scale. ResetOrigin and SetObjectOrigins place the origin and each part,
' and DrawObject renders the layers onto a fresh bitmap from GetGraphicsObject. All these methods
' share form-level fields, so they must run in that order for the values each one reads to be
' current.
Option Explicit On
Imports System
Imports System.Windows.Forms
Imports System.Data.SqlClient

Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D



Partial Public Class SO
    Inherits System.Windows.Forms.Form

    Public Sub Calculate()
        ' When CalculateEnabled is False nothing is read or updated, so every output box and
        ' shared field keeps its last computed value.
        If CalculateEnabled = False Then Exit Sub
        ' With DrawSOD the pitch text box is ignored and the pitch is forced to 0.
        If DrawSOD = True Then
            DualCalc.Pitch = 0
        Else
            ' CType on text throws InvalidCastException for non-numeric input, so every box read
            ' below must hold a valid number before this method is called; conversion follows the
            ' current culture.
            DualCalc.Pitch = CType(TextBoxPitch.Text, Double)
        End If
        DualCalc.Pins = CType(TextBoxPins.Text, Integer)
        DualCalc.Lmin = CType(TextBoxLmin.Text, Double)
        DualCalc.Lmax = CType(TextBoxLmax.Text, Double)
        ' Smin and Smax start at zero and are read back after CalculateIPC, so they act as outputs
        ' of the calculation.
        DualCalc.Smin = 0.0
        DualCalc.Smax = 0.0
        DualCalc.T1min = CType(TextBoxT1min.Text, Double)
        DualCalc.T1max = CType(TextBoxT1max.Text, Double)
        DualCalc.W1min = CType(TextBoxW1min.Text, Double)
        DualCalc.W1max = CType(TextBoxW1max.Text, Double)
        ' Tab dimensions are read only when the thermal tab is checked; otherwise they are zeroed
        ' so values from an earlier tab entry cannot feed into the calculation.
        If CheckBoxTab.Checked = True Then
            DualCalc.T2min = CType(TextBoxT2min.Text, Double)
            DualCalc.T2max = CType(TextBoxT2max.Text, Double)
            DualCalc.W2min = CType(TextBoxW2min.Text, Double)
            DualCalc.W2max = CType(TextBoxW2max.Text, Double)
            DualCalc.ThermalTab = True
        Else
            DualCalc.T2min = 0.0
            DualCalc.T2max = 0.0
            DualCalc.W2min = 0.0
            DualCalc.W2max = 0.0
            DualCalc.ThermalTab = False
        End If
        DualCalc.Amax = CType(TextBoxAmax.Text, Double)
        DualCalc.Bmax = CType(TextBoxBmax.Text, Double)
        DualCalc.Hmax = CType(TextBoxHmax.Text, Double)

        If CheckBoxSettings.Checked = True Then
            DualCalc.UseMySettings = "T"
        Else
            DualCalc.UseMySettings = "F"
        End If

        DualCalc.FabTol = CType(TextBoxFabTol.Text, Double)
        DualCalc.AsyTol = CType(TextBoxAsyTol.Text, Double)
        DualCalc.ZGrnd = CType(TextBoxZGRnd.Text, Double)
        DualCalc.Xrnd = CType(TextBoxXRnd.Text, Double)
        DualCalc.MinG = CType(TextBoxMinG.Text, Double)
        DualCalc.MinGx = CType(TextBoxMinGx.Text, Double)
        DualCalc.IncludeHeight = CheckBoxHinName.Checked

        ' Indexes 0 to 2 map to fixed letters; any other index, including -1 when nothing is
        ' selected, uses usrNameSuffix.
        If ComboBoxEnvironment.SelectedIndex = 0 Then
            DualCalc.Environment = "M"
        ElseIf ComboBoxEnvironment.SelectedIndex = 1 Then
            DualCalc.Environment = "N"
        ElseIf ComboBoxEnvironment.SelectedIndex = 2 Then
            DualCalc.Environment = "L"
        Else
            DualCalc.Environment = usrNameSuffix
        End If


        If RadioButtonOval.Checked Then
            DualCalc.txtPadShape = "O"
        Else
            DualCalc.txtPadShape = "R"
        End If

        DualCalc.CYExcess = CType(TextBoxCYExcess.Text, Double)
        DualCalc.OutsideGoal = CType(TextBoxOutsideGoal.Text, Double)
        DualCalc.InsideGoal = CType(TextBoxInsideGoal.Text, Double)
        DualCalc.SideGoal = CType(TextBoxSideGoal.Text, Double)

        ' Every input above must be set before this call, and every result below is read only
        ' after it.
        DualCalc.CalculateIPC()

        txtSmin.Text = DualCalc.Smin.ToString("0.00")
        txtSmax.Text = DualCalc.Smax.ToString("0.00")

        LandName = DualCalc.LandName
        TrimInside = DualCalc.TrimInside
        TrimSide = DualCalc.TrimSide
        DrawSilk = DualCalc.DrawSilk
        DrawR1 = DualCalc.DrawR1
        DrawR2 = DualCalc.DrawR2

        ' Row Process of SOProc records the user's choices: column 2 always holds the environment
        ' index, columns 4 to 8 only when index 3 is selected, and columns 3 and 9 to 13 only when
        ' the settings box is checked; skipped columns keep their previous values.
        SOProc(Process, 2) = ComboBoxEnvironment.SelectedIndex

        If ComboBoxEnvironment.SelectedIndex = 3 Then
            SOProc(Process, 4) = CType(TextBoxOutsideGoal.Text, Double)
            SOProc(Process, 5) = CType(TextBoxInsideGoal.Text, Double)
            SOProc(Process, 6) = CType(TextBoxSideGoal.Text, Double)
            SOProc(Process, 7) = CType(TextBoxCYExcess.Text, Double)
            SOProc(Process, 8) = CType(TextBoxXRnd.Text, Double)
        End If

        ' CheckState is stored as its numeric enum value: 0 unchecked, 1 checked, 2 indeterminate.
        SOProc(Process, 1) = CheckBoxSettings.CheckState


        If CheckBoxSettings.Checked = True Then
            If RadioButtonRect.Checked = True Then
                SOProc(Process, 3) = 1
            Else
                SOProc(Process, 3) = 0
            End If
            SOProc(Process, 9) = CType(TextBoxFabTol.Text, Double)
            SOProc(Process, 10) = CType(TextBoxAsyTol.Text, Double)
            SOProc(Process, 11) = CType(TextBoxZGRnd.Text, Double)
            SOProc(Process, 12) = CType(TextBoxMinG.Text, Double)
            SOProc(Process, 13) = CType(TextBoxMinGx.Text, Double)
        End If

        ToolBarButtonPrint.Enabled = True
        ButtonCalculate.Enabled = False
        ' Pad gap and E are shown only above two pins. E rounds the pitch to the nearest 0.005
        ' through Pitch*200: pitch 0.6523 gives 130.46, rounded to 130, then 0.65; pitch 0.635
        ' gives 127, so "0.00#" shows 0.635.
        If CType(TextBoxPins.Text, Double) > 2 Then
            txtGXmin.Text = (DualCalc.Pitch - DualCalc.X1).ToString("0.00")
            txtE.Text = (Math.Round(DualCalc.Pitch * 200, 0) / 200).ToString("0.00#")
        Else
            txtE.Text = "N/A"
            txtGXmin.Text = "N/A"
        End If
        txtG1min.Text = DualCalc.G1min.ToString("0.00")
        txtZ1max.Text = DualCalc.Z1max.ToString("0.00")
        txtX1.Text = DualCalc.X1.ToString("0.00")
        txtY1.Text = DualCalc.Y1.ToString("0.00")
        ' Without a tab these three boxes are not cleared and keep whatever they showed before.
        If CheckBoxTab.Checked = True Then
            txtX2.Text = DualCalc.X2.ToString("0.00")
            txtY2.Text = DualCalc.Y2.ToString("0.00")
            txtGmin.Text = DualCalc.strGmin
        End If
        txtC1.Text = DualCalc.C1.ToString("0.00")
        txtV1.Text = DualCalc.V1.ToString("0.00")
        txtV2.Text = DualCalc.V2.ToString("0.00")
        txtOutSideGoal.Text = TextBoxOutsideGoal.Text
        txtInsideGoal.Text = TextBoxInsideGoal.Text
        txtSideGoal.Text = TextBoxSideGoal.Text
        txtOutsideMin.Text = DualCalc.OutsideMin.ToString("0.00")
        txtOutsideMax.Text = DualCalc.OutsideMax.ToString("0.00")
        txtInsideMin.Text = DualCalc.InsideMin.ToString("0.00")
        txtInsideMax.Text = DualCalc.InsideMax.ToString("0.00")
        txtSideMin.Text = DualCalc.SideMin.ToString("0.00")
        txtSideMax.Text = DualCalc.SideMax.ToString("0.00")

        ' The warning panel is hidden and txtWarning emptied each run; messages are appended below
        ' and the panel is shown once at the end only if any text was collected.
        PictureBoxWarn.Visible = False
        PanelMsgbox.Visible = False
        txtWarning = ""

        ' For parts loaded from a search, DualCalc's check returns non-empty text when it finds
        ' differences; that text is wrapped with its version and build date and added to the
        ' warnings.
        If MainForm1.InputFromSearch = True Or InputFromLocalSearch = True Then
            If DrawSOJ = True Then
                Dim strError As String = DualCalc.VerifySOJ()
                If strError <> "" Then
                    strError = Messages.MessageLandDifference(DualCalc.SWVersion, _
                     DualCalc.BuildDate, strError)
                    txtWarning = txtWarning & strError
                End If
            Else
                Dim strError As String = DualCalc.VerifySO()
                If strError <> "" Then
                    strError = Messages.MessageLandDifference(DualCalc.SWVersion, _
                     DualCalc.BuildDate, strError)
                    txtWarning = txtWarning & strError
                End If
            End If
            ' The displayed name comes from the main form's search, the local search, or the
            ' computed LandName, and the title prefix is TitleView only for a main-form search.
            If MainForm1.InputFromSearch = True Then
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

        ' This only enables the wizard button; nothing here disables it again.
        If MainForm1.InputFromSearch = False And MainForm1.OptionLibrarian = True And GroupBoxVeiwer.Visible = True Then
            ToolBarButtonWizard.Enabled = True
        End If

        ' The trimmed edge is called Toe for SOJ drawings and Heel otherwise.
        If TrimInside = True Then
            Dim warnText As String
            If DrawSOJ = True Then
                warnText = "Toe"
            Else
                warnText = "Heel"
            End If
            txtWarning = txtWarning & warnText & _
             " is being trimmed to maintain Pad to Pad clearance" & vbCrLf & vbCrLf
        End If
        If TrimSide = True Then
            txtWarning = txtWarning & "Side is being trimmed to maintain Pad to Pad clearance" & vbCrLf & vbCrLf
        End If
        ' Without a silkscreen outline the R1 and R2 boxes are blanked instead of showing
        ' dimensions.
        If DrawSilk = False Then
            txtR1.Text = ""
            txtR2.Text = ""
            txtWarning = txtWarning & "Land Pattern is too small for Silkscreen Outline" & vbCrLf & vbCrLf
        Else
            txtR1.Text = DualCalc.R1.ToString("0.00")
            txtR2.Text = DualCalc.R2.ToString("0.00")
        End If

        If txtWarning <> "" Then
            PictureBoxWarn.Visible = True
            TextBoxMessage.Text = txtWarning
            PanelMsgbox.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Every drawing quantity is DualCalc's value times 100, converted to Integer with CType, which
    ''' rounds to nearest with ties going to even.
    ''' </summary>
    Public Sub Plot()

        'Scale the calculated values by 100 for plotting
        drawPitch = CType((100 * DualCalc.Pitch), Single)
        ' Math.Round uses banker's rounding here, so even pin counts stay and odd ones drop: 8
        ' gives 7.5 then 8, 7 gives 6.5 then 6.
        PinCount = Math.Round(DualCalc.Pins - 0.5, 0)
        TabLeadW = CType((100 * (DualCalc.T1nom)), Integer)
        TabLeadH = CType((100 * (DualCalc.T2nom)), Integer)
        LeadSpan = CType((100 * (DualCalc.Lnom)), Integer)
        TermW = CType((100 * (DualCalc.W1nom)), Integer)
        TermT = CType((100 * (DualCalc.T1nom)), Integer)
        TabLeadW = CType((100 * (DualCalc.W2nom)), Integer)
        TabLeadH = CType((100 * (DualCalc.T2nom)), Integer)
        BodyZ = CType((100 * (DualCalc.Hmax)), Integer)
        BodyA = CType((100 * (DualCalc.Amax)), Integer)
        BodyB = CType((100 * (DualCalc.Bmax)), Integer)
        PadX = CType((100 * (DualCalc.X1)), Integer)
        PadY = CType((100 * (DualCalc.Y1)), Integer)
        TabPadW = CType((100 * (DualCalc.X2)), Integer)
        TabPadH = CType((100 * (DualCalc.Y2)), Integer)
        PadC = CType((100 * (DualCalc.C1)), Integer)
        CYV1 = CType((100 * (DualCalc.V1)), Integer)
        CYV2 = CType((100 * (DualCalc.V2)), Integer)
        SilkR1 = CType((100 * (DualCalc.R1)), Integer)
        SilkR2 = CType((100 * (DualCalc.R2)), Integer)

        ' The home position starts with no horizontal offset and a 300-unit vertical offset, which
        ' ResetOrigin adds to the origin.
        OffsetWHome = 0
        OffsetHHome = 300

        ' MaxH and MaxW are the drawing extent InitView fits to the window; a lead span of 600
        ' gives MaxW 1400.
        MaxH = BodyZ + BodyB + 900

        MaxW = 400 + LeadSpan + 400

        ' Pins per side; PinCount is even after the rounding above, so the halving is exact.
        PinCount2 = CType((PinCount / 2), Integer)

        'Set up for the component in the home position
        HalfL = CType((LeadSpan / 2), Integer)
        HalfBodyA = CType((BodyA / 2), Integer)
        BodyZ3 = CType((BodyZ / 3), Integer)
        LeadL = ((LeadSpan - BodyA) / 2)
        HalfTabLeadW = CType((TabLeadW / 2), Integer)
        HalfTabLeadH = CType((TabLeadH / 2), Integer)
        HalfPadX = CType((PadX / 2), Integer)
        HalfPadY = CType((PadY / 2), Integer)
        HalfTabPadW = CType((TabPadW / 2), Integer)
        HalfTabPadH = CType((TabPadH / 2), Integer)
        HalfC = CType((PadC / 2), Integer)
        HalfSilkR2 = CType((SilkR2 / 2), Integer)
        HalfSilkR1 = CType((SilkR1 / 2), Integer)
        HalfTermW = CType((TermW / 2), Integer)
        HalfTermT = CType((TermT / 2), Integer)
        HalfBodyZ = CType((BodyZ / 2), Integer)
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome

    End Sub
    ''' <summary>
    ''' MaxW and MaxH come from Plot, so Plot must run first. EnablePreview decides which picture
    ''' box size is fitted.
    ''' </summary>
    Public Sub InitView()
        'Find the min scale factor
        If EnablePreview = False Then
            WindowW = PictureBoxViewer.Width
            WindowH = PictureBoxViewer.Height
        Else
            WindowW = PictureBoxPreview.Width
            WindowH = PictureBoxPreview.Height
        End If
        ' The smaller ratio is kept so the whole extent fits both ways: a 700 by 600 box with MaxW
        ' 1400 and MaxH 1000 gives 0.5 and 0.6, so the scale is 0.5.
        Dim scaleW As Single = CType((WindowW / MaxW), Single)
        Dim scaleH As Single = CType((WindowH / MaxH), Single)

        If scaleW < scaleH Then
            DrawScaleInit = scaleW
        Else
            DrawScaleInit = scaleH
        End If

        'Set the view scale to the initial value scale
        DrawScale = DrawScaleInit

    End Sub
    Public Sub ResetOrigin()
        'Put a limit on the scale change

        If DrawScale < 0.01 Then
            DrawScale = 0.01
        ElseIf DrawScale > 10 Then
            DrawScale = 10
        End If

        ' The origin is kept in unscaled units: half the window divided by the scale lands at the
        ' window centre after ScaleTransform. With EntryOK the vertical term reduces to minus
        ' MaxH/2 plus BodyB/2, so MaxH 1000 and BodyB 300 shift it up 350.
        If EntryOK = False Then
            'Display origin at center of the pictureBox
            OriginW = CType(((0.5) * WindowW / DrawScale) + OffsetW, Integer)
            OriginH = CType(((0.5) * WindowH / DrawScale) + OffsetH, Integer)
        Else
            OriginW = CType(((0.5) * WindowW / DrawScale) + OffsetW, Integer)
            Dim scaleFactor As Double = (BodyB / 2) / MaxH
            OriginH = CType(((0.5) * WindowH / DrawScale) - (MaxH / 2) + (MaxH * scaleFactor) + OffsetH, Integer)
        End If

    End Sub
    Public Sub PreviewGraphic()
        ' EnablePreview must be set before GetGraphicsObject so the bitmap is made at the preview
        ' box size.
        EnablePreview = True
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        ' The previous font is disposed before it is replaced so its GDI handle is released.
        If TextFont IsNot Nothing Then TextFont.Dispose()
        TextFont = New Font("System", 18, FontStyle.Regular)
        ' The text is centred by subtracting half its measured size from the centre of the preview
        ' box.
        Dim textSize As SizeF = Gr.MeasureString(txtPreview, TextFont)
        Dim FontW As Integer = CType(textSize.Width / 2, Integer)
        Dim FontH As Integer = CType(textSize.Height / 2, Integer)
        Dim CenterW As Integer = CType(PictureBoxPreview.Width / 2, Integer)
        Dim CenterH As Integer = CType(PictureBoxPreview.Height / 2, Integer)
        Using textBrush As New SolidBrush(Color.LightGray)
            Gr.DrawString(txtPreview, TextFont, textBrush, _
                          CenterW - FontW, CenterH - FontH)
        End Using
        ' The bitmap is already attached to PictureBoxPreview, so invalidating the form gets the
        ' new text repainted.
        Me.Invalidate()
    End Sub
    Public Sub SetUpForSearch()
        GroupBoxVeiwer.Visible = False
        GroupBoxSearch.Visible = True
        PictureBoxPreview.Visible = True
        ' EnablePreview makes InitView and GetGraphicsObject target the preview box; SetUpForView
        ' clears it to target the viewer.
        EnablePreview = True
    End Sub
    Public Sub SetUpForView()
        'Set the cursor to the center of the PictureBox
        MouseX = CType(PictureBoxViewer.Width / 2, Integer)
        MouseY = CType(PictureBoxViewer.Height / 2, Integer)
        GroupBoxVeiwer.Visible = True
        GroupBoxSearch.Visible = False
        PictureBoxPreview.Visible = False
        EnablePreview = False
    End Sub
    Public Sub SetObjectOrigins()
        'Set the origins for all of the obj components

        'Find the half span and use it in calculations
        'for the origins with + or - half span added to center W
        Dim HalfSpan As Integer
        ' Half the distance between the first and last pin centres on one side: 8 pins at
        ' drawPitch 127 give PinCount2 4, then 3 times 127 over 2 is 190.5, which rounds to 190.
        HalfSpan = CType(((PinCount2 - 1) * drawPitch / 2), Integer)

        ' Subtracting half widths turns centre positions into top-left corners; lead 1 sits
        ' top-left and lead n bottom-right of the origin.
        OriginLead1W = OriginW - HalfL
        OriginLead1H = OriginH - HalfSpan - HalfTermW
        OriginLeadnW = OriginW + HalfL - TermT
        OriginLeadnH = OriginH + HalfSpan - HalfTermW

        ' Pads use PadY across and PadX down, so a pad's X and Y are swapped on screen, and
        ' opposite pads are centred at plus and minus half of C.
        OriginPad1W = OriginW - HalfC - HalfPadY
        OriginPad1H = OriginH - HalfSpan - HalfPadX
        OriginPadnW = OriginW + HalfC - HalfPadY
        ' For SOD the right-hand pad is centred vertically on the origin instead of at the last
        ' pin position.
        If DrawSOD = True Then
            OriginPadnH = OriginH - HalfPadX
        Else
            OriginPadnH = OriginH + HalfSpan - HalfPadX
        End If

        ' Body and courtyard rectangles are centred on the origin.
        OriginBodyH = CType(OriginH - (BodyB / 2), Integer)
        OriginBodyW = CType(OriginW - (BodyA / 2), Integer)
        OriginCYVH = CType(OriginH - (CYV2 / 2), Integer)
        OriginCYVW = CType(OriginW - (CYV1 / 2), Integer)
    End Sub

    Public Sub DrawObject()
        ' Nothing is drawn while the search panel shows its placeholder text.
        If GroupBoxSearch.Visible = True And txtPreview = "Nothing Selected" Then Exit Sub

        'Reset all the start variables
        SetObjectOrigins()

        If CheckBoxDimensOn.Checked = True Then DrawDimens = True Else DrawDimens = False
        If CheckBoxPinNoOn.Checked = True Then DrawPinNumbers = True Else DrawPinNumbers = False

        'Move the colors to allow temporary change if the top feature selected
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

        'Start the drawing
        Gr = GetGraphicsObject()
        Gr.Clear(Color.Black)
        Gr.ScaleTransform(DrawScale, DrawScale)

        'Draw the drawing in reverse order so the items selected to
        'draw last can overlay the others.
        If CheckBoxCompOn.Checked = True And RadioButtonCompTop.Checked = False Then
            DrawCompStd()
        End If
        If CheckBoxGoalsOn.Checked = True And RadioButtonGoalsTop.Checked = False Then
            DrawGoals()
        End If
        If CheckBoxAsyOn.Checked = True And RadioButtonAsyTop.Checked = False Then
            DrawAsy()
        End If
        If CheckBoxSilkOn.Checked = True And RadioButtonSilkTop.Checked = False Then
            DrawSilkScreen()
        End If
        If CheckBoxCYOn.Checked = True And RadioButtonCYTop.Checked = False Then
            DrawCY()
        End If
        If CheckBoxLandOn.Checked = True And RadioButtonLandTop.Checked = False Then
            DrawCalculatedLand()
        End If

        ' All top flags are cleared first so at most one is True during the second pass.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        If RadioButtonCompTop.Checked = True Then
            ComponentIsTop = True
            DrawCompStd()
        Else
            If RadioButtonGoalsTop.Checked = True Then
                GoalIsTop = True
                DrawGoals()
            Else
                If RadioButtonAsyTop.Checked = True Then
                    AssemblyIsTop = True
                    DrawAsy()
                Else
                    If RadioButtonSilkTop.Checked = True Then
                        SilkIsTop = True
                        DrawSilkScreen()
                    Else
                        If RadioButtonCYTop.Checked = True Then
                            CourtyardIsTop = True
                            DrawCY()
                        Else
                            If RadioButtonLandTop.Checked = True Then
                                LandIsTop = True
                                DrawCalculatedLand()
                            End If
                        End If
                    End If
                End If
            End If
        End If


        ' The grid is drawn after all layers, so it overlays them.
        If CheckBoxGridOn.Checked = True Then
            DrawGrid()
        End If
        Me.Invalidate()

    End Sub
    Public Function GetGraphicsObject() As Graphics

        'Set the drawing images
        Dim bmp1 As Bitmap
        Dim oldImage As Image
        ' The previous Graphics is disposed here, so callers must store the returned object in Gr
        ' for it to be released on the next call.
        If Gr IsNot Nothing Then Gr.Dispose()
        If EnablePreview = False Then
            oldImage = PictureBoxViewer.Image
            bmp1 = CType(New Bitmap(PictureBoxViewer.Width, _
             PictureBoxViewer.Height), Bitmap)
            PictureBoxViewer.Image = bmp1
        Else
            oldImage = PictureBoxPreview.Image
            bmp1 = CType(New Bitmap(PictureBoxPreview.Width, _
             PictureBoxPreview.Height), Bitmap)
            PictureBoxPreview.Image = bmp1
        End If
        ' The old image is disposed only after the new bitmap is assigned, so the picture box
        ' never holds a disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        Return Graphics.FromImage(bmp1)
    End Function

End Class
