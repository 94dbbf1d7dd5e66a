Imports System.Drawing.Drawing2D              'Required for LineCap enumeration
Imports System.Drawing.Text                   'Required for Anti aliasing of graphics
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Partial Public Class SOT223
    Inherits System.Windows.Forms.Form

    Public Delegate Sub OpenSOT223LeadStyleEventHandler()
    Public Delegate Sub OpenSOTPrefEventHandler()
    Public Delegate Sub OpenSOTWizardEventHandler()
    Public Delegate Sub SOT223ParseFailEventHandler()
    Public Delegate Sub SOT223WebEventHandler()

    'Dimension the colors associated with each object

    'Dimension the "isTop" flags to indicate which color is drawn on top when objects are superimposed

    'Drawing Parameters

    'Initiallize Print Objects


    'Parameters from calling main form


    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        'Print datasheet
        Try

            Dim PageHeaderHeight As Integer
            Dim PrintHeight, PrintWidth As Integer      'Computed page width and height
            Dim PrintOriginX As Integer
            Dim PaperWidth, PaperHeight As Integer      'Paper height and width set by printer settings
            Dim BodyMargin, TopMargin, RightMargin, BottomMargin As Integer
            Dim PrintOriginY As Integer
            Dim BodyFont, FooterFont, DimensionsFont As Font
            Dim BodyString, DimensionsString, FooterString As String
            Dim PrintAspectRatio As Double
            Dim PrintedImageRectangle As Rectangle
            Dim PrintOriginOffsetX, PrintOriginOffsetY As Integer
            Dim FooterRight As Integer

            'Dimensions and locations are all in hundredths of an inch
            With PrintDocument1.DefaultPageSettings.PaperSize
                PaperWidth = .Width 'Paper width, in hundredths of an inch
                PaperHeight = .Height 'Paper height 
            End With

            'Default printer margins appear to be 100ths of an inch
            With PrintDocument1.DefaultPageSettings.Margins
                BodyMargin = .Left
                TopMargin = .Top
                RightMargin = .Right
                BottomMargin = .Bottom
            End With

            ' The image starts 24 hundredths below the top margin. This leaves room for the
            ' two-line title.
            PrintOriginY = TopMargin + 24
            ' The page height is PaperHeight, in hundredths of an inch (1100 on letter paper), here
            ' and for the footer.
            PrintHeight = PaperHeight - TopMargin - BottomMargin - 24
            ' The image is fixed at 4.5 inches from the left edge, to the right of the text
            ' columns.
            PrintOriginX = 450    'Left edge of the printed image

            BodyFont = New Font("Times New Roman", 10)
            DimensionsFont = New Font("Courier New", 10)
            FooterFont = New Font("Times New Roman", 10, FontStyle.Underline)


            PrintOriginOffsetX = BodyMargin
            PrintOriginOffsetY = TopMargin

            DimensionsString = "(Dimensions are in millimeters)"
            FooterString = "Example Footprint Co.  -  "
            Dim FooterString2 As String = "www.footprint-co.example"


            'Determine which page to print
            PageNumber = PageNumber + 1

            If PageNumber = 1 Then
                'Print Page 1 prologue
                e.Graphics.DrawString("Datasheet for: " + TextBoxlandName.Text + " (1 of 2)" + vbCrLf + DimensionsString, BodyFont, Brushes.Black, BodyMargin, TopMargin)
                ' The footer sits one footer-font line above the bottom margin.
                PrintOriginOffsetY = PaperHeight - BottomMargin - FooterFont.Height
                e.Graphics.DrawString(FooterString, BodyFont, Brushes.Black, BodyMargin, PrintOriginOffsetY)
                ' The link is drawn at a fixed 128 hundredths to the right of the footer text. A
                ' longer FooterString would overlap it.
                e.Graphics.DrawString(FooterString2, FooterFont, Brushes.Black, BodyMargin + 128, PrintOriginOffsetY)

                Dim BodyString1 As String = "Component" + vbCrLf + vbCrLf
                BodyString1 += "Pitch______________" + TextBoxPitch.Text + vbCrLf
                BodyString1 += "Pins (excl. tab)___" + TextBoxPins.Text + vbCrLf
                BodyString1 += "L1min______________" + TextBoxLmin.Text + vbCrLf
                BodyString1 += "L1max______________" + TextBoxLmax.Text + vbCrLf
                BodyString1 += "Smin*______________" + txtSmin.Text + vbCrLf
                BodyString1 += "Smax*______________" + txtSmax.Text + vbCrLf
                BodyString1 += "Tmin________________" + TextBoxTmin.Text + vbCrLf
                BodyString1 += "T1max_____________" + TextBoxTmax.Text + vbCrLf
                BodyString1 += "W1min______________" + TextBoxW1min.Text + vbCrLf
                BodyString1 += "W1max______________" + TextBoxW1max.Text + vbCrLf
                BodyString1 += "W2min______________" + TextBoxW2min.Text + vbCrLf
                BodyString1 += "W2max______________" + TextBoxW2max.Text + vbCrLf
                BodyString1 += "Amax_______________" + TextBoxAmax.Text + vbCrLf
                BodyString1 += "Bmax_______________" + TextBoxBmax.Text + vbCrLf
                BodyString1 += "Hmax_______________" + TextBoxHmax.Text + vbCrLf
                BodyString1 += "*Calculated value"


                'When DimensionsFont is Courier New, then 420/10 = 42 characters can be printed on one line


                PrintOriginOffsetY = TopMargin + 72
                ' The three text blocks are placed at fixed offsets of 72, 456 and 792 below the
                ' top margin, on both pages.
                e.Graphics.DrawString(BodyString1, DimensionsFont, Brushes.Black, PrintOriginOffsetX, PrintOriginOffsetY)

                Dim BodyString2 As String = "Solder Joint Goals" + vbCrLf
                ' SelectedItem is an Object. With no selection, & adds nothing to the line.
                BodyString2 = BodyString2 + "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                BodyString2 += "Toe Goal___________" + txtOutSideGoal.Text + vbCrLf
                BodyString2 += "Toe min.___________" + txtToeMin.Text + vbCrLf
                BodyString2 += "Toe max.___________" + txtToeMax.Text + vbCrLf
                BodyString2 += "Heel Goal__________" + txtInsideGoal.Text + vbCrLf
                BodyString2 += "Heel Min.__________" + txtHeelMin.Text + vbCrLf
                BodyString2 += "Heel max.__________" + txtHeelMax.Text + vbCrLf
                BodyString2 += "Side Goal__________" + txtSideGoal.Text + vbCrLf
                BodyString2 += "Side Min.__________" + txtSideMin.Text + vbCrLf
                BodyString2 += "Side max.__________" + txtSideMax.Text + vbCrLf
                BodyString2 += "G1 Min.____________" + txtG1min.Text + vbCrLf
                BodyString2 += "Z1 Max.____________" + txtZ1max.Text + vbCrLf
                BodyString2 += "GX Min.____________" + txtGXmin.Text

                'When DimensionsFont is Courier New, then 420/10 = 42 characters can be printed on one line

                PrintOriginOffsetY = TopMargin + 456
                e.Graphics.DrawString(BodyString2, DimensionsFont, Brushes.Black, PrintOriginOffsetX, PrintOriginOffsetY)

                Dim BodyString3 As String = "Land Pattern" + vbCrLf + vbCrLf
                BodyString3 += "Pitch E____________" + txtE.Text + vbCrLf
                BodyString3 += "C1_________________" + txtC1.Text + vbCrLf
                BodyString3 += "Pad X______________" + txtX1.Text + vbCrLf
                BodyString3 += "Pad Y______________" + txtY1.Text + vbCrLf
                BodyString3 += "Thermal Tab X2_____" + txtX2.Text + vbCrLf
                'When DimensionsFont is Courier New, then 420/10 = 42 characters can be printed on one line


                PrintOriginOffsetY = TopMargin + 792
                e.Graphics.DrawString(BodyString3, DimensionsFont, Brushes.Black, PrintOriginOffsetX, PrintOriginOffsetY)

                PrintPage1()

                ' The image is fitted to the printable height and then widened in proportion.
                ' Example: margins of 100 give 876 / 1950, about 0.4492, so the 600-pixel width
                ' prints at about 270.
                PrintAspectRatio = PrintHeight / GrPrint.Height
                ' Math.Round returns a Double, which is narrowed to Integer here. Midpoint values
                ' round to even.
                PrintWidth = Math.Round(PrintAspectRatio * GrPrint.Width)     'Make image same aspect ratio as drawing
                PrintedImageRectangle = New Rectangle(PrintOriginX, PrintOriginY, PrintWidth, PrintHeight)

                e.Graphics.DrawImage(GrPrint, PrintedImageRectangle)
                Gr.Dispose()

                ' Requesting another page causes this handler to run again with PageNumber at 2.
                e.HasMorePages = True
            Else
                'Print Page 2 prologue
                e.Graphics.DrawString("Datasheet for: " + TextBoxlandName.Text + " (2 of 2)" + vbCrLf + DimensionsString, BodyFont, Brushes.Black, BodyMargin, TopMargin)
                PrintOriginOffsetY = PaperHeight - BottomMargin - FooterFont.Height
                e.Graphics.DrawString(FooterString, BodyFont, Brushes.Black, BodyMargin, PrintOriginOffsetY)
                e.Graphics.DrawString(FooterString2, FooterFont, Brushes.Black, BodyMargin + 128, PrintOriginOffsetY)

                Dim BodyString4 As String = "Silk Screen" + vbCrLf + vbCrLf
                ' DrawSilk is the same flag that decides whether silkscreen values exist to print.
                If DrawSilk = True Then 'Omit silk screen printing when land pattern size is too small for line width
                    BodyString4 += "R1_________________" + txtR1.Text + vbCrLf
                    BodyString4 += "R2_________________" + txtR2.Text
                    'When DimensionsFont is Courier New, then 420/10 = 42 characters can be printed on one line
                Else
                    BodyString4 += "Land pattern is too" + vbCrLf + "small for silkscreen"
                End If

                PrintOriginOffsetY = TopMargin + 72
                e.Graphics.DrawString(BodyString4, DimensionsFont, Brushes.Black, PrintOriginOffsetX, PrintOriginOffsetY)

                Dim BodyString5 As String = "Courtyard" + vbCrLf + vbCrLf
                BodyString5 += "Courtyrd Excess____" + TextBoxCYExcess.Text + vbCrLf
                BodyString5 += "V1_________________" + txtV1.Text + vbCrLf
                BodyString5 += "V2_________________" + txtV2.Text
                'When DimensionsFont is Courier New, then 420/10 = 42 characters can be printed on one line

                PrintOriginOffsetY = TopMargin + 456
                e.Graphics.DrawString(BodyString5, DimensionsFont, Brushes.Black, PrintOriginOffsetX, PrintOriginOffsetY)

                Dim BodyString6 As String = "Assembly" + vbCrLf + vbCrLf
                BodyString6 += "Amax_______________" + TextBoxAmax.Text + vbCrLf
                BodyString6 += "Bmax_______________" + TextBoxBmax.Text
                'When DimensionsFont is Courier New, then 420/10 = 42 characters can be printed on one line

                PrintOriginOffsetY = TopMargin + 792
                e.Graphics.DrawString(BodyString6, DimensionsFont, Brushes.Black, PrintOriginOffsetX, PrintOriginOffsetY)

                PrintPage2()

                PrintAspectRatio = PrintHeight / GrPrint.Height
                PrintWidth = Math.Round(PrintAspectRatio * GrPrint.Width)
                PrintedImageRectangle = New Rectangle(PrintOriginX, PrintOriginY, PrintWidth, PrintHeight)

                e.Graphics.DrawImage(GrPrint, PrintedImageRectangle)
                Gr.Dispose()

                ' Printing ends after the second page.
                e.HasMorePages = False

            End If
            BodyFont.Dispose()
            DimensionsFont.Dispose()
            FooterFont.Dispose()


        Catch ex As Exception 'Error encountered 
            ' Any failure while building a page ends up here. HasMorePages is then not set to
            ' True, so no further page is requested.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Sub PrintPage1()
        WindowW = 600
        WindowH = 600

        Dim wRatio, hRatio As Single
        wRatio = WindowW / MaxW
        hRatio = WindowH / MaxH

        ' The smaller ratio is used so both MaxW and MaxH fit the 600 x 600 window. Example: MaxW
        ' 10 and MaxH 8 give ratios 60 and 75, so the scale is 60.
        If wRatio < hRatio Then DrawScaleInit = wRatio Else DrawScaleInit = hRatio
        DrawScale = DrawScaleInit

        'Establish colors for printing
        grBackcolor = ptrBackcolor  'Use printer settings

        '----------------------------
        'Print Page 1 graphics images
        '----------------------------

        Gr = GetPrintGraphicsObject()
        ' Clearing to the printer background colour gives each page an image that does not carry
        ' drawing from the previous page.
        Gr.Clear(grBackcolor)
        ' All later drawing is in drawing units multiplied by DrawScale. The offsets above are
        ' divided by DrawScale to stay in pixels.
        Gr.ScaleTransform(DrawScale, DrawScale)

        'Draw Component
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()
        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True

        ' The component outline is drawn in the primary colour because ComponentIsTop and
        ' grComponentLine were set after the reset.
        DrawComponent()

        'Draw solder joint goals and Nominal Close Courtyard
        OffsetH = OffsetH + 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        GoalIsTop = True
        ' This is set again because ResetPrintOrigin has just reverted it to the secondary colour.
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        ' The calculated land is drawn first so the goals are drawn over it.
        DrawCalculatedLand()
        DrawGoals()

        'Draw generated CustomLand 
        OffsetH = OffsetH + 1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        LandIsTop = True
        ' Pin numbers are enabled after ResetPrintOrigin, which turns them off for every other
        ' panel.
        DrawPinNumbers = True
        DrawCalculatedLand()


    End Sub


    ''' <summary>
    ''' This relies on WindowW, WindowH, DrawScale and OffsetW left by PrintPage1, so page 1 must be
    ''' printed first.
    ''' </summary>
    Sub PrintPage2()

        '-----------------------------
        'Print Page 2 graphics images
        '-----------------------------

        'Establish colors for printing
        grBackcolor = ptrBackcolor  'Use printer settings

        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        'Reset offsets
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()

        'Draw calculated target land
        DrawCalculatedLand()

        'Draw Silkscreen 
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor

        DrawSilkscreen()

        'Draw Courtyard (silk screen and courtyard areas can overlap)
        'Silk screen must fall within courtyard (not quite clear in this standard but it is implied)
        OffsetH = OffsetH + 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        grCourtyard = ptrPrimaryForecolor
        ' The land is drawn under the courtyard so the courtyard outline is shown relative to the
        ' pads.
        DrawCalculatedLand()

        CourtyardIsTop = True
        DrawCY()

        'Draw Assembly drawing
        OffsetH = OffsetH + 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsy()

        'For cases in which the end user changes printer settings
        Me.Invalidate()

    End Sub



    ''' <summary>
    ''' Places the next panel's origin in drawing units. Because Gr is scaled by DrawScale, the
    ''' half-window term is divided by it. Example: 600 * 0.5 / 60 = 5 units, which is 300 bitmap
    ''' pixels.
    ''' </summary>
    Sub ResetPrintOrigin()
        'OriginW & OriginH are pixels in the printer image
        OriginW = WindowW * 0.5 / DrawScale + OffsetW
        Dim b As Double = (BodyB / 2) / MaxH    'ratio of one-half body length to image height
        ' MaxH * b equals BodyB / 2. The origin therefore sits half a window down, raised by half
        ' of MaxH and lowered by half the body length. The Integer assignment rounds the result.
        OriginH = WindowH * 0.5 / DrawScale - MaxH / 2 + MaxH * b + OffsetH

        'Configure the drawing for printing
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
        DrawDimens = True
        DrawPinNumbers = False
        grComponentLine = ptrSecondaryForecolor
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


    Public Function GetPrintGraphicsObject() As Graphics
        'Print a 600 x 1950 pixels image of land pattern, goals, courtyard, and assembly drawing
        'printers use 100ths of an inch, so image would be 6 inches wide and 19.5 high

        Dim w, h As Integer
        w = 1 * WindowW 'printers use 100ths of an inch, so image would be 6" wide
        ' The height of 3.25 windows holds three panels plus their gaps. A new bitmap replaces
        ' GrPrint on every call, so both pages draw on a fresh image.
        h = 3.25 * WindowH
        Dim BMP As New System.Drawing.Bitmap(w, h)

        If Not GrPrint Is Nothing Then GrPrint.Dispose()
        GrPrint = BMP
        Return System.Drawing.Graphics.FromImage(GrPrint)

    End Function


End Class
