' Checks a stored LCC component record against the dimensions entered on the form, and prints a
' two-page datasheet of the form's values with drawings beside them. CompareLCC decrypts a
' semicolon-separated record and checks it field by field. It sets Found only when every checked
' field agrees, and sets FatalError if the record cannot be parsed. The PrintPage handler runs
' once per page and uses PageNumber to choose the page; each page draws text blocks on the left
' and a bitmap made by PrintPage1 or PrintPage2 on the right. Those routines stack three drawings
' in one tall bitmap by moving OffsetH and calling ResetPrintOrigin, and PrintPage2 reuses the
' window size and scale that PrintPage1 sets, so page one must render first.
Partial Public Class LCC
    Inherits System.Windows.Forms.Form

#Region "Properties"

    Public Delegate Sub LCCParseFailEventHandler()
    Public Delegate Sub LCCWebEventHandler()
    Public Delegate Sub OpenLCCPrefEventHandler()
    Public Delegate Sub OpenLCCWizardEventHandler()


#End Region

#Region "Compare Database and Form"

    ''' <summary>
    ''' Fields are checked by position, and the first mismatch returns at once, leaving Found as it
    ''' was; Found becomes True only after every field passes.
    ''' </summary>
    Public Sub CompareLCC()

        On Error GoTo Err_Routine
       ' Check all entries against database
        Dim intCounter As Integer = 0
        ' The decrypted text replaces strComponent, so after this call the field holds plain text,
        ' and the error message below shows the decrypted record.
        strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)
        ' An empty result means there is nothing to compare, so the routine returns without
        ' setting Found.
        If strComponent = "" Then
            Exit Sub
        End If
        ' The counter turns each field into a 1-based index that picks its check; an empty field
        ' at a numeric position makes CDbl or CInt raise, which jumps to Err_Routine.
        For Each strFld As String In strComponent.Split(";")
            intCounter += 1
            Dim strDBvalue As String = strFld.ToString
            Select Case intCounter
                Case 1  ' Package
                    ' Any other package name ends the comparison with no match.
                    If strDBvalue <> "LCC" Then
                        Exit Sub
                    End If
                Case 2  ' Environment
                Case 3  ' Pin 1 position
                    If RadioButtonPin1Top.Checked = True Then

                    ElseIf RadioButtonPin1Side.Checked = True Then

                    End If
                Case 4  ' Pitch
                    If intCounter = 4 And IsNumeric(TextBoxPitch.Text) Then
                        Dim testlimit1 As Double
                        Dim testlimit2 As Double
                        ' The stored value is converted with ConvFactor_u2mm and widened by
                        ' MatchTol on each side; for example, a converted pitch of 1.27 with a
                        ' tolerance of 0.01 accepts form values from 1.26 to 1.28 inclusive.
                        testlimit2 = MainForm1.ConvFactor_u2mm * CDbl(strDBvalue) - MatchTol
                        testlimit1 = MainForm1.ConvFactor_u2mm * CDbl(strDBvalue) + MatchTol
                        If CDbl(TextBoxPitch.Text) > testlimit1 Or CDbl(TextBoxPitch.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If

                Case 5  ' Pins Total L1
                    If intCounter = 5 And IsNumeric(TextBoxPinsL1.Text) Then
                        ' Pin counts must match exactly as integers; a blank or non-numeric text
                        ' box skips the check rather than failing it.
                        If CInt(TextBoxPinsL1.Text) <> CInt(strDBvalue) Then
                            Exit Sub
                        End If
                    End If
                Case 6  ' Pins Total L2
                    If intCounter = 6 And IsNumeric(TextBoxPinsL2.Text) Then
                        If CInt(TextBoxPinsL2.Text) <> CInt(strDBvalue) Then
                            Exit Sub
                        End If
                    End If
                Case 7  ' Pins Total
                    If intCounter = 7 And IsNumeric(TextBoxPinsTotal.Text) Then
                        If CInt(TextBoxPinsTotal.Text) <> CInt(strDBvalue) Then
                            Exit Sub
                        End If
                    End If
                Case Is > 7
                    Dim testlimit1 As Double
                    Dim testlimit2 As Double
                    ' Both limits are computed for every field past seven, before the index tests,
                    ' so a non-numeric stored value there raises an error even where no text box
                    ' is checked.
                    testlimit2 = MainForm1.ConvFactor_u2mm * CDbl(strDBvalue) - MatchTol
                    testlimit1 = MainForm1.ConvFactor_u2mm * CDbl(strDBvalue) + MatchTol
                    ' Fields 8 to 16 map in order to L1min, L1max, L2min, L2max, T1min, T1max,
                    ' W1min, W1max and Hmax, each checked against the same tolerance window.
                    If intCounter = 8 And IsNumeric(TextBoxL1min.Text) Then
                        If CDbl(TextBoxL1min.Text) > testlimit1 Or CDbl(TextBoxL1min.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
                    If intCounter = 9 And IsNumeric(TextBoxL1max.Text) Then
                        If CDbl(TextBoxL1max.Text) > testlimit1 Or CDbl(TextBoxL1max.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
                    If intCounter = 10 And IsNumeric(TextBoxL2min.Text) Then
                        If CDbl(TextBoxL2min.Text) > testlimit1 Or CDbl(TextBoxL2min.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
                    If intCounter = 11 And IsNumeric(TextBoxL2max.Text) Then
                        If CDbl(TextBoxL2max.Text) > testlimit1 Or CDbl(TextBoxL2max.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If

                    If intCounter = 12 And IsNumeric(TextBoxT1min.Text) Then
                        If CDbl(TextBoxT1min.Text) > testlimit1 Or CDbl(TextBoxT1min.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
                    If intCounter = 13 And IsNumeric(TextBoxT1max.Text) Then
                        If CDbl(TextBoxT1max.Text) > testlimit1 Or CDbl(TextBoxT1max.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
                    If intCounter = 14 And IsNumeric(TextBoxW1min.Text) Then
                        If CDbl(TextBoxW1min.Text) > testlimit1 Or CDbl(TextBoxW1min.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
                    If intCounter = 15 And IsNumeric(TextBoxW1max.Text) Then
                        If CDbl(TextBoxW1max.Text) > testlimit1 Or CDbl(TextBoxW1max.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
                    If intCounter = 16 And IsNumeric(TextBoxHmax.Text) Then
                        If CDbl(TextBoxHmax.Text) > testlimit1 Or CDbl(TextBoxHmax.Text) < testlimit2 Then
                            Exit Sub
                        End If
                    End If
            End Select
        Next
        ' Reached only when no field caused an early return, including records with fewer than 16
        ' fields.
        Found = True
        Exit Sub

Err_Routine:
        ' Any conversion or decryption error ends here: the record is reported, the library
        ' selection returns to its first entry, and FatalError is raised for callers.
        ModuleMessages.Messages.MessageErrDataStream(strComponent)
        ComboBoxLibrary.SelectedIndex = 0
        FatalError = True

        On Error Resume Next
    End Sub

#End Region

#Region "Print"
    ''' <summary>
    ''' Called by the print system once per page; the handler draws page one or page two and sets
    ''' HasMorePages to ask for the next call or end the job.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Dim pagesize As Printing.PaperSize = PrintDocument1.DefaultPageSettings.PaperSize
            Dim PgW As Integer = pagesize.Width()
            Dim PgH As Integer = pagesize.Height()
            pagesize = Nothing
            Dim pgmargins As Printing.Margins = PrintDocument1.DefaultPageSettings.Margins
            Dim pgLeftMargin As Integer = pgmargins.Left
            Dim pgtopmargin As Integer = pgmargins.Top
            Dim pgRightMargin As Integer = pgmargins.Right
            Dim pgBottommargin As Integer = pgmargins.Bottom
            pgmargins = Nothing

            ' The drawing starts 24 hundredths of an inch below the top margin, level with the two
            ' header lines.
            Dim pageStartY As Integer = pgtopmargin + 24
            ' Page height is PgH in hundredths of an inch. On letter paper with margins of 100 each,
            ' the image is 876 high, from pageStartY down to the bottom margin.
            Dim ImageHeight As Integer = PgH - pgtopmargin - pgBottommargin - 24
            ' At 450 hundredths from the page edge, the image sits to the right of the text
            ' column.
            Dim imagestartX As Integer = 450

            Dim font10 As New Font("Times New Roman", 10)
            ' A fixed-width font keeps the underscore leaders the same length, so the values line
            ' up in a column.
            Dim fontC As New Font("Courier New", 10)
            Dim fontCHMS As New Font("Times New Roman", 10, FontStyle.Underline)
            Dim PrintText As String
            Dim PrintPoint As Integer
            Dim PrintSubHead As String
            Dim PrintTitle As String
            Dim PrintFooter1 As String
            Dim PrintFooter2 As String

            PrintPoint = pgLeftMargin
            Dim YPos As Integer = pgtopmargin
            PrintSubHead = "(Dimensions are in millimeters)"
            PrintFooter1 = "PrivaRio, Inc.  -  "
            PrintFooter2 = "www.PrivaRio.com"

            ' PageNumber counts calls across the job, so it has to be zero when printing begins or
            ' page one is never drawn.
            PageNumber = PageNumber + 1
            If PageNumber = 1 Then 'output 1st page
                ' print Named component information
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (" & "1 of 2" & ")" & vbCrLf & PrintSubHead, font10, Brushes.Black, pgLeftMargin, pgtopmargin)
                ' The footer sits just above the bottom margin, one font height up.
                YPos = PgH - pgBottommargin - fontCHMS.Height
                e.Graphics.DrawString(PrintFooter1, font10, Brushes.Black, pgLeftMargin, YPos)
                ' The underlined second footer part is offset 128 hundredths to the right of the
                ' first.
                e.Graphics.DrawString(PrintFooter2, fontCHMS, Brushes.Black, pgLeftMargin + 128, YPos)

                PrintSubHead = "Component" & vbCrLf & vbCrLf
                PrintText = PrintSubHead
                PrintText = PrintText & "Pitch______________" & TextBoxPitch.Text & vbCrLf
                PrintText = PrintText & "Pins Side 1________" & TextBoxPinsL1.Text & vbCrLf
                PrintText = PrintText & "Pins Side 2________" & TextBoxPinsL2.Text & vbCrLf
                PrintText = PrintText & "Total Pins_________" & txtPinsTotal.Text & vbCrLf
                PrintText = PrintText & "L1min______________" & TextBoxL1min.Text & vbCrLf
                PrintText = PrintText & "L1max______________" & TextBoxL1max.Text & vbCrLf
                PrintText = PrintText & "L2min______________" & TextBoxL2min.Text & vbCrLf
                PrintText = PrintText & "L2max______________" & TextBoxL2max.Text & vbCrLf
                PrintText = PrintText & "S1min*_____________" & txtS1min.Text & vbCrLf
                PrintText = PrintText & "S1max*_____________" & txtS1max.Text & vbCrLf
                PrintText = PrintText & "S2min*_____________" & txtS2min.Text & vbCrLf
                PrintText = PrintText & "S2max*_____________" & txtS2max.Text & vbCrLf
                PrintText = PrintText & "T1min______________" & TextBoxT1min.Text & vbCrLf
                PrintText = PrintText & "T1max______________" & TextBoxT1max.Text & vbCrLf
                PrintText = PrintText & "W1min______________" & TextBoxW1min.Text & vbCrLf
                PrintText = PrintText & "W1max______________" & TextBoxW1max.Text & vbCrLf
                PrintText = PrintText & "Hmax_______________" & TextBoxHmax.Text & vbCrLf & "*Calculated value"

                ' Each page places its three text blocks at top margin plus 72, 456 and 792,
                ' matching the three stacked drawings in the image.
                YPos = pgtopmargin + 72
                e.Graphics.DrawString(PrintText, fontC, Brushes.Black, PrintPoint, YPos)

                PrintSubHead = "Solder Joint Goals" & vbCrLf
                PrintText = PrintSubHead & "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                PrintText = PrintText & "Toe Goal___________" & txtOutSideGoal.Text & vbCrLf
                PrintText = PrintText & "Toe min.___________" & txtToeMin.Text & vbCrLf
                PrintText = PrintText & "Toe max.___________" & txtToeMax.Text & vbCrLf
                PrintText = PrintText & "Heel Goal__________" & txtInsideGoal.Text & vbCrLf
                PrintText = PrintText & "Heel Min.__________" & txtHeelMin.Text & vbCrLf
                PrintText = PrintText & "Heel max.__________" & txtHeelMax.Text & vbCrLf
                PrintText = PrintText & "Side Goal__________" & txtSideGoal.Text & vbCrLf
                PrintText = PrintText & "Side Min.__________" & txtSideMin.Text & vbCrLf
                PrintText = PrintText & "Side max.__________" & txtSideMax.Text & vbCrLf
                PrintText = PrintText & "G1 Min.____________" & txtG1min.Text & vbCrLf
                PrintText = PrintText & "Z1 Max.____________" & txtZ1max.Text & vbCrLf
                PrintText = PrintText & "G2 Min.____________" & txtG2min.Text & vbCrLf
                PrintText = PrintText & "Z2 Max.____________" & txtZ2max.Text & vbCrLf
                PrintText = PrintText & "GX Min.____________" & txtGXmin.Text & vbCrLf
                PrintText = PrintText & "GY Min.____________" & txtGYmin.Text & vbCrLf

                YPos = pgtopmargin + 456
                e.Graphics.DrawString(PrintText, fontC, Brushes.Black, PrintPoint, YPos)

                PrintSubHead = "Land Pattern" & vbCrLf & vbCrLf
                PrintText = PrintSubHead
                PrintText = PrintText & "Pitch E____________" & txtE.Text & vbCrLf
                PrintText = PrintText & "C1_________________" & txtC1.Text & vbCrLf
                PrintText = PrintText & "C2_________________" & txtC2.Text & vbCrLf
                PrintText = PrintText & "Pad X______________" & txtX1.Text & vbCrLf
                PrintText = PrintText & "Pad Y______________" & txtY1.Text & vbCrLf

                YPos = pgtopmargin + 792
                e.Graphics.DrawString(PrintText, fontC, Brushes.Black, PrintPoint, YPos)


                'print image
                PrintPage1()
                ' The bitmap is 600 x 1950. With ImageHeight 876 the ratio is about 0.45, giving a
                ' width of about 270, so the aspect ratio is kept.
                Dim ratio As Double = ImageHeight / GrPrint.Height
                ' Assigning the Double product to an Integer rounds the width to the nearest whole
                ' unit.
                Dim ImageWidth As Integer = ratio * GrPrint.Width


                ' Although named as a source, this rectangle is the destination; DrawImage scales
                ' the whole bitmap into it.
                Dim srcRect As Rectangle = New Rectangle(imagestartX, pageStartY, ImageWidth, ImageHeight)
                Dim destRect As Rectangle = srcRect
                e.Graphics.DrawImage(GrPrint, destRect)

                ' True makes the print system call this handler again, which then takes the
                ' page-two branch.
                e.HasMorePages = True
            Else 'output last page
                ' PrintSubHead still holds the units note here, because the locals are set again
                ' on each call.
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (" & "2 of 2" & ")" & vbCrLf & PrintSubHead, font10, Brushes.Black, pgLeftMargin, pgtopmargin)
                YPos = PgH - pgBottommargin - fontCHMS.Height
                e.Graphics.DrawString(PrintFooter1, font10, Brushes.Black, pgLeftMargin, YPos)
                e.Graphics.DrawString(PrintFooter2, fontCHMS, Brushes.Black, pgLeftMargin + 128, YPos)

                PrintSubHead = "Silk Screen" & vbCrLf & vbCrLf
                PrintText = PrintSubHead
                PrintText = PrintText & "R1_________________" & txtR1.Text & vbCrLf
                PrintText = PrintText & "R2_________________" & txtR2.Text
                YPos = pgtopmargin + 72
                e.Graphics.DrawString(PrintText, fontC, Brushes.Black, PrintPoint, YPos)
                PrintSubHead = "Courtyard" & vbCrLf & vbCrLf
                PrintText = PrintSubHead
                PrintText = PrintText & "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                PrintText = PrintText & "V1_________________" & txtV1.Text & vbCrLf
                PrintText = PrintText & "V2_________________" & txtV2.Text

                YPos = pgtopmargin + 456
                e.Graphics.DrawString(PrintText, fontC, Brushes.Black, PrintPoint, YPos)

                PrintSubHead = "Assembly" & vbCrLf & vbCrLf
                PrintText = PrintSubHead
                PrintText = PrintText & "L1max______________" & TextBoxL1max.Text & vbCrLf
                PrintText = PrintText & "L2max______________" & TextBoxL2max.Text

                YPos = pgtopmargin + 792
                e.Graphics.DrawString(PrintText, fontC, Brushes.Black, PrintPoint, YPos)


                'print image
                PrintPage2()
                ' The bitmap from PrintPage2 has the same size as page one's, since WindowW and
                ' WindowH are not changed in between, so both images are scaled alike.
                Dim ratio As Double = ImageHeight / GrPrint.Height
                Dim ImageWidth As Integer = ratio * GrPrint.Width


                Dim srcRect As Rectangle = New Rectangle(imagestartX, pageStartY, ImageWidth, ImageHeight)
                Dim destRect As Rectangle = srcRect
                e.Graphics.DrawImage(GrPrint, destRect)
                ' False ends the print job after this page.
                e.HasMorePages = False

            End If
            font10.Dispose()
            fontC.Dispose()
            fontCHMS.Dispose()
        Catch ex As Exception
            ' Any drawing failure shows one message; if it happens before HasMorePages is set, the
            ' event returns with it unset and the job ends after this page.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Renders three drawings into the print bitmap, from top to bottom: component outline,
    ''' calculated land with goals, and land with pin numbers.
    ''' </summary>
    Public Sub PrintPage1()
        WindowW = 600
        WindowH = 600
        Dim testScale As Single
        Dim testScale2 As Single
        ' The smaller of the two ratios is used so that the whole MaxW by MaxH extent fits the 600
        ' by 600 window; for example, with MaxW 20 and MaxH 30 the ratios are 30 and 20, and 20 is
        ' chosen.
        testScale = WindowW / MaxW
        testScale2 = WindowH / MaxH
        If testScale < testScale2 Then
            DrawScaleInit = testScale
        Else
            DrawScaleInit = testScale2
        End If
        DrawScale = DrawScaleInit
        'Reset Backcolor
        grBackcolor = ptrBackcolor

        ' The new Graphics draws on a fresh bitmap, replacing any earlier one.
        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)
        ' After this transform, drawing units are multiplied by DrawScale, so offsets below are
        ' divided by DrawScale to move a set number of bitmap pixels.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Both offsets return home so that the first drawing starts at the top of the bitmap.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()

        ' Draw LCC Outline drawing
        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawCompStd()
        ' Moves the next drawing down 1.2 times WindowH, which is 720 bitmap pixels at a window
        ' height of 600.
        OffsetH += 1.2 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()

        ' Draw Computed Land
        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor

        DrawCalculatedLand()
        DrawGoalsStd()

        ' Moves down a further 600 pixels, so the three drawings begin at 0, 720 and 1320 and the
        ' last ends within the 1950-pixel height.
        OffsetH += 1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        LandIsTop = True

        DrawPinNumbers = True
        DrawCalculatedLand()
        ' Only the Graphics is disposed; the bitmap in GrPrint stays for the print handler to
        ' draw.
        Gr.Dispose()

    End Sub

    ''' <summary>
    ''' Depends on WindowW, WindowH, DrawScale and OffsetW as left by PrintPage1, and stacks land
    ''' with silk screen, land with courtyard, then the assembly drawing.
    ''' </summary>
    Public Sub PrintPage2()

        'Reset Backcolor
        grBackcolor = ptrBackcolor

        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Only the vertical offset returns home; the horizontal offset keeps the value PrintPage1
        ' left.
        OffsetH = OffsetHHome

        ResetPrintOrigin()
        SetObjectOrigins()

        ' Draw LCC land pattern
        DrawCalculatedLand()

        ' Draw Silk screen
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd()
        ' Each step moves down 1.1 times WindowH, 660 pixels at a height of 600, so the drawings
        ' begin at 0, 660 and 1320.
        OffsetH += 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()

        ' Draw courtyard
        grCourtyard = ptrPrimaryForecolor

        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCYStd()

        OffsetH += 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()

        ' Draw assembly drawing
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsyStd()

        ' Requests a repaint of the form on screen; the print bitmap itself is already complete.
        Invalidate()
        Gr.Dispose()

    End Sub

    ''' <summary>
    ''' Recomputes the drawing origin from the current offsets and restores every flag and colour to
    ''' its default, so each caller sets its own flags and colours after calling this.
    ''' </summary>
    Public Sub ResetPrintOrigin()
        Dim ratioW As Double = (LeadSpanW / 2) / MaxW
        ' The ratio cancels out, giving half the window in drawing units plus half of (MaxW minus
        ' LeadSpanW) plus OffsetW; for example, WindowW 600, DrawScale 20, MaxW 30 and LeadSpanW
        ' 20 give 15 + 5 = 20 before the offset.
        OriginW = 0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * ratioW + OffsetW

        Dim ratioH As Double = (LeadSpanH / 2) / MaxH
        ' The vertical origin uses the opposite sign: half the window minus half of (MaxH minus
        ' LeadSpanH) plus OffsetH.
        OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * ratioH + OffsetH


        ' All top-layer flags are cleared so that only the layer the caller marks afterwards is
        ' drawn as the top one.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        DrawDimens = True
        DrawPinNumbers = False

        'Reset defaults
        grComponentLine = ptrSecondaryForecolor
        ' Defaults put the secondary colour on most layers and the primary colour on terminals,
        ' text and grid; callers raise one layer to the primary colour as needed.
        grComponentTerminal = ptrPrimaryForecolor

        grSilk = ptrSecondaryForecolor
        grDot = ptrSecondaryForecolor
        grGoal = ptrSecondaryForecolor
        grAssembly = ptrSecondaryForecolor
        grCourtyard = ptrSecondaryForecolor
        grLand = ptrSecondaryForecolor
        grText = ptrPrimaryForecolor
        grGrid = ptrPrimaryForecolor


    End Sub

    ''' <summary>
    ''' Makes a new print bitmap sized from the window and returns a Graphics on it; the caller owns
    ''' and disposes that Graphics.
    ''' </summary>
    Public Function GetPrintGraphicsObject() As Graphics
        Dim PainterPrintW As Integer
        Dim PainterPrintH As Integer

        PainterPrintW = 1 * WindowW
        ' The height is 3.25 window heights, enough for three stacked drawings: 1950 pixels when
        ' WindowH is 600.
        PainterPrintH = 3.25 * WindowH

        ' The earlier bitmap is disposed before it is replaced, so repeated printing does not keep
        ' old bitmaps alive.
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(PainterPrintW, PainterPrintH)

        GetPrintGraphicsObject = Graphics.FromImage(GrPrint)

    End Function


#End Region

End Class
