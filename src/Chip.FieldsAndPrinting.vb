' Prints a two-page datasheet for the land pattern shown on the form. The PrintPage handler uses
' the PageNumber field to choose which page to print. Page 1 writes the component, solder joint
' goal and land pattern text blocks, and PrintPage1 draws the matching pictures. Page 2 writes the
' silk screen, courtyard and assembly blocks, and PrintPage2 draws those. Each print routine draws
' its sections into one tall off-screen bitmap from GetPrintGraphicsObject, moving down between
' sections by changing OffsetH. Before each section it calls ResetPrintOrigin, which re-centres
' the origin and dims every layer, and the section then highlights its own layer.
#Region "Imports"
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
#End Region

Partial Public Class Chip
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'colors
    Dim grBackcolor, grComponentLine, grComponentTerminal, grSilk, grDot As Color

    ''' <summary>
    ''' Layer colours used while drawing for print; ResetPrintOrigin overwrites all of these before
    ''' each section is drawn.
    ''' </summary>
    Dim grGoal As Color
    Dim grAssembly As Color
    Dim grCourtyard As Color
    Dim grLand As Color
    Dim grGrid As Color

    'booleans
    Dim ComponentIsTop, GoalIsTop, AssemblyIsTop, SilkIsTop, CourtyardIsTop, LandIsTop As Boolean

    ''' <summary>
    ''' Body and terminal sizes in drawing units; ResetPrintOrigin uses them to centre the part in
    ''' each printed section.
    ''' </summary>
    Dim BodyW, TermW As Integer

    ''' <summary>
    ''' The smaller of the horizontal and vertical fit factors from PrintPage1, so the whole part
    ''' fits the 600-unit print window.
    ''' </summary>
    Dim DrawScaleInit As Single

    'Variables used by print part of the form 
    Dim OriginW As Integer         'window origin (upper left corner of drawing space) X value
    ''' <summary>
    ''' Vertical counterpart of OriginW, recomputed by ResetPrintOrigin for each printed section.
    ''' </summary>
    Dim OriginH As Integer         'window origin (upper left corner of drawing space) Y value

    ''' <summary>
    ''' Used as a divisor in PrintPage1 to work out the fit factor and in ResetPrintOrigin to centre
    ''' the drawing.
    ''' </summary>
    Dim MaxW As Integer   'left most extent
    Dim MaxH As Integer    'top most extent

    ''' <summary>
    ''' Only the land section on page 1 turns this on; ResetPrintOrigin clears it for every other
    ''' section.
    ''' </summary>
    Dim DrawPinNumbers As Boolean    'draw the pin numbers

    ''' <summary>
    ''' Chooses between printing the R1/R2 silk values and a note that the pattern is too small for
    ''' silk screen.
    ''' </summary>
    Dim DrawSilk As Boolean         'draw silk screen, yes or no

    ' drawing areas

    'print document object
    Dim GrPrint As Bitmap
    ' graphics object drawing on GrPrint
    Dim GrPrintGraphics As Graphics
    ' Printer page number
    Dim PageNumber As Integer     ' Current page of printing

    ''' <summary>
    ''' The print colours: the background fills the bitmap, the primary colour marks the highlighted
    ''' layer, and the secondary colour draws the dimmed context layers.
    ''' </summary>
    Dim ptrBackcolor As Color           'set in preferences
    Dim ptrPrimaryForecolor As Color    'set in preferences
    Dim ptrSecondaryForecolor As Color  'set in preferences

    Private components As System.ComponentModel.IContainer
    Dim TitleType, TitleView, TitleCalc, TitleAudit As String
    Dim txtMsg, txtPreview, txtWarning, usrNameSuffix As String
    Dim ZENVEREXComponent, ZENVEREXProcess As String
    Dim OldSearchStr, NewSearchStr, SearchLandName, ListviewSelectedPart, LandName As String
    Dim CalculateEnabled, PlotEnabled, EnableFirstDraw, EnablePreview, EntryOK, InputFromLocalSearch As Boolean
    Dim DrawR1, DrawR2, DrawDimple, Polarity, TrimHeel As Boolean
    Dim Process As Integer
    Dim CHPProcessStart As Integer
    Dim LandNameColumn, NumberofAttributes As Integer
    Dim ChipProc(,) As Double
    Dim Attributes(), Values(), ColumnText() As String
    Dim LItem As ListViewItem
    Dim LItems As ListView.SelectedListViewItemCollection
    Dim scrBackcolor, scrComponentLine, scrComponentTerminal, scrSilk, scrDot, scrGoal As Color
    Dim scrAssembly, scrCourtyard, scrLand, scrText, scrGrid As Color
    Dim CYW, CYH, PadW, PadH, PadC, PadW2, PadH2, HalfC, SilkW2, SilkH2 As Integer
    Dim TermT, TermW2, TermZ, TermZ2, OriginBodyW, OriginTermW, OriginCYW, OriginCYH, EndWExtend As Integer

    ''' <summary>
    ''' Events raised with no arguments through the parameterless delegate types below.
    ''' </summary>
    Public Event OpenCHPWizard As OpenCHPWizardEventHandler
    Public Event CHPWeb As CHPWebEventHandler

    Public Delegate Sub CHPParseFailEventHandler()
    Public Delegate Sub CHPWebEventHandler()
    Public Delegate Sub OpenCHPPrefEventHandler()
    Public Delegate Sub OpenCHPWizardEventHandler()

#End Region

#Region "Print Job"

    ''' <summary>
    ''' Called once per page, and PageNumber decides which page this is. A value of 1 gives page 1;
    ''' any other value gives page 2. All positions come from the default page settings in
    ''' hundredths of an inch. Text goes down the left margin, and the drawing is placed in a
    ''' rectangle 450 units from the page's left edge.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Wpg, Hpg, leftMargin, rightMargin, topMargin, bottomMargin, Gtop, GlineHeight As Integer
        Dim GHeight, GWidth As Integer
        Dim myFont, myFont2 As Font
        Dim myText, DataSheetSource, siteURL As String
        Dim NewHeightPCT As Double
        Try

            ' Paper and margin sizes are in hundredths of an inch, so 100 units equal one inch on
            ' the page.
            Dim pgSize As Printing.PaperSize = Me.PrintDocument1.DefaultPageSettings.PaperSize
            Wpg = CInt(pgSize.Width)
            Hpg = CInt(pgSize.Height)
            Dim pgMargin As Printing.Margins = Me.PrintDocument1.DefaultPageSettings.Margins
            leftMargin = CInt(pgMargin.Left)
            topMargin = CInt(pgMargin.Top)
            rightMargin = CInt(pgMargin.Right)
            bottomMargin = CInt(pgMargin.Bottom)
            ' The drawing starts 24 units below the top margin, leaving room for the title line.
            Gtop = topMargin + 24
            ' Height is the selected paper's height in hundredths of an inch, 1100 on letter paper.
            GHeight = Hpg - topMargin - bottomMargin - 24
            ' Used as the X position of the drawing rectangle, not as its width.
            GWidth = 450

            myFont = New Font("Times New Roman", 10)
            myFont2 = New Font("Courier New", 10)
            Dim printFont3 As New Font("Times New Roman", 10, FontStyle.Underline)
            Dim FLeft As Integer = leftMargin
            Dim Ftop As Integer = topMargin

            myText = "(Dimensions are in millimeters)"
            DataSheetSource = "Example Layout Tools, Inc.  -  "
            siteURL = "www.layouttools.example"

            ' PageNumber is only incremented here, so it must be reset elsewhere before a new
            ' print job.
            PageNumber = PageNumber + 1
            If PageNumber = 1 Then
                ' Print Page 1 of the printjob

                e.Graphics.DrawString("Datasheet for: " & Me.TextBoxlandName.Text & " (1 of 2)" & ControlChars.NewLine & myText, myFont, Brushes.Black, leftMargin, topMargin)
                ' The footer sits on the bottom margin, one underlined-font line high.
                Ftop = Hpg - bottomMargin - printFont3.Height
                e.Graphics.DrawString(DataSheetSource, myFont, Brushes.Black, leftMargin, Ftop)
                e.Graphics.DrawString(siteURL, printFont3, Brushes.Black, leftMargin + 128, Ftop)

                ' print component information
                myText = "Component" & ControlChars.NewLine & ControlChars.NewLine
                myText = myText & "Family - " & Me.ComboBoxFamily.SelectedItem & ControlChars.NewLine
                myText = myText & "Lmin_______________" & Me.TextBoxLmin.Text & ControlChars.NewLine
                myText = myText & "Lmax_______________" & Me.TextBoxLmax.Text & ControlChars.NewLine
                myText = myText & "Smin*______________" & Me.txtSmin.Text & ControlChars.NewLine
                myText = myText & "Smax*______________" & Me.txtSmax.Text & ControlChars.NewLine
                myText = myText & "Tmin_______________" & Me.TextBoxTmin.Text & ControlChars.NewLine
                myText = myText & "Tmax_______________" & Me.TextBoxTmax.Text & ControlChars.NewLine
                myText = myText & "Wmin_______________" & Me.TextBoxWmin.Text & ControlChars.NewLine
                myText = myText & "Wmax_______________" & Me.TextBoxWmax.Text & ControlChars.NewLine
                myText = myText & "Hmax_______________" & Me.TextBoxHmax.Text & ControlChars.NewLine
                myText = myText & "*Calculated value"

                ' The three text blocks sit at 72, 456 and 792 units below the top margin, so they
                ' line up with the three stacked drawing sections.
                Ftop = topMargin + 72
                e.Graphics.DrawString(myText, myFont2, Brushes.Black, FLeft, Ftop)

                ' print the solder joint goals box
                myText = "Solder Joint Goals" & ControlChars.NewLine
                myText = myText & "Environment is " & Me.ComboBoxEnvironment.SelectedItem & ControlChars.NewLine & ControlChars.NewLine
                myText = myText & "Toe Goal__________" & Me.txtOutSideGoal.Text & ControlChars.NewLine
                myText = myText & "Toe min.__________" & Me.txtToeMin.Text & ControlChars.NewLine
                myText = myText & "Toe max.__________" & Me.txtToeMax.Text & ControlChars.NewLine
                myText = myText & "Heel Goal_________" & Me.txtInsideGoal.Text & ControlChars.NewLine
                myText = myText & "Heel Min._________" & Me.txtHeelMin.Text & ControlChars.NewLine
                myText = myText & "Heel max._________" & Me.txtHeelMax.Text & ControlChars.NewLine
                myText = myText & "Side Goal_________" & Me.txtSideGoal.Text & ControlChars.NewLine
                myText = myText & "Side Min._________" & Me.txtSideMin.Text & ControlChars.NewLine
                myText = myText & "Side max._________" & Me.txtSideMax.Text & ControlChars.NewLine
                myText = myText & "G Min.____________" & Me.txtG1min.Text & ControlChars.NewLine
                myText = myText & "Z Max.____________" & Me.txtZ1max.Text & ControlChars.NewLine

                Ftop = topMargin + 456
                e.Graphics.DrawString(myText, myFont2, Brushes.Black, FLeft, Ftop)

                ' print the Land Pattern box
                myText = "Land Pattern" & ControlChars.NewLine & ControlChars.NewLine
                myText = myText & "C1_________________" & Me.txtC1.Text & ControlChars.NewLine
                myText = myText & "X1_________________" & Me.txtX1.Text & ControlChars.NewLine
                myText = myText & "Y1_________________" & Me.txtY1.Text & ControlChars.NewLine

                Ftop = topMargin + 792
                e.Graphics.DrawString(myText, myFont2, Brushes.Black, FLeft, Ftop)

                ' Print the drawing

                PrintPage1()

                ' The bitmap is scaled to fill GHeight, and its width is scaled by the same ratio
                ' to keep its shape. For example, a 600 x 1950 bitmap with 100 top and bottom
                ' margins gives GHeight 876, a ratio of about 0.45, and a width of 270.
                NewHeightPCT = GHeight / GrPrint.Height
                GlineHeight = CInt((NewHeightPCT * GrPrint.Width))
                ' The width comes from GlineHeight, which is the scaled bitmap width despite its
                ' name.
                Dim PrintRectangle2 As New Rectangle(GWidth, Gtop, GlineHeight, GHeight)

                Dim Grect2 As Rectangle
                Grect2 = PrintRectangle2
                e.Graphics.DrawImage(GrPrint, Grect2)
                ' Setting this makes the printing system raise PrintPage again, which prints page
                ' 2.
                e.HasMorePages = True
            Else
                ' Print Page 2 of the printjob
                e.Graphics.DrawString("Datasheet for: " & Me.TextBoxlandName.Text & " (2 of 2)" & ControlChars.NewLine & myText, myFont, Brushes.Black, leftMargin, topMargin)
                Ftop = Hpg - bottomMargin - printFont3.Height
                e.Graphics.DrawString(DataSheetSource, myFont, Brushes.Black, leftMargin, Ftop)
                e.Graphics.DrawString(siteURL, printFont3, Brushes.Black, leftMargin + 128, Ftop)

                ' print silk screen information
                myText = "Silk Screen" & ControlChars.NewLine & ControlChars.NewLine
                If DrawSilk = True Then
                    myText = myText & "R1_________________" & txtR1.Text & ControlChars.NewLine
                    myText = myText & "R2_________________" & txtR2.Text
                Else
                    myText = myText & "Land pattern is too" & ControlChars.NewLine & "small for silkscreen"
                End If

                Ftop = topMargin + 72
                e.Graphics.DrawString(myText, myFont2, Brushes.Black, FLeft, Ftop)

                ' print courtyard information
                myText = "Courtyard" & ControlChars.NewLine & ControlChars.NewLine
                myText = myText & "Courtyrd Excess____" & Me.TextBoxCYExcess.Text & ControlChars.NewLine
                myText = myText & "V1_________________" & txtV1.Text & ControlChars.NewLine
                myText = myText & "V2_________________" & txtV2.Text

                Ftop = topMargin + 456
                e.Graphics.DrawString(myText, myFont2, Brushes.Black, FLeft, Ftop)

                ' print Assembly information
                myText = "Assembly" & ControlChars.NewLine & ControlChars.NewLine
                ' Assemblies shorter than 3.2 in nominal length are listed by V1 and V2 less 0.10,
                ' so a V1 of 1.50 prints as 1.40. Longer parts are listed by their nominal length
                ' and width.
                If ModuleTwoPinCalc.TwoPinCalc.L1nom < 3.2 Then

                    myText = myText & "V1 - 0.10__________" & (ModuleTwoPinCalc.TwoPinCalc.V1 - 0.1).ToString("0.00") & ControlChars.NewLine
                    myText = myText & "V2 - 0.10__________" & (ModuleTwoPinCalc.TwoPinCalc.V2 - 0.1).ToString("0.00")

                Else

                    myText = myText & "Lnom_______________" & ModuleTwoPinCalc.TwoPinCalc.L1nom.ToString("0.00") & ControlChars.NewLine
                    myText = myText & "Wnom_______________" & ModuleTwoPinCalc.TwoPinCalc.W1nom.ToString("0.00")

                End If

                Ftop = topMargin + 792
                e.Graphics.DrawString(myText, myFont2, Brushes.Black, FLeft, Ftop)

                ' Print the drawing

                PrintPage2()

                ' The page 2 bitmap is scaled exactly as on page 1, using the new bitmap made by
                ' PrintPage2.
                NewHeightPCT = GHeight / GrPrint.Height
                GlineHeight = CInt((NewHeightPCT * GrPrint.Width))
                Dim PrintRectangle2 As New Rectangle(GWidth, Gtop, GlineHeight, GHeight)

                Dim Grect2 As Rectangle
                Grect2 = PrintRectangle2
                e.Graphics.DrawImage(GrPrint, Grect2)
                ' Ends the job after page 2.
                e.HasMorePages = False
            End If
            myFont.Dispose()
            myFont2.Dispose()
            printFont3.Dispose()
        Catch ex As Exception
            ' Any failure shows this message and skips the rest of the page. HasMorePages stays
            ' False unless it was already set, so the job stops there.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the page 1 pictures top to bottom into a new print bitmap: the component, then the
    ''' goals over the land, then the land with pin numbers. It also sets DrawScale, which
    ''' PrintPage2 reuses without recomputing, so page 1 must be drawn first.
    ''' </summary>
    Public Sub PrintPage1()
        Dim Xfactor, Yfactor As Single

        'setup Component Drawing
        ' initialize values

        WindowW = 600
        WindowH = 600
        ' For example, MaxW 300 and MaxH 200 give factors 2 and 3. The smaller one, 2, is kept so
        ' both dimensions fit.
        Xfactor = CSng(WindowW / MaxW)
        Yfactor = CSng(WindowH / MaxH)
        If Xfactor < Yfactor Then
            DrawScaleInit = Xfactor
        Else
            DrawScaleInit = Yfactor
        End If

        DrawScale = DrawScaleInit

        grBackcolor = ptrBackcolor

        ' setup the print graphics
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        ' From here on, drawing calls use drawing units, and every unit is multiplied by DrawScale
        ' in bitmap pixels.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' draw the component
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ' ResetPrintOrigin must come before the highlight settings, because it clears all top
        ' flags and dims all colours.
        ResetPrintOrigin()
        ' Object origins are recomputed from the new OriginW and OriginH, so each section is
        ' placed from the current offsets.
        SetObjectOrigins()

        grComponentLine = ptrPrimaryForecolor        'NOT HARDCODED
        ComponentIsTop = True
        DrawCompStd()

        ' draw goals
        OffsetH = CInt(OffsetH + 1.2 * WindowH / DrawScale)
        ResetPrintOrigin()
        SetObjectOrigins()

        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        ' The land is drawn first in the dim colour so the goals drawn next appear on top of it.
        DrawCalculatedLand()
        DrawGoalsStd()

        ' draw calculated Land Pattern 
        OffsetH = CInt(CSng(OffsetH + 1 * WindowH / DrawScale))
        ResetPrintOrigin()
        SetObjectOrigins()

        LandIsTop = True
        ' Set after ResetPrintOrigin, which would otherwise clear it.
        DrawPinNumbers = True
        DrawCalculatedLand()
    End Sub
    ''' <summary>
    ''' Draws the page 2 pictures into a fresh bitmap: silk screen over the land, courtyard over the
    ''' land, then assembly. It reuses the DrawScale, WindowW, WindowH and OffsetW left by
    ''' PrintPage1. The page 1 bitmap must already be on paper, because this call disposes it.
    ''' </summary>
    Public Sub PrintPage2()
        ' draw the silk screen 

        grBackcolor = ptrBackcolor

        ' set up the graphics for printing
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Only the vertical offset goes back home; the horizontal offset keeps the value
        ' PrintPage1 set.
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()

        DrawCalculatedLand()

        SilkIsTop = True
        grSilk = ptrPrimaryForecolor                   'NOT HARDCODED
        grDot = ptrPrimaryForecolor         'NOT HARDCODED
        DrawSilkStd()


        ' Sections on page 2 are spaced 1.1 window heights apart, 330 units at DrawScale 2.
        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale)
        ResetPrintOrigin()
        SetObjectOrigins()

        grCourtyard = ptrPrimaryForecolor          'NOT HARDCODED
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCYStd()

        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale)
        ResetPrintOrigin()
        SetObjectOrigins()

        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor                     'NOT HARDCODED
        DrawAsyStd()
        ' Asks the form to repaint itself after printing has changed the shared drawing state.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Sets the origin to the window centre in drawing units, adjusted by the extents, then adds
    ''' the current offsets. Because MaxW*(BodyW/2/MaxW) is just BodyW/2, WindowW 600, DrawScale 2,
    ''' MaxW 300, BodyW 100 and OffsetW 0 give 150 + 150 - 50 = 250. The vertical origin uses TermW
    ''' instead: with MaxH 200 and TermW 40 it is 150 - 100 + 20 = 70.
    ''' </summary>
    Public Sub ResetPrintOrigin()
        'set the origin so that the drawing objects are centered on the printed page
        Dim OrBodyW, OrBodyH As Double

        OrBodyW = (BodyW / 2 / MaxW)
        OriginW = CInt(0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * (OrBodyW) + OffsetW)
        OrBodyH = (TermW / 2 / MaxH)
        OriginH = CInt(0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * (OrBodyH) + OffsetH)

        ' Every layer is reset to not-on-top, so each caller marks just the layer it means to
        ' highlight.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
        DrawDimens = True
        DrawPinNumbers = False

        ' Context layers get the secondary colour, while terminals, text and grid stay in the
        ' primary colour.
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
    ''' Makes a bitmap one window wide and 3.25 windows tall, 600 by 1950 at the print window size.
    ''' That is tall enough for three stacked sections spaced about one window apart.
    ''' </summary>
    Public Function GetPrintGraphicsObject() As Graphics
        Dim ImageWidth, ImageHeight As Integer
        ImageWidth = 1 * WindowW
        ImageHeight = CInt(3.25 * WindowH)
        ' The previous graphics object and bitmap are disposed before new ones are made. Any
        ' earlier print image must be drawn to the page before this is called again.
        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(ImageWidth, ImageHeight)
        GrPrintGraphics = Graphics.FromImage(GrPrint)
        GetPrintGraphicsObject = GrPrintGraphics
    End Function

#End Region
End Class
