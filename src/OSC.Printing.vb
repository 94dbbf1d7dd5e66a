' Prints a two-page datasheet for the current land pattern through PrintDocument1. Each PrintPage
' event draws a header, a footer and three monospaced text blocks built from the form's input
' boxes. It then calls PrintPage1 or PrintPage2, which render three drawings stacked vertically
' into an off-screen bitmap, and scales that bitmap into the right side of the page. The drawing
' routines share form-level state: the window size, DrawScale, OffsetW and OffsetH, the origin
' from ResetPrintOrigin, the IsTop flags and the layer colors. PrintPage2 never sets WindowW,
' WindowH or DrawScale, so it relies on PrintPage1 having run first.
Option Explicit On

Imports ELMEDEX.GlobalHC
Imports System.Math
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32

Imports ELMEDEX.ModuleOSCCalc

Partial Public Class OSC
    Inherits System.Windows.Forms.Form

    Public Delegate Sub OSCParseFailEventHandler()
    Public Delegate Sub OSCWebEventHandler()
    Public Delegate Sub OpenOSCPrefEventHandler()
    Public Delegate Sub OpenOSCWizardEventHandler()

    ''' <summary>
    ''' Layer colors read by the drawing routines. ResetPrintOrigin sets every one except
    ''' grBackcolor, so a caller that wants to highlight a layer must assign its color after calling
    ''' ResetPrintOrigin.
    ''' </summary>
    Dim grBackcolor As Color
    Dim grSilk As Color
    Dim grDot As Color
    Dim grAssembly As Color
    Dim grCourtyard As Color
    Dim grLand As Color
    Dim grGrid As Color

    ''' <summary>
    ''' ResetPrintOrigin clears these flags, and the PrintPage routines set one to True just before
    ''' drawing the matching layer.
    ''' </summary>
    Dim AssemblyIsTop As Boolean
    Dim SilkIsTop As Boolean
    Dim CourtyardIsTop As Boolean
    Dim LandIsTop As Boolean

    ''' <summary>
    ''' PrintPage1 divides the 600-pixel window width by this to get DrawScale, and ResetPrintOrigin
    ''' uses it to center the drawing.
    ''' </summary>
    Dim MaxW As Integer
    ''' <summary>
    ''' ResetPrintOrigin clears this, so pin numbers appear only in the third drawing of page 1,
    ''' which sets it again after its reset.
    ''' </summary>
    Dim DrawPinNumbers As Boolean

    ''' <summary>
    ''' This holds the bitmap for the page being printed. GetPrintGraphicsObject rebuilds it for
    ''' each page.
    ''' </summary>
    Dim GrPrint As Bitmap
    ''' <summary>
    ''' Kept alongside GrPrint so that GetPrintGraphicsObject can dispose the old Graphics before it
    ''' replaces the bitmap.
    ''' </summary>
    Dim GrPrintGraphics As Graphics
    ''' <summary>
    ''' Counts PrintPage calls. A value of 1 selects the first-page layout, and any other value
    ''' selects the second.
    ''' </summary>
    Dim PageNumber As Integer

    ''' <summary>
    ''' Prints one page per call, using PageNumber to choose the layout. It sets HasMorePages to
    ''' True after page 1, so the framework calls it once more for page 2.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' The fonts are declared outside the Try block so that the Finally block can dispose
        ' whichever ones were created, even if printing fails partway.
        Dim stringPrintFont As Font = Nothing, courier10 As Font = Nothing, boldFont As Font = Nothing

        Try

            Dim pageHeight, pageWidth As Integer
            Dim leftMargin, rightMargin, topMargin, bottomMargin As Integer
            Dim printY, printH, printW, baseY As Integer

            Dim STR As String, STR1 As String, STR2 As String

            ' PaperSize and Margins are in hundredths of an inch, the same unit as the default
            ' printer page Graphics, so the sizes below need no conversion.
            Dim LR As System.Drawing.Printing.PaperSize = PrintDocument1.DefaultPageSettings.PaperSize
            pageWidth = LR.Width
            pageHeight = LR.Height

            With PrintDocument1.DefaultPageSettings.Margins
                leftMargin = .Left
                topMargin = .Top
                rightMargin = .Right
                bottomMargin = .Bottom
            End With

            ' baseY is the top edge of the drawing image, and printW, the image's left edge, keeps
            ' the text column to the left of it.
            baseY = topMargin + 24
            ' Both the footer position and the image height depend on the paper's height.
            printH = pageHeight - topMargin - bottomMargin - 24
            printW = 450

            stringPrintFont = New Font("Times New Roman", 10.0F)
            courier10 = New Font("Courier New", 10.0F)
            boldFont = New Font("Times New Roman", 10.0F, FontStyle.Underline)

            ' x stays at the left margin for every text block, and only y changes between blocks.
            Dim x As Integer = leftMargin, y As Integer = topMargin

            STR = "(Dimensions are in millimeters)"

            STR1 = "Contoso Design, Inc.  -  "
            STR2 = "www.contoso.example"

            '
            ' Print Page
            '
            PageNumber = PageNumber + 1
            ' PageNumber is incremented before this test, so the first call after it holds zero
            ' prints page 1.
            If PageNumber = 1 Then
                '
                ' Print the first page
                '
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & STR, stringPrintFont, Brushes.Black, leftMargin, topMargin)

                ' The footer is placed one font height above the bottom margin of the page.
                y = pageHeight - bottomMargin - boldFont.Height

                e.Graphics.DrawString(STR1, stringPrintFont, Brushes.Black, leftMargin, y)
                e.Graphics.DrawString(STR2, boldFont, Brushes.Black, leftMargin + 128, y)

                STR = "Component" & vbCrLf & vbCrLf
                STR = STR & "Lead Style - " & ComboBoxLeadStyle.SelectedItem & vbCrLf
                ' CInt throws when no pin count is selected, and the Catch block then reports the
                ' failure.
                STR = STR & "Pins_______________" & CInt(ComboBoxPins.SelectedItem) & vbCrLf
                ' Index values above 1 use the JL boxes, 0 the C boxes and 1 the S boxes. An index
                ' of -1 matches no branch, so only the heading and lead-style lines print.
                If ComboBoxLeadStyle.SelectedIndex > 1 Then
                    STR = STR & "Pitch______________" & TextBoxJLPitch.Text & vbCrLf
                    STR = STR & "Lnom_______________" & TextBoxJLLnom.Text & vbCrLf
                    STR = STR & "Ltol______________±" & TextBoxJLLTol.Text & vbCrLf
                    STR = STR & "TCnom______________" & TextBoxJLTCnom.Text & vbCrLf
                    STR = STR & "Wnom_______________" & TextBoxJLWnom.Text & vbCrLf
                    STR = STR & "Wtol______________±" & TextBoxJLWTol.Text & vbCrLf
                    STR = STR & "Amax_______________" & TextBoxJLAmax.Text & vbCrLf
                    STR = STR & "Bmax_______________" & TextBoxJLBmax.Text & vbCrLf
                    STR = STR & "Hmax_______________" & TextBoxJLHmax.Text
                ElseIf ComboBoxLeadStyle.SelectedIndex = 0 Then
                    STR = STR & "L1nom______________" & TextBoxCL1nom.Text & vbCrLf
                    STR = STR & "L1tol_____________±" & TextBoxCL1Tol.Text & vbCrLf
                    STR = STR & "L2nom______________" & TextBoxCL2nom.Text & vbCrLf
                    STR = STR & "L2tol_____________±" & TextBoxCL2Tol.Text & vbCrLf
                    STR = STR & "S1nom______________" & TextBoxCS1nom.Text & vbCrLf
                    STR = STR & "S1tol_____________±" & TextBoxCS1Tol.Text & vbCrLf
                    STR = STR & "S2nom______________" & TextBoxCS2nom.Text & vbCrLf
                    STR = STR & "S2tol_____________±" & TextBoxCS2Tol.Text & vbCrLf
                    STR = STR & "Hmax_______________" & TextBoxCHmax.Text
                ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
                    STR = STR & "Pitch______________" & TextBoxSPitch.Text & vbCrLf
                    STR = STR & "L1nom______________" & TextBoxSL1nom.Text & vbCrLf
                    STR = STR & "L1tol_____________±" & TextBoxSL1Tol.Text & vbCrLf
                    STR = STR & "L2nom______________" & TextBoxSL2nom.Text & vbCrLf
                    STR = STR & "L2tol_____________±" & TextBoxSL2Tol.Text & vbCrLf
                    STR = STR & "Tnom_______________" & TextBoxSTnom.Text & vbCrLf
                    STR = STR & "Ttol______________±" & TextBoxSTTol.Text & vbCrLf
                    STR = STR & "Wnom_______________" & TextBoxSWnom.Text & vbCrLf
                    STR = STR & "Wtol______________±" & TextBoxSWTol.Text & vbCrLf
                    STR = STR & "Hmax_______________" & TextBoxSHmax.Text

                End If
                ' The text blocks sit at fixed offsets from the top margin, 96, 456 and 792 here,
                ' whatever the paper size.
                y = topMargin + 96
                e.Graphics.DrawString(STR, courier10, Brushes.Black, x, y)

                STR = "Solder Joint Goals" & vbCrLf
                STR = STR & "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                ' The same index split applies here, and the shared goal boxes get different
                ' labels per style. For example, txtInsideGoal prints as Toe for index above 1,
                ' Inr Periph for 0 and Heel for 1.
                If ComboBoxLeadStyle.SelectedIndex > 1 Then
                    STR = STR & "Heel Goal__________" & txtOutsideGoal.Text & vbCrLf
                    STR = STR & "Heel Min.__________" & txtOutsideMin.Text & vbCrLf
                    STR = STR & "Heel max.__________" & txtoutsideMax.Text & vbCrLf

                    STR = STR & "Toe Goal___________" & txtInsideGoal.Text & vbCrLf
                    STR = STR & "Toe min.___________" & txtInsideMin.Text & vbCrLf
                    STR = STR & "Toe max.___________" & txtInsideMax.Text & vbCrLf

                    STR = STR & "Side Goal__________" & txtSideGoal.Text & vbCrLf
                    STR = STR & "Side Min.__________" & txtSideMin.Text & vbCrLf
                    STR = STR & "Side max.__________" & txtSideMax.Text & vbCrLf

                    STR = STR & "G1 Min.____________" & txtG1min.Text & vbCrLf
                    STR = STR & "Z1 Max.____________" & txtZ1max.Text & vbCrLf
                    STR = STR & "GX Min.____________" & txtGXmin.Text & vbCrLf
                ElseIf ComboBoxLeadStyle.SelectedIndex = 0 Then
                    STR = STR & "Inr Periph Goal____" & txtInsideGoal.Text & vbCrLf
                    STR = STR & "Inr Periph min.____" & txtInsideMin.Text & vbCrLf
                    STR = STR & "Inr Periph max.____" & txtInsideMax.Text & vbCrLf

                    STR = STR & "Otr Periph Goal____" & txtSideGoal.Text & vbCrLf
                    STR = STR & "Otr Periph min.____" & txtSideMin.Text & vbCrLf
                    STR = STR & "Otr Periph max.____" & txtSideMax.Text & vbCrLf

                    STR = STR & "G1 Min.____________" & txtG1min.Text & vbCrLf
                    STR = STR & "Z1 Max.____________" & txtZ1max.Text & vbCrLf
                    STR = STR & "G2 Min.____________" & txtG2min.Text & vbCrLf
                    STR = STR & "Z2 Max.____________" & txtZ2max.Text & vbCrLf

                    STR = STR & "GX Min.____________" & txtGXmin.Text & vbCrLf
                ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
                    STR = STR & "Toe Goal___________" & txtOutsideGoal.Text & vbCrLf
                    STR = STR & "Toe min.___________" & txtOutsideMin.Text & vbCrLf
                    STR = STR & "Toe max.___________" & txtoutsideMax.Text & vbCrLf

                    STR = STR & "Heel Goal__________" & txtInsideGoal.Text & vbCrLf
                    STR = STR & "Heel Min.__________" & txtInsideMin.Text & vbCrLf
                    STR = STR & "Heel max.__________" & txtInsideMax.Text & vbCrLf

                    STR = STR & "Side Goal__________" & txtSideGoal.Text & vbCrLf
                    STR = STR & "Side Min.__________" & txtSideMin.Text & vbCrLf
                    STR = STR & "Side max.__________" & txtSideMax.Text & vbCrLf

                    STR = STR & "G1 Min.____________" & txtG1min.Text & vbCrLf
                    STR = STR & "Z1 Max.____________" & txtZ1max.Text & vbCrLf
                    STR = STR & "GX Min.____________" & txtGXmin.Text & vbCrLf

                End If

                y = topMargin + 456
                e.Graphics.DrawString(STR, courier10, Brushes.Black, x, y)

                STR = "Land Pattern" & vbCrLf & vbCrLf

                STR = STR & "Pitch E____________" & txtE.Text & vbCrLf
                STR = STR & "C1_________________" & txtC1.Text & vbCrLf
                STR = STR & "X1_________________" & txtX1.Text & vbCrLf
                STR = STR & "Y1_________________" & txtY1.Text & vbCrLf

                y = topMargin + 792
                e.Graphics.DrawString(STR, courier10, Brushes.Black, x, y)

                ' PrintPage1 rebuilds GrPrint, which must happen before GrPrint's size is read
                ' below.
                PrintPage1()

                Dim ratio As Double
                ' The bitmap is scaled to the printable height while keeping its aspect ratio.
                ' With margins of 100, printH is 876, ratio is 876 / 1950, and imageH, which holds
                ' the width, is about 270.
                ratio = printH / GrPrint.Height

                Dim imageH As Integer
                imageH = ratio * GrPrint.Width

                ' imageH is used as the rectangle's width, so the bitmap keeps its aspect ratio at
                ' the printable height.
                Dim DR As New Rectangle(printW, baseY, imageH, printH)

                Dim R As Rectangle
                '
                ' draw the image
                '
                R = DR
                e.Graphics.DrawImage(GrPrint, R)

                ' Setting HasMorePages to True makes the framework raise PrintPage again, and
                ' PageNumber then selects the second layout.
                e.HasMorePages = True

            Else

                ' At this point STR still holds the millimeters line assigned above, so page 2
                ' repeats it under its header.
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & STR, stringPrintFont, Brushes.Black, leftMargin, topMargin)

                y = pageHeight - bottomMargin - boldFont.Height

                e.Graphics.DrawString(STR1, stringPrintFont, Brushes.Black, leftMargin, y)
                e.Graphics.DrawString(STR2, boldFont, Brushes.Black, leftMargin + 128, y)

                STR = "Silk Screen" & vbCrLf & vbCrLf
                STR = STR & "R1_________________" & txtR1.Text & vbCrLf
                STR = STR & "R2_________________" & txtR2.Text


                y = topMargin + 72
                e.Graphics.DrawString(STR, courier10, Brushes.Black, x, y)

                STR = "Courtyard" & vbCrLf & vbCrLf
                STR = STR & "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                STR = STR & "V1_________________" & txtV1.Text & vbCrLf
                STR = STR & "V2_________________" & txtV2.Text


                y = topMargin + 456
                e.Graphics.DrawString(STR, courier10, Brushes.Black, x, y)

                STR = "Assembly" & vbCrLf & vbCrLf
                ' For indices 0 and 1 the assembly sizes come from OSCCalc and are formatted to
                ' two decimals, so 5.1 prints as 5.10.
                If ComboBoxLeadStyle.SelectedIndex > 1 Then
                    STR = STR & "Amax_______________" & TextBoxJLAmax.Text & vbCrLf
                    STR = STR & "Bmax_______________" & TextBoxJLBmax.Text
                Else
                    STR = STR & "L1max______________" & OSCCalc.L1max.ToString("0.00") & vbCrLf
                    STR = STR & "L2max______________" & OSCCalc.L2max.ToString("0.00")
                End If


                y = topMargin + 792
                e.Graphics.DrawString(STR, courier10, Brushes.Black, x, y)

                PrintPage2()
                Dim ratio As Double
                ratio = printH / GrPrint.Height

                Dim imageH As Integer
                imageH = ratio * GrPrint.Width

                Dim DR As New Rectangle(printW, baseY, imageH, printH)

                Dim R As Rectangle
                '
                ' draw the image
                '
                R = DR
                e.Graphics.DrawImage(GrPrint, R)

                ' Setting HasMorePages to False ends the print job after this page.
                e.HasMorePages = False

            End If

        Catch ex As Exception

            ' HasMorePages keeps its default False here, so a failure on any page ends the job,
            ' and the fonts are still disposed in Finally.
            MsgBox("Print failed", MsgBoxStyle.Exclamation, Nothing)

        Finally

            If stringPrintFont IsNot Nothing Then stringPrintFont.Dispose()
            If courier10 IsNot Nothing Then courier10.Dispose()
            If boldFont IsNot Nothing Then boldFont.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Renders page 1 into a new 600 by 1950 bitmap. After the scale transform, WindowH / DrawScale
    ''' drawing units equal 600 pixels, so the three drawings are centered at about y = 300, 1020
    ''' and 1620.
    ''' </summary>
    Sub PrintPage1()

        WindowW = 600 : WindowH = 600

        ' For example, a MaxW of 30 gives a DrawScale of 20, so 30 drawing units fill the
        ' 600-pixel width.
        DrawScale = WindowW / MaxW

        grBackcolor = ptrBackcolor

        Gr = GetPrintGraphicsObject()

        ' The bitmap is cleared before the scale transform is applied, so the clear covers the
        ' whole bitmap unscaled.
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Only page 1 sets OffsetW, and PrintPage2 keeps the value set here.
        OffsetW = OffsetWHome : OffsetH = 0

        ResetPrintOrigin() ' origin to window center

        SetObjectOrigins()

        ' These colors are assigned after ResetPrintOrigin because that call resets them to its
        ' defaults.
        grComponentLine = ptrPrimaryForecolor 'leadcolor
        ComponentIsTop = True
        DrawCompCalculated()

        ' Advancing OffsetH by 1.2 window heights moves the next origin 720 pixels lower, from 300
        ' to 1020.
        OffsetH = OffsetH + (1.2 * WindowH / DrawScale)

        ResetPrintOrigin() ' origin to window center
        SetObjectOrigins()
        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor 'goalcolor
        grGoal = ptrPrimaryForecolor
        DrawCalculatedLand()
        DrawGoals()

        ' Advancing by one window height places the last drawing at 1620, which still fits inside
        ' the 1950-pixel bitmap.
        OffsetH = OffsetH + (1 * WindowH / DrawScale)

        ResetPrintOrigin() ' origin to window center
        SetObjectOrigins()
        LandIsTop = True
        DrawPinNumbers = True
        DrawCalculatedLand()

    End Sub

    ''' <summary>
    ''' Renders page 2 with the land pattern under silk, then courtyard, then assembly. It reuses
    ''' the WindowW, WindowH and DrawScale left by PrintPage1.
    ''' </summary>
    Sub PrintPage2()

        grBackcolor = ptrBackcolor

        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        OffsetH = 0

        ResetPrintOrigin() ' origin to window center

        SetObjectOrigins()

        DrawCalculatedLand()

        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd()

        ' Each step of 1.1 window heights is 660 pixels, so the drawings are centered at 300, 960
        ' and 1620.
        OffsetH = OffsetH + 1.1 * WindowH / DrawScale

        ResetPrintOrigin()   ' origin to window center

        SetObjectOrigins()

        ' The courtyard color is set here, after the reset above, so the ResetPrintOrigin call
        ' does not overwrite it.
        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCYStd()

        OffsetH = OffsetH + 1.1 * WindowH / DrawScale

        ResetPrintOrigin()   ' origin to window center

        SetObjectOrigins()

        AssemblyIsTop = True

        grAssembly = ptrPrimaryForecolor ' assembly
        DrawAssy()

        ' Requests a repaint of the form after the shared drawing state has been changed for
        ' printing.
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Computes the drawing origin for the current OffsetW and OffsetH, then restores every layer
    ''' flag and color to its print default. It must therefore run before, not after, any
    ''' highlighting a caller applies.
    ''' </summary>
    Sub ResetPrintOrigin()  '  FOR PRINTING ONLY

        ' Numerically this reduces to LeadSpanW / 2 whenever MaxW is nonzero.
        Dim LeadSpanAlpha As Double = MaxW * (LeadSpanW / 2) / MaxW

        ' Because DrawScale is WindowW / MaxW, the first term equals MaxW / 2. For example, MaxW
        ' 20, LeadSpanW 10 and OffsetW 0 give OriginW = 10 + 10 - 5 = 15.
        OriginW = (0.5 * WindowW / DrawScale) + (MaxW / 2) - LeadSpanAlpha + OffsetW
        OriginH = (0.5 * WindowH / DrawScale) + OffsetH


        ' Force regeneration
        ComponentIsTop = False : GoalIsTop = False : AssemblyIsTop = False : SilkIsTop = False : CourtyardIsTop = False : LandIsTop = False

        DrawDimens = True
        DrawPinNumbers = False

        ' Most layers default to the secondary color. The component terminals, text and grid
        ' default to the primary color.
        grComponentLine = ptrSecondaryForecolor
        grComponentTermA = ptrPrimaryForecolor
        grComponentTermB = ptrSecondaryForecolor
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
    ''' Replaces GrPrint with a fresh bitmap three and a quarter windows tall and returns its
    ''' Graphics. Any Graphics returned by an earlier call is disposed and must not be used
    ''' afterward.
    ''' </summary>
    Function GetPrintGraphicsObject() As Graphics

        Dim grObject As Graphics
        Dim GrWidth, GrHeight As Integer

        GrWidth = 1 * WindowW
        ' With WindowH at 600, the bitmap height is 1950 pixels, which fits three stacked
        ' drawings.
        GrHeight = 3.25 * WindowH

        ' The Graphics is disposed before the bitmap it draws on.
        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()

        GrPrint = New Bitmap(GrWidth, GrHeight)

        grObject = Graphics.FromImage(GrPrint)
        GrPrintGraphics = grObject

        Return grObject

    End Function

End Class
