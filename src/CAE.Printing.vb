' Prints a two-page datasheet for a two-pin land pattern, with a table of values down the left of
' each page and a scaled drawing on the right. The PrintPage handler counts pages in PageNumber
' and draws the text for page 1 or page 2. It then calls PrintPage1 or PrintPage2 to render three
' drawings stacked vertically into the shared bitmap GrPrint, which GetPrintGraphicsObject
' allocates. Before each drawing, ResetPrintOrigin recentres the origin at the current offset and
' puts every layer back to non-top and secondary colour, so each caller sets its top-layer flag
' and primary colours after that call. PrintPage2 reuses the scale and window size that PrintPage1
' set.
Partial Public Class CAE
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

    'Print globals

    Public Delegate Sub CAEParseFailEventHandler()
    Public Delegate Sub CAEWebEventHandler()
    Public Delegate Sub OpenCAEPrefEventHandler()
    Public Delegate Sub OpenCAEWizardEventHandler()

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            ' Get intersting sides of page
            Dim ps As System.Drawing.Printing.PaperSize = PrintDocument1.DefaultPageSettings.PaperSize
            ' PaperSize and Margins are in hundredths of an inch, the same unit a printer Graphics
            ' draws in by default, so these values are used directly as coordinates.
            Dim Width As Integer = ps.Width
            Dim Height As Integer = ps.Height
            ps = Nothing
            Dim m As System.Drawing.Printing.Margins = PrintDocument1.DefaultPageSettings.Margins
            Dim Left As Integer = m.Left
            Dim Top As Integer = m.Top
            Dim Right As Integer = m.Right
            Dim Bottom As Integer = m.Bottom
            m = Nothing

            ' Set Area for print
            Dim grPrintTop As Integer = Top + 24
            ' This is the height from grPrintTop down to the bottom margin in hundredths of an inch,
            ' used as the graphic's height. On an 11-inch page with margins of 100 each it is 876.
            Dim grPrintLeft As Integer = Height - Top - Bottom - 24
            ' This is the x position of the graphic's rectangle: 450 hundredths of an inch from
            ' the page edge, to the right of the text tables.
            Dim grPrintRight As Integer = 450

            ' Setup fonts for datasheet
            Dim f4 As New Font("Times New Roman", 10)
            Dim f1 As New Font("Courier New", 10)
            Dim f2 As New Font("Times New Roman", 10, FontStyle.Underline)

            ' Setup datasheet string output
            Dim strL As Integer = Left
            Dim strT As Integer = Top
            Dim sDatasheet, sResults, strFooter1, strFooter2 As String
            Dim Lfooter, Rfooter As Single

            sDatasheet = "(Dimensions are in millimeters)"
            strFooter1 = "Footprint Works, Inc.  -  "
            strFooter2 = "www.footprintworks.example"


            'Print datasheet text and graphic data
            '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
            PageNumber += 1

            If PageNumber = 1 Then
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & sDatasheet, f4, Brushes.Black, Left, Top)
                ' The footer's bottom edge sits on the bottom margin of the page.
                strT = Height - Bottom - f2.Height
                e.Graphics.DrawString(strFooter1, f4, Brushes.Black, Left, strT)
                ' The underlined second footer part is offset 128 hundredths of an inch so that it
                ' follows the first part on the same line.
                e.Graphics.DrawString(strFooter2, f2, Brushes.Black, Left + 128, strT)

                sResults = "Component" & vbCrLf & vbCrLf
                ' A visible text box marks that dimension with an asterisk, which the footnote at
                ' the end of the table explains; the numbers always come from TwoPinCalc,
                ' formatted to two decimals.
                If txtLmin.Visible = True Then
                    sResults += "Lmin*______________" & TwoPinCalc.L1min.ToString("0.00") & vbCrLf
                    sResults += "Lmax*______________" & TwoPinCalc.L1max.ToString("0.00") & vbCrLf
                Else
                    sResults += "Lmin_______________" & TwoPinCalc.L1min.ToString("0.00") & vbCrLf
                    sResults += "Lmax_______________" & TwoPinCalc.L1max.ToString("0.00") & vbCrLf
                End If
                If txtSmin.Visible = True Then
                    sResults += "Smin*______________" & TwoPinCalc.S1min.ToString("0.00") & vbCrLf
                    sResults += "Smax*______________" & TwoPinCalc.S1max.ToString("0.00") & vbCrLf
                Else
                    sResults += "Smin_______________" & TwoPinCalc.S1min.ToString("0.00") & vbCrLf
                    sResults += "Smax_______________" & TwoPinCalc.S1max.ToString("0.00") & vbCrLf
                End If
                If txtTmin.Visible = True Then
                    sResults += "Tmin*______________" & TwoPinCalc.T1min.ToString("0.00") & vbCrLf
                    sResults += "Tmax*______________" & TwoPinCalc.T1max.ToString("0.00") & vbCrLf
                Else
                    sResults += "Tmin_______________" & TwoPinCalc.T1min.ToString("0.00") & vbCrLf
                    sResults += "Tmax_______________" & TwoPinCalc.T1max.ToString("0.00") & vbCrLf
                End If
                sResults += "Wmin_______________" & TextBoxWmin.Text & vbCrLf
                sResults += "Wmax_______________" & TextBoxWmax.Text & vbCrLf
                sResults += "A/Bmax_____________" & TextBoxABmax.Text & vbCrLf
                sResults += "Hmax_______________" & TextBoxHmax.Text & vbCrLf
                sResults += "*Calculated value"

                ' The three tables start 0.96, 4.56 and 7.92 inches below the top margin, and page
                ' 2 uses the same offsets, so its tables line up the same way beside its graphic.
                strT = Top + 96
                e.Graphics.DrawString(sResults, f1, Brushes.Black, strL, strT)

                sResults = "Solder Joint Goals" & vbCrLf
                sResults += "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                sResults += "Toe Goal__________" & txtOutSideGoal.Text & vbCrLf
                sResults += "Toe min.__________" & txtToeMin.Text & vbCrLf
                sResults += "Toe max.__________" & txtToeMax.Text & vbCrLf
                sResults += "Heel Goal_________" & txtInsideGoal.Text & vbCrLf
                sResults += "Heel Min._________" & txtHeelMin.Text & vbCrLf
                sResults += "Heel max._________" & txtHeelMax.Text & vbCrLf
                sResults += "Side Goal_________" & txtSideGoal.Text & vbCrLf
                sResults += "Side Min._________" & txtSideMin.Text & vbCrLf
                sResults += "Side max._________" & txtSideMax.Text & vbCrLf
                sResults += "G Min.____________" & txtG1min.Text & vbCrLf
                sResults += "Z Max.____________" & txtZ1max.Text & vbCrLf
                strT = Top + 456
                e.Graphics.DrawString(sResults, f1, Brushes.Black, strL, strT)
                sResults = "Land Pattern" & vbCrLf & vbCrLf
                sResults += "C1_________________" & txtC1.Text & vbCrLf
                sResults += "X1_________________" & txtX1.Text & vbCrLf
                sResults += "Y1_________________" & txtY1.Text & vbCrLf
                strT = Top + 792
                e.Graphics.DrawString(sResults, f1, Brushes.Black, strL, strT)

                ' Print graphic
                '~~~~~~~~~~~~~~
                PrintPage1()

                ' Align graphice and datasheet
                '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                Dim ld As Double = grPrintLeft / GrPrint.Height
                ' The width keeps the bitmap's aspect ratio. For the 600 x 1950 bitmap at height
                ' 876, the width is 0.4492 * 600, which rounds to 270.
                Dim rh As Integer = ld * GrPrint.Width
                ' The graphic starts 24 units below the top margin at x 450, and runs down to the
                ' bottom margin at the aspect-preserving width computed above.
                Dim rc As New Rectangle(grPrintRight, grPrintTop, rh, grPrintLeft)
                e.Graphics.DrawImage(GrPrint, rc)
                ' Only the Graphics object from GetPrintGraphicsObject is released here; GrPrint
                ' stays alive until the next GetPrintGraphicsObject call disposes it.
                Gr.Dispose()

                ' Asking for another page makes PrintDocument raise PrintPage again, and
                ' PageNumber becomes 2.
                e.HasMorePages = True
            Else
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & sDatasheet, f4, Brushes.Black, Left, Top)
                strT = Height - Bottom - f2.Height
                e.Graphics.DrawString(strFooter1, f4, Brushes.Black, Left, strT)
                e.Graphics.DrawString(strFooter2, f2, Brushes.Black, Left + 128, strT)

                sResults = "Silk Screen" & vbCrLf & vbCrLf
                sResults += "R1_________________" & txtR1.Text & vbCrLf
                sResults += "R2_________________" & txtR2.Text
                strT = Top + 96
                e.Graphics.DrawString(sResults, f1, Brushes.Black, strL, strT)

                sResults = "Courtyard" & vbCrLf & vbCrLf
                sResults += "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                sResults += "V1_________________" & txtV1.Text & vbCrLf
                sResults += "V2_________________" & txtV2.Text
                strT = Top + 456
                e.Graphics.DrawString(sResults, f1, Brushes.Black, strL, strT)

                sResults = "Assembly" & vbCrLf & vbCrLf
                sResults += "R1_________________" & txtR1.Text & vbCrLf
                sResults += "R2_________________" & txtR2.Text
                strT = Top + 792
                e.Graphics.DrawString(sResults, f1, Brushes.Black, strL, strT)

                ' Print graphic
                '~~~~~~~~~~~~~~
                PrintPage2()

                ' Align graphice and datasheet
                '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
                Dim ld As Double = grPrintLeft / GrPrint.Height
                ' This uses the same aspect-preserving fit as page 1; both bitmaps are 600 x 1950,
                ' so the printed width is identical.
                Dim rh As Integer = ld * GrPrint.Width
                Dim rc As New Rectangle(grPrintRight, grPrintTop, rh, grPrintLeft)
                e.Graphics.DrawImage(GrPrint, rc)
                Gr.Dispose()

                e.HasMorePages = False
            End If
            ' The fonts are released only after a page draws without error.
            f4.Dispose() : f1.Dispose() : f2.Dispose()
        Catch ex As Exception
            ' Any exception from the text drawing, PrintPage1 or PrintPage2 ends up here as a
            ' single message box.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Public Sub PrintPage1()
        Dim DrawScalePrintX, DrawScalePrintY As Single

        ' The print window is fixed at 600 x 600 pixels, independent of the on-screen size.
        WindowW = 600
        WindowH = 600

        ' The smaller ratio wins so the larger part dimension fills 600 pixels. For MaxW 10 and
        ' MaxH 5, the ratios are 60 and 120, so DrawScale is 60.
        DrawScalePrintX = CSng(WindowW / MaxW)
        DrawScalePrintY = CSng(WindowH / MaxH)
        If DrawScalePrintX < DrawScalePrintY Then
            DrawScaleInit = DrawScalePrintX
        Else
            DrawScaleInit = DrawScalePrintY
        End If

        DrawScale = DrawScaleInit

        ' The print background colour replaces the screen one before the bitmap is cleared.
        grBackcolor = ptrBackcolor
        'Get graphics
        '~~~~~~~~~~~~
        Gr = GetPrintGraphicsObject()

        'Paint backcolor
        '~~~~~~~~~~~~~~~
        Gr.Clear(grBackcolor)

        'Set scale
        '~~~~~~~~~
        Gr.ScaleTransform(DrawScale, DrawScale)

        'reset counter
        '~~~~~~~~~~~~~
        OffsetW = OffsetWHome
        ' Both offsets go back to their home values, so the first drawing sits in the top
        ' 600-pixel band of the bitmap.
        OffsetH = OffsetHHome
        ResetPrintOrigin()

        'Get data and draw
        '~~~~~~~~~~~~~~~~~

        'Set the origin for this object
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        SetObjectOrigins()

        'Set the colors
        '~~~~~~~~~~~~~~
        grComponentLine = ptrPrimaryForecolor

        'Set draw variables
        '~~~~~~~~~~~~~~~~~~
        ComponentIsTop = True
        ' The component outline is drawn in primary colour as the top layer.
        DrawCompStd()

        ' OffsetH is in drawing units, and ScaleTransform multiplies it by DrawScale, so this
        ' moves the next drawing down 1.2 x 600 = 720 pixels.
        OffsetH += 1.2 * WindowH / DrawScale
        ResetPrintOrigin()

        'Set the origin for this object
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        SetObjectOrigins()

        'Set draw variables
        '~~~~~~~~~~~~~~~~~~
        GoalIsTop = True

        'Set the colors
        '~~~~~~~~~~~~~~
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor

        ' The calculated land is drawn first, so the goals drawn next appear over it.
        DrawCalculatedLand()
        DrawGoalsStd()

        ' This moves down another 600 pixels, so the third drawing's band starts at 1320 pixels,
        ' inside the 1950-pixel bitmap.
        OffsetH += 1 * WindowH / DrawScale
        ResetPrintOrigin()

        'Set the origin for this object
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        SetObjectOrigins()

        'Set draw variables
        '~~~~~~~~~~~~~~~~~~
        LandIsTop = True
        ' Pin numbers are shown only on this last drawing of page 1; ResetPrintOrigin turns them
        ' off again.
        DrawPinNumbers = True
        DrawCalculatedLand()

    End Sub
    Public Sub PrintPage2()

        ' No scale is computed here: DrawScale, WindowW and WindowH come from PrintPage1, which
        ' page 1 always runs first. OffsetW also keeps its earlier value.
        grBackcolor = ptrBackcolor

        'Get graphics
        '~~~~~~~~~~~~
        Gr = GetPrintGraphicsObject()

        'Paint backcolor
        '~~~~~~~~~~~~~~~
        Gr.Clear(grBackcolor)

        'Set scale
        '~~~~~~~~~
        Gr.ScaleTransform(DrawScale, DrawScale)

        'reset counter
        '~~~~~~~~~~~~~
        OffsetH = OffsetHHome
        ResetPrintOrigin()


        'Get data and draw
        '~~~~~~~~~~~~~~~~~
        SetObjectOrigins()
        ' The land drawn here uses the secondary colour set by ResetPrintOrigin, as background for
        ' the silk screen drawn over it.
        DrawCalculatedLand()

        SilkIsTop = True

        'Set the colors
        '~~~~~~~~~~~~~~
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor

        DrawSilkStd()

        ' The next drawing moves down 1.1 x 600 = 660 pixels, so the three page-2 bands start at
        ' 0, 660 and 1320 pixels.
        OffsetH += 1.1 * WindowH / DrawScale
        ResetPrintOrigin()


        'Set the origin for this object
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        SetObjectOrigins()

        'Set the colors
        '~~~~~~~~~~~~~~
        grCourtyard = ptrPrimaryForecolor

        ' The land is drawn again under the courtyard, in secondary colour.
        DrawCalculatedLand()


        CourtyardIsTop = True

        DrawCYStd()

        ' This offset adds another 660 pixels for the assembly drawing; no land is drawn beneath
        ' it.
        OffsetH += 1.1 * WindowH / DrawScale

        ResetPrintOrigin()

        'Set the origin for this object
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        SetObjectOrigins()

        AssemblyIsTop = True

        'Set the colors
        '~~~~~~~~~~~~~~
        grAssembly = ptrPrimaryForecolor

        DrawAsyStd()


        ' This requests a repaint of the form after the shared drawing fields were overwritten for
        ' printing.
        Me.Invalidate()

    End Sub
    Public Sub ResetPrintOrigin()
        Dim OldD As Double
        ' Because MaxW times Body2 / MaxW is Body2, OriginW comes to half the window width in
        ' drawing units plus MaxW / 2 minus Body2 plus OffsetW. For 600 pixels, DrawScale 60, MaxW
        ' 10, Body2 3 and offset 0, that is 5 + 5 - 3 = 7.
        OldD = Body2 / Me.MaxW
        OriginW = 0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * OldD + OffsetW
        OldD = Body2 / Me.MaxH
        ' The vertical origin mirrors the horizontal one with the signs reversed: minus MaxH / 2,
        ' plus Body2.
        OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * OldD + OffsetH

        ' Every layer is cleared to non-top and dimensions are switched on, so each drawing starts
        ' from the same defaults; callers set their top flag after this call.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
        DrawDimens = True
        DrawPinNumbers = False

        'Set the draw line color
        'Draw all prime color layers in the top layer color
        grComponentLine = ptrSecondaryForecolor
        ' Terminals, text and grid stay in primary colour, while every other layer drops to
        ' secondary until a caller promotes it.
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
    Public Function GetPrintGraphicsObject() As System.Drawing.Graphics
        Dim W, H As Integer
        W = 1 * WindowW
        ' The bitmap is 600 x 1950: 3.25 window heights holds the three stacked drawings, whose
        ' third band starts at 1320 pixels.
        H = 3.25 * WindowH
        ' The previous bitmap is disposed before it is replaced, so each page renders into a fresh
        ' bitmap.
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(W, H)
        Return System.Drawing.Graphics.FromImage(GrPrint)
    End Function
End Class
