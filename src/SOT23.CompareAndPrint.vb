Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

#Region  "Variables, etc"

#End Region

#Region "Controls"
#End Region

#Region "Comparison Functions"
    ''' <summary>
    ''' Checks the decrypted library record in strComponent against the entered dimensions. Found is
    ''' set only when every checked field is in range. It is never cleared here, so the caller must
    ''' reset it before each call.
    ''' </summary>
    Public Sub CompareSOT23()
        Dim itm As String
        Dim num As Integer = 0
        Dim Fields() As String
        Dim Items As System.Collections.IEnumerator
        Dim CurrentValue As String
        Dim highR, lowR As Double
        On Error GoTo Handler
        ' The stored text is replaced by its decrypted form. An empty result exits with Found and
        ' FatalError left as they were.
        strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)
        If (strComponent = "") Then Exit Sub 'error on password
        itm = strComponent
        ' Field order is fixed: 1 package name, 2 pitch, 3 pin count, 4 to 12 Lmin, Lmax, Tmin,
        ' Tmax, Wmin, Wmax, Amax, Bmax, Hmax.
        Fields = itm.Split(";")
        Items = Fields.GetEnumerator()
        While Items.MoveNext
            num += 1
            CurrentValue = Items.Current.ToString
            If num = 1 Then
                If CurrentValue <> "SOT23" Then GoTo EndSearch
            ElseIf num = 3 Then
                ' SelectedIndex 1 to 4 require 3, 5, 6 or 8 pins. Any other index accepts any pin
                ' count.
                If ComboBoxPins.SelectedIndex = 1 Then
                    If CurrentValue <> "3" Then GoTo EndSearch
                ElseIf ComboBoxPins.SelectedIndex = 2 Then
                    If CurrentValue <> "5" Then GoTo EndSearch
                ElseIf ComboBoxPins.SelectedIndex = 3 Then
                    If CurrentValue <> "6" Then GoTo EndSearch
                ElseIf ComboBoxPins.SelectedIndex = 4 Then
                    If CurrentValue <> "8" Then GoTo EndSearch
                End If
            Else
                ' Every field other than 1 and 3 goes through CDbl, even fields past 12 that are
                ' never compared. A non-numeric stored field therefore jumps to Handler. With a
                ' factor of 1 and MatchTol 0.05, a stored 2.9 accepts 2.85 to 2.95.
                lowR = (CDbl(CurrentValue) * MainForm1.ConvFactor_u2mm) - MatchTol
                highR = (CDbl(CurrentValue) * MainForm1.ConvFactor_u2mm) + MatchTol
                ' Pitch ignores MatchTol and uses a fixed window of 0.005 mm each way, so a stored
                ' 0.95 accepts 0.945 to 0.955. A blank or non-numeric text box skips that field's
                ' check instead of rejecting the record.
                If (num = 2) And (IsNumeric(TextBoxPitch.Text)) Then
                    lowR = (CDbl(CurrentValue) * MainForm1.ConvFactor_u2mm) - 0.005
                    highR = (CDbl(CurrentValue) * MainForm1.ConvFactor_u2mm) + 0.005
                    If CDbl(TextBoxPitch.Text) > highR Or CDbl(TextBoxPitch.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 4) And (IsNumeric(TextBoxLmin.Text)) Then
                    If CDbl(TextBoxLmin.Text) > highR Or CDbl(TextBoxLmin.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 5) And (IsNumeric(TextBoxLmax.Text)) Then
                    If CDbl(TextBoxLmax.Text) > highR Or CDbl(TextBoxLmax.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 6) And (IsNumeric(TextBoxTmin.Text)) Then
                    If CDbl(TextBoxTmin.Text) > highR Or CDbl(TextBoxTmin.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 7) And (IsNumeric(TextBoxTmax.Text)) Then
                    If CDbl(TextBoxTmax.Text) > highR Or CDbl(TextBoxTmax.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 8) And (IsNumeric(TextBoxWmin.Text)) Then
                    If CDbl(TextBoxWmin.Text) > highR Or CDbl(TextBoxWmin.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 9) And (IsNumeric(TextBoxWmax.Text)) Then
                    If CDbl(TextBoxWmax.Text) > highR Or CDbl(TextBoxWmax.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 10) And (IsNumeric(TextBoxAmax.Text)) Then
                    If CDbl(TextBoxAmax.Text) > highR Or CDbl(TextBoxAmax.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 11) And (IsNumeric(TextBoxBmax.Text)) Then
                    If CDbl(TextBoxBmax.Text) > highR Or CDbl(TextBoxBmax.Text) < lowR Then GoTo EndSearch
                ElseIf (num = 12) And (IsNumeric(TextBoxHmax.Text)) Then
                    If CDbl(TextBoxHmax.Text) > highR Or CDbl(TextBoxHmax.Text) < lowR Then GoTo EndSearch
                End If
            End If
        End While
' Reached only when the loop ends without a mismatch. A record with fewer fields also lands here,
' since absent fields are never checked.
FoundIt:
        Found = True
        Exit Sub
' Any runtime error reports the record, resets the library choice to entry 0 and sets FatalError.
' It then falls into EndSearch with Found unchanged.
Handler:
        ModuleMessages.Messages.MessageErrDataStream(strComponent)
        ComboBoxLibrary.SelectedIndex = 0
        FatalError = True
EndSearch:
    End Sub
#End Region

#Region "Printing"

    ''' <summary>
    ''' Called once per page. PageNumber must be zero when printing starts; any value other than 1
    ''' prints page two.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'Prerequisite: Ensure variable setting DrawDimens is false. 
        'To print: 
        '   Component picture
        '   Goal picture
        '   Pattern/Layout picture
        '   Fabrication Data **
        '   Placement Data
        Dim leftMargin As Integer 'Left margin of page
        Dim topMargin As Integer 'Top margin of page
        Dim rightMargin As Integer 'Right margin of page
        Dim bottomMargin As Integer 'Bottom margin of page
        Dim pageWidth As Integer 'Width of the Page
        Dim pageHeight As Integer 'Height of the Page
        Dim PatternYoffset As Integer 'Distance from top where pattern should begin
        Dim pageImageHeight As Integer 'Printed size for the pattern
        Dim pageImageWidth As Integer 'Printed size for the pattern
        Dim Xcoordy As Integer 'x-coordy wrt center
        Dim Ycoordy As Integer 'y-coordy wrt center
        Dim PrintText As String 'for composite text strings
        Dim HeadLevel As String
        Dim FooterLeft, FooterRight As String

        Try
            pageWidth = PrintDocument1.DefaultPageSettings.PaperSize.Width
            pageHeight = PrintDocument1.DefaultPageSettings.PaperSize.Height
            leftMargin = PrintDocument1.DefaultPageSettings.Margins.Left
            topMargin = PrintDocument1.DefaultPageSettings.Margins.Top
            rightMargin = PrintDocument1.DefaultPageSettings.Margins.Right
            bottomMargin = PrintDocument1.DefaultPageSettings.Margins.Bottom
            ' The drawings start 24 units below the top margin, under the two-line header.
            PatternYoffset = topMargin + 24
            ' pageHeight is the paper height in the hundredths of an inch used by PrintDocument.
            ' On letter paper (1100) with top and bottom margins of 100, the image gets 876.
            pageImageHeight = pageHeight - topMargin - bottomMargin - 24
            ' Drawings sit at x = 450, to the right of the text column that starts at the left
            ' margin.
            pageImageWidth = 450
            Dim HeaderFont As New Font("Times New Roman", 10)
            Dim DataFont As New Font("Courier New", 10)
            Dim FooterFont As New Font("Times New Roman", 10, FontStyle.Underline)
            Xcoordy = leftMargin
            Ycoordy = topMargin
            HeadLevel = "(Dimensions are in millimeters)"
            FooterLeft = "Example Footprint Works, Inc.  -  "
            FooterRight = "www.footprintworks.example"
            ' Incremented before the test, so the first call prints page 1.
            PageNumber += 1
            If PageNumber = 1 Then 'page 1
                '--Draw the Header--
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & HeadLevel, HeaderFont, Brushes.Black, leftMargin, topMargin)
                Ycoordy = pageHeight - bottomMargin - FooterFont.Height
                e.Graphics.DrawString(FooterLeft, HeaderFont, Brushes.Black, leftMargin, Ycoordy)
                e.Graphics.DrawString(FooterRight, FooterFont, Brushes.Black, leftMargin + 128, Ycoordy)
                'Output Component data to page 1
                PrintText = "Component" & vbCrLf & vbCrLf
                PrintText = PrintText & "Pitch______________" & TextBoxPitch.Text & vbCrLf
                PrintText = PrintText & "Pins_______________" & ComboBoxPins.SelectedItem & vbCrLf
                PrintText = PrintText & "L1min______________" & TextBoxLmin.Text & vbCrLf
                PrintText = PrintText & "L1max______________" & TextBoxLmax.Text & vbCrLf
                PrintText = PrintText & "Smin*______________" & txtSmin.Text & vbCrLf
                PrintText = PrintText & "Smax*______________" & txtSmax.Text & vbCrLf
                PrintText = PrintText & "T1min______________" & TextBoxTmin.Text & vbCrLf
                PrintText = PrintText & "T1max______________" & TextBoxTmax.Text & vbCrLf
                PrintText = PrintText & "W1min______________" & TextBoxWmin.Text & vbCrLf
                PrintText = PrintText & "W1max______________" & TextBoxWmax.Text & vbCrLf
                PrintText = PrintText & "Amax_______________" & TextBoxAmax.Text & vbCrLf
                PrintText = PrintText & "Bmax_______________" & TextBoxBmax.Text & vbCrLf
                PrintText = PrintText & "Hmax_______________" & TextBoxHmax.Text & vbCrLf
                PrintText = PrintText & "*Calculated value"
                ' The three text blocks are placed at fixed offsets of 72, 456 and 792 below the
                ' top margin.
                Ycoordy = topMargin + 72
                e.Graphics.DrawString(PrintText, DataFont, Brushes.Black, Xcoordy, Ycoordy)

                'Output solder joint goals to page 1
                PrintText = "Solder Joint Goals" & vbCrLf
                PrintText = PrintText & "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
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
                PrintText = PrintText & "GX Min.____________" & txtGXmin.Text
                Ycoordy = topMargin + 456
                e.Graphics.DrawString(PrintText, DataFont, Brushes.Black, Xcoordy, Ycoordy)

                'Output Land Pattern Calculations to the current page
                PrintText = "Land Pattern" & vbCrLf & vbCrLf
                PrintText = PrintText & "Pitch E____________" & txtE.Text & vbCrLf
                PrintText = PrintText & "C1_________________" & txtC1.Text & vbCrLf
                PrintText = PrintText & "Pad X______________" & txtX1.Text & vbCrLf
                PrintText = PrintText & "Pad Y______________" & txtY1.Text & vbCrLf
                Ycoordy = topMargin + 792
                e.Graphics.DrawString(PrintText, DataFont, Brushes.Black, Xcoordy, Ycoordy)

                'Now print one window full of drawings
                PrintPage1()
                'Now prepare to print graphic area on page
                Dim pagescale As Double
                Dim w As Integer
                ' PrintPage1 must run first because it creates GrPrint. The bitmap is fitted to
                ' the image height and keeps its aspect ratio: 600 by 1950 into 876 gives about
                ' 0.45, a width of 270.
                pagescale = pageImageHeight / GrPrint.Height
                w = pagescale * GrPrint.Width
                Dim rect1 As New Rectangle(pageImageWidth, PatternYoffset, w, pageImageHeight)
                e.Graphics.DrawImage(GrPrint, rect1)
                Gr.Dispose()
                HeaderFont.Dispose()
                DataFont.Dispose()
                FooterFont.Dispose()
                ' Requests one more call, which prints page two.
                e.HasMorePages = True
            Else 'page two
                '--Draw the Header--
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & HeadLevel, HeaderFont, Brushes.Black, leftMargin, topMargin)
                Ycoordy = pageHeight - bottomMargin - FooterFont.Height
                e.Graphics.DrawString(FooterLeft, HeaderFont, Brushes.Black, leftMargin, Ycoordy)
                e.Graphics.DrawString(FooterRight, FooterFont, Brushes.Black, leftMargin + 128, Ycoordy)
                'Output Silkscreen data to page 2
                PrintText = "Silk Screen" & vbCrLf & vbCrLf
                If DrawSilk Then
                    PrintText = PrintText & "R1_________________" & txtR1.Text & vbCrLf
                    PrintText = PrintText & "R2_________________" & txtR2.Text
                Else
                    PrintText = PrintText & "Land pattern is too" & vbCrLf & "small for silkscreen"
                End If
                Ycoordy = topMargin + 72
                e.Graphics.DrawString(PrintText, DataFont, Brushes.Black, Xcoordy, Ycoordy)

                'Output Courtyard data to the current page
                PrintText = "Courtyard" & vbCrLf & vbCrLf
                PrintText = PrintText & "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                PrintText = PrintText & "V1_________________" & txtV1.Text & vbCrLf
                PrintText = PrintText & "V2_________________" & txtV2.Text
                Ycoordy = topMargin + 456
                e.Graphics.DrawString(PrintText, DataFont, Brushes.Black, Xcoordy, Ycoordy)

                'Output Assembly data to the current page
                PrintText = "Assembly" & vbCrLf & vbCrLf
                PrintText = PrintText & "Amax_______________" & TextBoxAmax.Text & vbCrLf
                PrintText = PrintText & "Bmax_______________" & TextBoxBmax.Text
                Ycoordy = topMargin + 792
                e.Graphics.DrawString(PrintText, DataFont, Brushes.Black, Xcoordy, Ycoordy)

                'Now print one window full of drawings
                PrintPage2()
                'Now prepare to print graphic area on page
                Dim pagescale As Double
                Dim w As Integer
                ' Page two reuses the WindowW, WindowH, DrawScale and OffsetW left by PrintPage1,
                ' so page one must have printed in the same job.
                pagescale = pageImageHeight / GrPrint.Height
                w = pagescale * GrPrint.Width
                Dim rect1 As New Rectangle(pageImageWidth, PatternYoffset, w, pageImageHeight)
                e.Graphics.DrawImage(GrPrint, rect1)
                Gr.Dispose()
                HeaderFont.Dispose()
                DataFont.Dispose()
                FooterFont.Dispose()
                e.HasMorePages = False
                Exit Sub
            End If
        Catch ex As Exception
            ' A failure shows a message. The job stops unless HasMorePages had already been set to
            ' True.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Renders page one's drawings into a new 600 by 1950 bitmap in three bands: the component, the
    ''' goals over the land, and the land with pin numbers.
    ''' </summary>
    Public Sub PrintPage1()
        Dim ZoomX, ZoomY As Single

        'First, give the picturebox a fixed size
        WindowW = 600
        WindowH = 600

        'Now scale the objects to render as large as possible at the upper left quadrant
        ZoomX = WindowW / MaxW
        ZoomY = WindowH / MaxH
        If ZoomX < ZoomY Then
            DrawScaleInit = ZoomX
        Else
            DrawScaleInit = ZoomY
        End If
        DrawScale = DrawScaleInit 'to avoid the need to press the ZEE key to rescale

        'Need to reset origin and offsets : upper left corner of target
        grBackcolor = ptrBackcolor
        ' GetPrintGraphicsObject replaces GrPrint, so the clear and the scale transform must
        ' follow it on the new object.
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ' ResetPrintOrigin resets every IsTop flag and colour. The flags for the next drawing must
        ' therefore be set after it, never before.
        ResetPrintOrigin()
        'origin/offset are relative to window qrti-to define the position on the window of this object
        SetObjectOrigins()

        'First draw the component
        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawComponent()

        'Now create the goal
        OffsetH = OffsetH + (1.1 * WindowH / DrawScale)
        ResetPrintOrigin()
        SetObjectOrigins()
        GoalIsTop = True 'set in Windows 95 version active object origin
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        'Have to redraw the Pattern in case the goals exceed the land
        DrawCalculatedLand()
        DrawGoals()

        'Now create annotations
        OffsetH = OffsetH + (1 * WindowH / DrawScale)
        ResetPrintOrigin()
        SetObjectOrigins()

        'Draw the pattern
        LandIsTop = True 'set in Windows 95 version active object origin.
        DrawPinNumbers = True
        DrawCalculatedLand()
    End Sub
    ''' <summary>
    ''' Draws page two's bands with the window size and scale left by PrintPage1, so it must be
    ''' called after PrintPage1.
    ''' </summary>
    Public Sub PrintPage2()
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        'Reset home position
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()

        ' Option to draw land pattern with silkscreen and assembly diagram
        DrawCalculatedLand()
        'Now draw silkscreen
        SilkIsTop = True 'set in Windows 95 version active object origin
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkscreen()

        'Now draw Courtyard (create the effect of a picture match)
        OffsetH = OffsetH + (1.1 * WindowH / DrawScale)
        ResetPrintOrigin()
        SetObjectOrigins()
        grCourtyard = ptrPrimaryForecolor
        ' The land is drawn first so the courtyard outline shows against it.
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCY()

        'Now draw assembly
        OffsetH = OffsetH + (1.1 * WindowH / DrawScale)
        ResetPrintOrigin()
        SetObjectOrigins()
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsy()

        ' Repaints the form.
        Invalidate()
    End Sub

    ''' <summary>
    ''' Besides the origin, this resets all object flags to False, all object colours to the
    ''' secondary colour, DrawDimens to True and DrawPinNumbers to False. Callers set the active
    ''' object afterwards.
    ''' </summary>
    Public Sub ResetPrintOrigin()
        'This module is called whenever the regions positions on the the printed page change.
        'The origin must be offset from the upper left corner of the displayed window so the drawing objects are to the right and below origin. 
        '(Negative distance indicates objects greater than 1/2 the Window Width/Height are drawn at negative x-y positions.) 
        'Since when printing on 8.5x11 inch paper, the GDIs on the target MUST be #defined from the upper left corners as 0,0.

        'Calculate the origin for the component/pattern drawing.
        ' If the pattern were drawn at the origin, the objects would be 1/3 window off the page.
        OriginW = 0.5 * WindowW / DrawScale + OffsetW

        Dim HalfBodyRatio As Double
        ' MaxH * HalfBodyRatio equals BodyB / 2, so OriginH = half window - MaxH / 2 + BodyB / 2 + OffsetH.
        ' With window 600, scale 150, MaxH 3 and BodyB 2, this gives 2 - 1.5 + 1 = 1.5 plus
        ' OffsetH. MaxH must be nonzero.
        HalfBodyRatio = (BodyB / 2) / MaxH
        OriginH = 0.5 * WindowH / DrawScale - (MaxH / 2) + MaxH * HalfBodyRatio + OffsetH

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
    ''' <summary>
    ''' Each call makes a new bitmap and replaces GrPrint. One window wide and 3.25 windows high
    ''' holds the three bands of one page.
    ''' </summary>
    Public Function GetPrintGraphicsObject() As Graphics
        '1:  Picture image is 1 page wide and 3 1/4 pages high
        Dim GrX, GrY As Integer

        GrX = 1 * WindowW
        ' With WindowH 600 this is 1950 pixels.
        GrY = 3.25 * WindowH
        If Not GrPrint Is Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(GrX, GrY)
        Return Graphics.FromImage(GrPrint)
    End Function
#End Region

    Public Delegate Sub OpenSOT23LeadStyleEventHandler()
    Public Delegate Sub OpenSOTPrefEventHandler()
    Public Delegate Sub OpenSOTWizardEventHandler()
    Public Delegate Sub SOT23ParseFailEventHandler()
    Public Delegate Sub SOTWebEventHandler()

End Class
