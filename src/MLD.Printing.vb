' Prints a two-page datasheet for the current land pattern through PrintDocument1. Each PrintPage
' event raises PageNumber, writes the entered and calculated values as text blocks down the left
' of the page, then calls PrintPage1 or PrintPage2 to render three stacked drawings onto the
' shared bitmap GrPrint, which is then scaled into a column on the right. PrintPage1 sets
' DrawScale, WindowW and WindowH, and PrintPage2 reuses them, so page one must be rendered first.
' Before each drawing, ResetPrintOrigin repositions the origin and restores default colors and
' flags, and the caller then turns on only the layer it wants in the primary color.
Partial Public Class MLD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Colors read by the drawing routines while printing; ResetPrintOrigin resets them to the
    ''' print palette before each drawing.
    ''' </summary>
    Private grBackcolor As Color
    Private grComponentLine As Color
    Private grComponentTerminal As Color
    Private grSilk As Color
    Private grDot As Color
    Private grGoal As Color
    Private grAssembly As Color
    Private grCourtyard As Color
    ''' <summary>
    ''' Layer highlight flags; ResetPrintOrigin clears every one, so a caller sets the one it wants
    ''' after that call.
    ''' </summary>
    Private ComponentIsTop As Boolean
    Private GoalIsTop As Boolean
    Private AssemblyIsTop As Boolean
    Private SilkIsTop As Boolean
    Private CourtyardIsTop As Boolean
    Private BodyW, BodyH As Integer

    ''' <summary>
    ''' Holds the smaller of the width and height fit ratios, so the whole MaxW by MaxH extent fits
    ''' a WindowW by WindowH square.
    ''' </summary>
    Private DrawScaleInit As Single

    Private MaxW, MaxH As Integer 'Measures max extents

    ''' <summary>
    ''' Replaced on every GetPrintGraphicsObject call; the PrintPage handler reads it right after
    ''' PrintPage1 or PrintPage2 returns.
    ''' </summary>
    Private GrPrint As Bitmap 'Print bitmap
    Private GrPrintGraphics As Graphics 'Graphics drawing on the print bitmap

    ''' <summary>
    ''' Raised at the start of each PrintPage event; 1 prints the first page and any other value
    ''' prints the second.
    ''' </summary>
    Private PageNumber As Integer

    ''' <summary>
    ''' Print palette copied into the gr colors by ResetPrintOrigin and by PrintPage1 and
    ''' PrintPage2.
    ''' </summary>
    Private ptrBackcolor, ptrPrimaryForecolor, ptrSecondaryForecolor As Color

    Private components As System.ComponentModel.IContainer
    Private TitleType, TitleView, TitleCalc, TitleAudit As String
    Private InputFromlocalSearch, EnableFirstDraw, CalculateEnabled, PlotEnabled As Boolean
    Private MLDProc() As Double
    Private MLDProcessStart As Integer
    Private scrBackcolor, scrComponentLine, scrComponentTerminal, scrSilk, scrDot, scrGoal As Color
    Private scrAssembly, scrCourtyard, scrLand, scrText, scrGrid As Color
    Private EntryOK, EnablePreview, TrimHeel, Polarity, DrawR1, DrawR2 As Boolean
    Private txtMsg, txtPreview, txtWarning, usrNameSuffix, ZENVEREXComponent, ZENVEREXProcess As String
    Private SearchLandName, ListviewSelectedPart, OldSearchStr, NewSearchStr, LandName As String
    Private LandNameColumn, NumberofAttributes As Integer
    Private LItem As ListViewItem
    Private LItems As ListView.SelectedListViewItemCollection
    Private Attributes(), Values(), ColumnText() As String
    Private TermW, TermT, BodyZ, PadC, CYW, SilkW, SilkH, HalfSilkW, HalfSilkH, HalfTermT, HalfTermW As Integer
    Private TermZ3, HalfBodyH, HalfBodyZ, BodyTopW, DFillet, OriginBodyW, OriginBodyTopW, OriginBodyH As Integer
    Private OriginTermW, GeneralW, GeneralH As Integer

    Public Delegate Sub MLDWebEventHandler()
    Public Delegate Sub MLDParseFailEventHandler()
    Public Delegate Sub OpenMLDPrefEventHandler()
    Public Delegate Sub OpenMLDWizardEventHandler()

    ''' <summary>
    ''' Runs once per printed page; setting HasMorePages to True on page one makes the print
    ''' controller raise it again for page two.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            ' Paper and margin sizes are in hundredths of an inch, as System.Drawing.Printing
            ' reports them.
            Dim ps As Printing.PaperSize = PrintDocument1.DefaultPageSettings.PaperSize
            Dim pageWidth As Integer = ps.Width
            Dim pageHeight As Integer = ps.Height


            'use the default page settings
            Dim pageMargins As Printing.Margins = PrintDocument1.DefaultPageSettings.Margins
            Dim marginLeft As Integer = pageMargins.Left
            Dim marginRight As Integer = pageMargins.Right
            Dim marginTop As Integer = pageMargins.Top
            Dim marginBottom As Integer = pageMargins.Bottom

            ' The picture column starts 24 units below the top margin, leaving room for the
            ' two-line heading.
            Dim PrimaryBoundaryTM As Integer = marginTop + 24
            ' Page height is read from the paper size, in hundredths of an inch. An 11-inch page
            ' with 100 margins top and bottom gives 876 below PrimaryBoundaryTM.
            Dim PrimaryBoundaryHeight As Integer = (pageHeight - marginTop - marginBottom - 24)
            ' Fixed left edge for the picture column, to the right of the text blocks drawn at
            ' marginLeft.
            Dim PrimaryBoundaryLM As Integer = 450
            Dim PrimaryBoundaryWidth As Integer


            Dim font As New Font("Times New Roman", 10)
            Dim monoFont As New Font("Courier New", 10)
            Dim underlinedFont As New Font("Times New Roman", 10, FontStyle.Underline)


            Dim x As Integer = marginLeft
            Dim y As Integer = marginTop
            Dim units As String = "(Dimensions are in millimeters)"
            Dim companyName As String = "PrivaRio, Inc.  -  "
            Dim website As String = "www.PrivaRio.com"

            ' Raised before the test, so the first event of a job sees 1.
            PageNumber = PageNumber + 1

            If PageNumber = 1 Then
                'First page
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & units, font, Brushes.Black, marginLeft, marginTop)
                ' The footer sits one underlined-font height above the bottom margin, e.g. 1100 -
                ' 100 - height on an 11-inch page.
                y = pageHeight - marginBottom - underlinedFont.Height

                e.Graphics.DrawString(companyName, font, Brushes.Black, marginLeft, y)
                e.Graphics.DrawString(website, underlinedFont, Brushes.Black, marginLeft + 128, y)

                Dim text As String = "Component" & vbCrLf & vbCrLf
                text = text & "Family - " & ComboBoxFamily.SelectedItem & vbCrLf
                text = text & "Lmin_______________" + TextBoxLmin.Text + vbCrLf
                text = text & "Lmax_______________" + TextBoxLmax.Text + vbCrLf
                text = text & "Smin*______________" + txtSmin.Text + vbCrLf
                text = text & "Smax*______________" + txtSmax.Text + vbCrLf
                text = text & "Tmin_______________" + TextBoxTmin.Text + vbCrLf
                text = text & "Tmax_______________" + TextBoxTmax.Text + vbCrLf
                text = text & "TWmin______________" + TextBoxTWmin.Text + vbCrLf
                text = text & "TWmax______________" + TextBoxTWmax.Text + vbCrLf
                text = text & "Wmin_______________" + TextBoxWmin.Text + vbCrLf
                text = text & "Wmax_______________" + TextBoxWmax.Text + vbCrLf
                text = text & "Hmax_______________" + TextBoxHmax.Text + vbCrLf
                text = text & "*Calculated value"
                ' The three text blocks on each page start at fixed offsets of 72, 456 and 792
                ' below the top margin.
                y = marginTop + 72
                e.Graphics.DrawString(text, monoFont, Brushes.Black, x, y)

                text = "Solder Joint Goals" + vbCrLf
                text = text & "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                text = text & "Toe Goal__________" + txtInsideGoal.Text + vbCrLf
                text = text & "Toe min.__________" + txtToeMin.Text + vbCrLf
                text = text & "Toe max.__________" + txtToeMax.Text + vbCrLf
                text = text & "Heel Goal_________" + txtOutSideGoal.Text + vbCrLf
                text = text & "Heel Min._________" + txtHeelMin.Text + vbCrLf
                text = text & "Heel max._________" + txtHeelMax.Text + vbCrLf
                text = text & "Side Goal_________" + txtSideGoal.Text + vbCrLf
                text = text & "Side Min._________" + txtSideMin.Text + vbCrLf
                text = text & "Side max._________" + txtSideMax.Text + vbCrLf
                text = text & "G Min.____________" + txtG1min.Text + vbCrLf
                text = text & "Z Max.____________" + txtZ1max.Text + vbCrLf
                y = marginTop + 456
                e.Graphics.DrawString(text, monoFont, Brushes.Black, x, y)

                text = "Land Pattern" & vbCrLf & vbCrLf
                text = text & "C1_________________" + txtC1.Text + vbCrLf
                text = text & "X1_________________" + txtX1.Text + vbCrLf
                text = text & "Y1_________________" + txtY1.Text + vbCrLf
                y = marginTop + 792
                e.Graphics.DrawString(text, monoFont, Brushes.Black, x, y)

                ' Must run before ScaleH is computed, because it recreates GrPrint and fills it
                ' with this page's drawings.
                PrintPage1()


                ' The bitmap is scaled by height only, and the same factor sets the width so the
                ' pictures keep their aspect ratio. With 100 margins the height is 876 and the 600
                ' x 1950 bitmap prints about 270 wide, placed 450 in from the left.
                Dim ScaleH As Double = PrimaryBoundaryHeight / GrPrint.Height
                Dim PrimBoundaryW As Integer = ScaleH * GrPrint.Width
                Dim PrimaryBoundary As New Rectangle(PrimaryBoundaryLM, PrimaryBoundaryTM, PrimBoundaryW, PrimaryBoundaryHeight)
                Dim printGraph As Rectangle = PrimaryBoundary
                e.Graphics.DrawImage(GrPrint, printGraph)

                ' Requests a second PrintPage event for page two.
                e.HasMorePages = True
            Else
                'page 2

                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & units, font, Brushes.Black, marginLeft, marginTop)
                y = pageHeight - marginBottom - underlinedFont.Height

                e.Graphics.DrawString(companyName, font, Brushes.Black, marginLeft, y)
                e.Graphics.DrawString(website, underlinedFont, Brushes.Black, marginLeft + 128, y)

                Dim text As String = "Silk Screen" & vbCrLf & vbCrLf
                text = text & "R1_________________" + txtR1.Text + vbCrLf
                text = text & "R2_________________" + txtR2.Text
                y = marginTop + 72
                e.Graphics.DrawString(text, monoFont, Brushes.Black, x, y)

                text = "Courtyard" & vbCrLf & vbCrLf
                text = text & "Courtyrd Excess____" + TextBoxCYExcess.Text + vbCrLf
                text = text & "V1_________________" + txtV1.Text + vbCrLf
                text = text & "V2_________________" + txtV2.Text
                y = marginTop + 456
                e.Graphics.DrawString(text, monoFont, Brushes.Black, x, y)

                text = "Assembly" & vbCrLf & vbCrLf
                text = text & "R1_________________" + txtR1.Text + vbCrLf
                text = text & "R2_________________" + txtR2.Text
                y = marginTop + 792
                e.Graphics.DrawString(text, monoFont, Brushes.Black, x, y)

                ' Redraws GrPrint with the silk, courtyard and assembly drawings, using the
                ' DrawScale left by PrintPage1.
                PrintPage2()


                Dim ScaleH As Double = PrimaryBoundaryHeight / GrPrint.Height
                Dim PrimBoundaryW As Integer = ScaleH * GrPrint.Width
                Dim PrimaryBoundary As New Rectangle(PrimaryBoundaryLM, PrimaryBoundaryTM, PrimBoundaryW, PrimaryBoundaryHeight)
                Dim printGraph As Rectangle = PrimaryBoundary
                e.Graphics.DrawImage(GrPrint, printGraph)

                ' Ends the job after page two.
                e.HasMorePages = False
            End If
            font.Dispose()
            monoFont.Dispose()
            underlinedFont.Dispose()
        Catch ex As Exception
            ' Any exception during the page is reported in a message box instead of reaching the
            ' print controller.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Renders the component, the goals over the calculated land, and the land with pin numbers,
    ''' stacked top to bottom on a new print bitmap.
    ''' </summary>
    Public Sub PrintPage1()
        WindowW = 600
        WindowH = 600
        ' Fit ratios per axis; e.g. MaxW 300 and MaxH 200 give 2 and 3, and the smaller, 2, is
        ' kept so both axes fit.
        Dim DrawScaleW As Single = WindowW / MaxW
        Dim DrawScaleH As Single = WindowH / MaxH

        If DrawScaleW < DrawScaleH Then
            DrawScaleInit = DrawScaleW
        Else
            DrawScaleInit = DrawScaleH
        End If

        DrawScale = DrawScaleInit

        grBackcolor = ptrBackcolor

        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        ' After this, drawing coordinates are in model units and are multiplied by DrawScale on
        ' the bitmap.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Starts from the home offsets so the first drawing sits at the top of the bitmap.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()

        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawCompStd()

        ' Moves the next drawing down 1.2 window heights in model units; with DrawScale 2 that is
        ' 1.2 * 600 / 2 = 360 units.
        OffsetH = 1.2 * WindowH / DrawScale + OffsetH
        ResetPrintOrigin()
        SetObjectOrigins()

        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        DrawCalculatedLand()
        DrawGoalsStd()

        OffsetH = 1 * WindowH / DrawScale + OffsetH
        ResetPrintOrigin()
        SetObjectOrigins()

        ' Set after ResetPrintOrigin, which clears LandIsTop and DrawPinNumbers.
        LandIsTop = True
        DrawPinNumbers = True
        DrawCalculatedLand()

    End Sub

    ''' <summary>
    ''' Renders silk, courtyard and assembly drawings, each over the calculated land; it keeps
    ''' OffsetW from the previous drawing and takes WindowW, WindowH and DrawScale as PrintPage1
    ''' left them.
    ''' </summary>
    Public Sub PrintPage2()


        grBackcolor = ptrBackcolor

        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()
        DrawCalculatedLand()

        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd()

        ' Drawings on this page are spaced 1.1 window heights apart in model units.
        OffsetH = 1.1 * WindowH / DrawScale + OffsetH
        ResetPrintOrigin()
        SetObjectOrigins()

        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCYStd()

        OffsetH = 1.1 * WindowH / DrawScale + OffsetH
        ResetPrintOrigin()
        SetObjectOrigins()

        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsyStd()


        ' Queues a repaint of the form.
        Me.Invalidate()


    End Sub

    ''' <summary>
    ''' Places the drawing origin so the component extent is centered in the window, then restores
    ''' default layer flags and colors.
    ''' </summary>
    Public Sub ResetPrintOrigin()
        Dim BodyCenterFactorW, BodyCenterFactorH As Double
        ' Algebraically OriginW = 0.5 * WindowW / DrawScale + (MaxW - BodyW) / 2 + OffsetW; e.g.
        ' WindowW 600, DrawScale 2, MaxW 300, BodyW 100 give 150 + 100 = 250 plus OffsetW.
        BodyCenterFactorW = BodyW / 2 / MaxW '0~0.5
        OriginW = 0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * BodyCenterFactorW + OffsetW
        BodyCenterFactorH = BodyH / 2 / MaxH
        ' The height term has the opposite sign: 0.5 * WindowH / DrawScale - (MaxH - BodyH) / 2 +
        ' OffsetH.
        OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * BodyCenterFactorH + OffsetH

        ' Each drawing starts with no highlighted layer, dimensions on and pin numbers off.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
        DrawDimens = True
        DrawPinNumbers = False

        ' Terminals, text and grid default to the primary color and outlines to the secondary, so
        ' only the layer a caller turns on stands out.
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

    ''' <summary>
    ''' Disposes the previous Graphics and bitmap before replacing them, so a Graphics returned by
    ''' an earlier call must not be used after the next one.
    ''' </summary>
    Public Function GetPrintGraphicsObject() As Graphics
        Dim w As Integer = 1 * WindowW
        ' Three and a quarter window heights, 1950 for a 600 window, so three drawings stacked at
        ' offsets of about one window height fit on one bitmap.
        Dim h As Integer = 3.25 * WindowH
        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(w, h)
        Dim NewGraphic As Graphics = Graphics.FromImage(GrPrint)
        GrPrintGraphics = NewGraphic

        Return NewGraphic
    End Function

End Class
