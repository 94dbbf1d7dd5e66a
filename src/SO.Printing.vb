' Prints a two-page datasheet from PrintDocument1's PrintPage handler: each page gets a header, a
' footer, three text blocks of values read from form controls in the left column, and a scaled
' drawing on the right. PrintPage1 or PrintPage2 renders the drawing off-screen into GrPrint,
' which GetPrintGraphicsObject recreates on every call, so the handler reads GrPrint only after
' the page routine returns. Each page routine stacks three views vertically by advancing OffsetH
' and calling ResetPrintOrigin, then SetObjectOrigins, before each draw. ResetPrintOrigin clears
' the six layer flags and returns most pens to the secondary colour, so the flags set after it
' pick the emphasized layer. PageNumber persists across calls and chooses which page is printed.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.ComponentModel

Partial Public Class SO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameterless handler signatures; each takes no arguments and returns nothing.
    ''' </summary>
    Public Delegate Sub OpenSOICPrefEventHandler()
    Public Delegate Sub OpenSOJPrefEventHandler()
    Public Delegate Sub OpenSOLeadStyleEventHandler()
    Public Delegate Sub OpenSOWizardEventHandler()
    Public Delegate Sub SOParseFailEventHandler()
    Public Delegate Sub SOWebEventHandler()

#Region " Pertinent Global Variables "
    ''' <summary>
    ''' Background used to clear the print bitmap, copied from ptrBackcolor at the start of each
    ''' page routine.
    ''' </summary>
    Private grBackcolor As Color
    ''' <summary>
    ''' The smaller of the width and height fit ratios, computed only in PrintPage1; it becomes
    ''' DrawScale, which PrintPage2 reuses as is.
    ''' </summary>
    Private DrawScaleInit As Single
    ''' <summary>
    ''' MaxW and MaxH are divided into the window size, so they must be nonzero for a finite scale.
    ''' </summary>
    Private MaxW As Integer
    Private MaxH As Integer
    ''' <summary>
    ''' Off-screen bitmap holding the current page's drawing; each GetPrintGraphicsObject call
    ''' replaces it.
    ''' </summary>
    Private GrPrint As Bitmap
    ''' <summary>
    ''' Drawing surface over GrPrint, disposed before the bitmap is replaced.
    ''' </summary>
    Private GrPrintGraphics As Graphics
    ''' <summary>
    ''' Incremented at the start of each PrintPage call; 1 selects the first page and any other
    ''' value selects the second.
    ''' </summary>
    Private PageNumber As Integer

#End Region

#Region " Print Out of String outputs "


    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' An exception anywhere in the page shows a message box instead of reaching the print
        ' system; HasMorePages keeps its default of False, so printing stops after that page.
        Try
            ' Set the margin boundaries.
            Dim leftMargin As Integer
            Dim rightMargin As Integer
            Dim topMargin As Integer
            Dim bottomMargin As Integer
            ' Set the page limits.
            Dim leftPageBoundary As Integer
            Dim rightPageBoundary As Integer
            Dim topPageBoundary As Integer
            Dim bottomPageBoundary As Integer
            Dim imageHeight As Integer
            ' Figure out page limits and margin offsets based on PrintOptions
            ' First get the user-defined margins. These margins are within the bounds of the page's printable area.
            ' (Printable area: varies by printer; margins are relative to this area)
            With PrintDocument1.DefaultPageSettings.PaperSize
                ' Paper size is in hundredths of an inch; the height drives both the footer
                ' position and the image height.
                rightPageBoundary = .Width
                bottomPageBoundary = .Height
            End With
            leftMargin = PrintDocument1.DefaultPageSettings.Margins.Left
            rightMargin = PrintDocument1.DefaultPageSettings.Margins.Right
            topMargin = PrintDocument1.DefaultPageSettings.Margins.Top
            bottomMargin = PrintDocument1.DefaultPageSettings.Margins.Bottom
            ' Top edge of the drawing, one blank line below the top margin.
            topPageBoundary = (topMargin + 24) ' 24 allows 1 blank line for header
            ' Page units are hundredths of an inch, e.g. an 11-inch page with margins of 100
            ' gives imageHeight = 1100 - 100 - 100 - 24 = 876, down to the bottom margin.
            imageHeight = (bottomPageBoundary - topMargin - bottomMargin - 24)
            ' The drawing column starts 450 hundredths from the paper edge whatever the left
            ' margin is, leaving the left side for the text blocks.
            leftPageBoundary = (4.5 * 100) ' 4.5 inch's at 100 dpi.
            Dim blankSpace As Integer    'Blank Space at top of image.
            Dim fontConsolas_10_pt As New Font("Times New Roman", 10)
            Dim fontLucida_12_pt As New Font("Courier New", 10)
            Dim fontTimes_10_pt_underlined As New Font("Times New Roman", 10, FontStyle.Underline)
            ' xPos stays at the left margin for every text block, while yPos is reassigned for
            ' each block.
            Dim xPos As Integer = leftMargin
            Dim yPos As Integer = topMargin
            Dim figAllTxt As String = "(Dimensions are in millimeters)"
            Dim strText1 As String = "Northwind Footprint Co.  -  "
            Dim strText2 As String = "www.northwind-footprint.example"
            PageNumber += 1
            If PageNumber = 1 Then
                ' Page 1 draws its header at a fixed y of 25, while page 2 draws it at the top
                ' margin.
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbNewLine & figAllTxt, fontConsolas_10_pt, Brushes.Black, leftMargin, 25)
                ' The footer sits one underlined-font line above the bottom margin, e.g. 1100 -
                ' 100 - 16 = 984 for a line height of 16.
                yPos = bottomPageBoundary - bottomMargin - fontTimes_10_pt_underlined.Height
                e.Graphics.DrawString(strText1, fontConsolas_10_pt, Brushes.Black, leftMargin, yPos)
                ' The second footer string is offset 128 so it follows the first one on the same
                ' line.
                e.Graphics.DrawString(strText2, fontTimes_10_pt_underlined, Brushes.Black, (leftMargin + 128), yPos)
                'Print String outputs
                Dim strOutput1 As String
                strOutput1 = "Component" & vbNewLine & vbNewLine
                strOutput1 = strOutput1 & "Pitch______________" & Me.TextBoxPitch.Text & vbNewLine
                strOutput1 = strOutput1 & "Pins (excl. tab)___" & Me.TextBoxPins.Text & vbNewLine
                strOutput1 = strOutput1 & "L1min______________" & Me.TextBoxLmin.Text & vbNewLine
                strOutput1 = strOutput1 & "L1max______________" & Me.TextBoxLmax.Text & vbNewLine
                strOutput1 = strOutput1 & "Smin*______________" & Me.txtSmin.Text & vbNewLine
                strOutput1 = strOutput1 & "Smax*______________" & Me.txtSmax.Text & vbNewLine
                strOutput1 = strOutput1 & "T1min______________" & Me.TextBoxT1min.Text & vbNewLine
                strOutput1 = strOutput1 & "T1max______________" & Me.TextBoxT1max.Text & vbNewLine
                strOutput1 = strOutput1 & "W1min______________" & Me.TextBoxW1min.Text & vbNewLine
                strOutput1 = strOutput1 & "W1max______________" & Me.TextBoxW1max.Text & vbNewLine
                ' The four tab rows appear only when CheckBoxTab is checked, making the block four
                ' lines longer.
                If Me.CheckBoxTab.Checked = True Then
                    strOutput1 = strOutput1 & "T2min______________" & Me.TextBoxT2min.Text & vbNewLine
                    strOutput1 = strOutput1 & "T2max______________" & Me.TextBoxT2max.Text & vbNewLine
                    strOutput1 = strOutput1 & "W2min______________" & Me.TextBoxW2min.Text & vbNewLine
                    strOutput1 = strOutput1 & "W2max______________" & Me.TextBoxW2max.Text & vbNewLine
                End If
                strOutput1 = strOutput1 & "Amax_______________" & Me.TextBoxAmax.Text & vbNewLine
                strOutput1 = strOutput1 & "Bmax_______________" & Me.TextBoxBmax.Text & vbNewLine
                strOutput1 = strOutput1 & "Hmax_______________" & Me.TextBoxHmax.Text & vbNewLine
                strOutput1 = strOutput1 & "*Calculated value"
                ' Blocks sit at fixed offsets of 72, 456 and 792 below the top margin whatever
                ' their length; with a margin of 100 they start at 172, 556 and 892.
                yPos = topMargin + 72
                e.Graphics.DrawString(strOutput1, fontLucida_12_pt, Brushes.Black, xPos, yPos)
                Dim strOutput2 As String
                strOutput2 = "Solder Joint Goals" & vbNewLine
                ' If no item is selected, SelectedItem is Nothing and concatenates as empty text.
                strOutput2 = strOutput2 & "Environment is " & ComboBoxEnvironment.SelectedItem & vbNewLine & vbNewLine
                strOutput2 = strOutput2 & "Toe Goal___________" & txtOutSideGoal.Text & vbNewLine
                strOutput2 = strOutput2 & "Toe min.___________" & txtOutsideMin.Text & vbNewLine
                strOutput2 = strOutput2 & "Toe max.___________" & txtOutsideMax.Text & vbNewLine
                strOutput2 = strOutput2 & "Heel Goal__________" & txtInsideGoal.Text & vbNewLine
                strOutput2 = strOutput2 & "Heel Min.__________" & txtInsideMin.Text & vbNewLine
                strOutput2 = strOutput2 & "Heel max.__________" & txtInsideMax.Text & vbNewLine
                strOutput2 = strOutput2 & "Side Goal__________" & txtSideGoal.Text & vbNewLine
                strOutput2 = strOutput2 & "Side Min.__________" & txtSideMin.Text & vbNewLine
                strOutput2 = strOutput2 & "Side max.__________" & txtSideMax.Text & vbNewLine
                strOutput2 = strOutput2 & "G1 Min.____________" & txtG1min.Text & vbNewLine
                strOutput2 = strOutput2 & "Z1 Max.____________" & txtZ1max.Text & vbNewLine
                If Me.CheckBoxTab.Checked = True Then
                    strOutput2 = strOutput2 & "G Min._____________" & txtGmin.Text & vbNewLine
                End If
                strOutput2 = strOutput2 & "GX Min.____________" & txtGXmin.Text
                yPos = topMargin + 456
                e.Graphics.DrawString(strOutput2, fontLucida_12_pt, Brushes.Black, xPos, yPos)
                Dim strOutput3 As String
                strOutput3 = "Land Pattern" & vbNewLine & vbNewLine
                strOutput3 = strOutput3 & "Pitch E____________" & txtE.Text & vbNewLine
                strOutput3 = strOutput3 & "C1_________________" & txtC1.Text & vbNewLine
                strOutput3 = strOutput3 & "Pad X______________" & txtX1.Text & vbNewLine
                strOutput3 = strOutput3 & "Pad Y______________" & txtY1.Text & vbNewLine
                If Me.CheckBoxTab.Checked = True Then
                    strOutput3 = strOutput3 & "Pad X2_____________" & txtX2.Text & vbNewLine
                    strOutput3 = strOutput3 & "Pad Y2_____________" & txtY2.Text
                End If
                yPos = topMargin + 792
                e.Graphics.DrawString(strOutput3, fontLucida_12_pt, Brushes.Black, xPos, yPos)
                ' Must run before GrPrint is read, because it replaces the bitmap and draws into
                ' it.
                PrintPage1()
                ' The bitmap is scaled to fill imageHeight while keeping its aspect, e.g. 876 /
                ' 1950 = 0.4492, so a 600-wide bitmap prints 270 wide, starting 4.5 inches in.
                Dim WHratio As Double = (imageHeight) / GrPrint.Height
                Dim newImageWidth As Integer = CInt(WHratio * GrPrint.Width)
                Dim imgArea As New Rectangle(leftPageBoundary, topPageBoundary, newImageWidth, imageHeight)
                e.Graphics.DrawImage(GrPrint, imgArea)
                ' Requests a second PrintPage call, which takes the Else branch because PageNumber
                ' will then be 2.
                e.HasMorePages = True
            Else
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbNewLine & figAllTxt, fontConsolas_10_pt, Brushes.Black, leftMargin, topMargin)
                yPos = bottomPageBoundary - bottomMargin - fontTimes_10_pt_underlined.Height
                e.Graphics.DrawString(strText1, fontConsolas_10_pt, Brushes.Black, leftMargin, yPos)
                e.Graphics.DrawString(strText2, fontTimes_10_pt_underlined, Brushes.Black, (leftMargin + 128), yPos)
                Dim strOutput4 As String
                strOutput4 = "Silk Screen" & vbNewLine & vbNewLine
                ' DrawSilk chooses between printing the silk dimensions and a notice in their
                ' place.
                If DrawSilk Then
                    strOutput4 = strOutput4 & "R1_________________" & txtR1.Text & vbNewLine
                    strOutput4 = strOutput4 & "R2_________________" & txtR2.Text
                Else
                    strOutput4 = strOutput4 & "Land pattern is too" & vbNewLine & "small for silkscreen"
                End If
                yPos = topMargin + 72
                e.Graphics.DrawString(strOutput4, fontLucida_12_pt, Brushes.Black, xPos, yPos)
                Dim strOutput5 As String
                strOutput5 = "Courtyard" & vbNewLine & vbNewLine
                strOutput5 = strOutput5 & "Courtyrd Excess____" & Me.TextBoxCYExcess.Text & vbNewLine
                strOutput5 = strOutput5 & "V1_________________" & txtV1.Text & vbNewLine
                strOutput5 = strOutput5 & "V2_________________" & txtV2.Text
                yPos = topMargin + 456
                e.Graphics.DrawString(strOutput5, fontLucida_12_pt, Brushes.Black, xPos, yPos)
                Dim strOutput6 As String
                strOutput6 = "Assembly" & vbNewLine & vbNewLine
                strOutput6 = strOutput6 & "Amax_______________" & Me.TextBoxAmax.Text & vbNewLine
                strOutput6 = strOutput6 & "Bmax_______________" & Me.TextBoxBmax.Text
                yPos = topMargin + 792
                e.Graphics.DrawString(strOutput6, fontLucida_12_pt, Brushes.Black, xPos, yPos)
                ' Relies on DrawScale and OffsetW as PrintPage1 left them, so page 1 must be
                ' printed first.
                PrintPage2()
                Dim WHratio As Double = (imageHeight) / GrPrint.Height
                Dim newImageWidth As Integer = CInt(WHratio * GrPrint.Width)
                Dim imgArea As New Rectangle(leftPageBoundary, topPageBoundary, newImageWidth, imageHeight)
                e.Graphics.DrawImage(GrPrint, imgArea)
                e.HasMorePages = False
            End If
            ' The fonts are created for each page, so they are disposed at the end of each page.
            fontConsolas_10_pt.Dispose()
            fontLucida_12_pt.Dispose()
            fontTimes_10_pt_underlined.Dispose()
        Catch ex As Exception
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Renders the three page-1 views (component, component with goals, land with pin numbers) into
    ''' a fresh GrPrint bitmap, using the scale that fits the component into a 600-pixel window.
    ''' </summary>
    Sub PrintPage1()
        Dim scaleW, scaleH As Single
        ' A 600 by 600 virtual window; GetPrintGraphicsObject makes the bitmap 600 by 1950 from
        ' these values.
        WindowW = 600   'set to display box 'picpointer' width in pixels
        WindowH = 600   'set to display box height in pixels
        ' E.g. MaxW 300 and MaxH 200 give scaleW 2 and scaleH 3; the smaller, 2, is chosen so both
        ' extents fit.
        scaleW = CSng(WindowW / MaxW)
        scaleH = CSng(WindowH / MaxH)
        If scaleW < scaleH Then
            DrawScaleInit = scaleW
        Else
            DrawScaleInit = scaleH
        End If
        DrawScale = DrawScaleInit
        grBackcolor = ptrBackcolor
        ' Must follow the WindowW and WindowH assignments, since the bitmap size is derived from
        ' them.
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        ' After this, drawing is in model units, which is why window-pixel offsets are divided by
        ' DrawScale.
        Gr.ScaleTransform(DrawScale, DrawScale)
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ' ResetPrintOrigin clears the layer flags, so ComponentIsTop must be set after it.
        ResetPrintOrigin()      'Centerline of package
        SetObjectOrigins()      'Set symmetry points
        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawCompStd()

        ' With DrawScale 2 the step is 1.1 * 600 / 2 = 330 model units, which is 660 pixels,
        ' placing the second view below the first.
        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale)
        ResetPrintOrigin()      'Centerline of package
        SetObjectOrigins()      'Set symmetry points: shift origin down by 1.1 WindowH/DrawScale
        GoalIsTop = True        'Draw Component and Goals next
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        DrawCalculatedLand()
        DrawGoals()
        ' This step is one window height, so the third view starts 2.1 windows (1260 pixels) down,
        ' inside the 1950-pixel bitmap.
        OffsetH = CSng(OffsetH + 1 * WindowH / DrawScale)
        ResetPrintOrigin()      'Centerline of package
        SetObjectOrigins()      'Set symmetry points
        LandIsTop = True        'Draw Land next
        ' Set after the reset, which turns it off, so only the third view shows pin numbers.
        DrawPinNumbers = True
        DrawCalculatedLand()
    End Sub

    ''' <summary>
    ''' Renders the three page-2 views (silk screen, courtyard, assembly) into a fresh bitmap. It
    ''' does not recompute DrawScale or reset OffsetW.
    ''' </summary>
    Sub PrintPage2()       'Additional steps for Print
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)
        OffsetH = OffsetHHome
        ResetPrintOrigin()      'Centerline of package
        SetObjectOrigins()      'Set symmetry points
        DrawCalculatedLand()
        SilkIsTop = True        'Draw Pads, Silk and Courtyard next
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkScreen()

        ' Two steps of 1.1 windows put the views at 0, 660 and 1320 pixels at 600-pixel windows.
        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale)
        ResetPrintOrigin()      'Centerline of package
        SetObjectOrigins()      'Set symmetry points: shift origin down by 1.1 WindowH/DrawScale
        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCY()
        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale)
        ResetPrintOrigin()      'Centerline of package
        SetObjectOrigins()      'Set symmetry points:
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsy()
        ' Requests a repaint of the form after the shared drawing state was changed.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets the drawing origin for the current offsets and resets layer emphasis. OriginH reduces
    ''' to half the window in model units minus MaxH/2 plus BodyB/2 plus OffsetH; e.g. DrawScale 2,
    ''' MaxH 200 and BodyB 100 give 150 - 100 + 50 = 100 plus OffsetH.
    ''' </summary>
    Sub ResetPrintOrigin()       'Reset Origin pointers for printing
        Dim prevB2H As Double
        OriginW = CInt((0.5 * WindowW / DrawScale) + OffsetW)
        prevB2H = (BodyB / 2) / MaxH
        OriginH = CInt((0.5 * WindowH / DrawScale) - (MaxH / 2) + (MaxH * prevB2H) + OffsetH)

        ' Every layer starts de-emphasized in the secondary colour; callers set one flag and pen
        ' afterwards to highlight it.
        ComponentIsTop = False  'Turn off all pens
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

        ' Text and grid always use the primary colour, whichever layer is highlighted.
        grText = ptrPrimaryForecolor
        grGrid = ptrPrimaryForecolor
    End Sub

    ''' <summary>
    ''' Builds a bitmap one window wide and 3.25 windows tall, enough for three views stacked at
    ''' steps of about 1.1 windows.
    ''' </summary>
    Function GetPrintGraphicsObject() As Graphics
        Dim h, w As Integer

        w = CInt(1 * WindowW)
        h = CInt(3.25 * WindowH)
        ' The old Graphics is disposed before its bitmap because it draws onto that bitmap; any
        ' earlier reference to it, such as Gr, is no longer usable.
        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(w, h)        'create new image & assign to bitmap object
        GrPrintGraphics = Graphics.FromImage(GrPrint)
        ' The returned object is the stored field itself, so the caller must not dispose it.
        GetPrintGraphicsObject = GrPrintGraphics
    End Function

#End Region

End Class
