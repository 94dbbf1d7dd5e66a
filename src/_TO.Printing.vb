Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports mshtml


Partial Public Class _TO
    Inherits System.Windows.Forms.Form


    '=======================================================================
    '  The following internal variables are shared between classes
    '=======================================================================


    Private Sub PrintDocument1_PrintPage( _
        ByVal sender As System.Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs _
        ) Handles PrintDocument1.PrintPage
        Try
            Dim L As Int32 'left margin in hundredths of an inch
            Dim R As Int32 'right margin in hundredths of an inch
            Dim T As Int32 'top margin in hundredth of an inch
            Dim B As Int32 'bottom margin in hundredths of an inch
            Dim W As Int32 'Measured width of the page (hundredths of an inch)
            Dim H As Int32 'Measured height of the page (hundredths of an inch)
            Dim W1 As Int32 'space between the left margin and the object on the page (hundredths of an inch)
            Dim H1 As Int32 'space between the top margin and the object on the page (hundredths of an inch)
            Dim W2 As Int32 'width of the image object (hundredths of an inch)
            Dim H2 As Int32 'height of the image object (hundredths of an inch)
            Dim AspectRatio As Double 'scalar height to width

            Dim fImageSize As Rectangle
            Dim ImageSize As Rectangle


            With PrintDocument1.DefaultPageSettings.PaperSize
                W = .Width
                H = .Height
            End With

            With PrintDocument1.DefaultPageSettings.Margins
                L = .Left
                T = .Top
                R = .Right
                B = .Bottom
            End With

            ' The image starts 24 below the top margin, one step of the 24-unit grid that also
            ' places the text blocks.
            H1 = T + 24
            ' The image fills the height from H1 down to the bottom margin of the page. For
            ' example, an 1100-high page with margins of 100 gives H2 = 876.
            H2 = H - T - B - 24
            ' This is measured from the page edge, not from L, while the text columns start at L.
            W1 = 450 'allows room for output on left margin of printer output

            Dim fontX1 As New System.Drawing.Font("Times New Roman", 10)
            Dim fontCN2 As New System.Drawing.Font("Courier New", 10)

            Dim fontCN2U As New System.Drawing.Font("Courier New", 10, FontStyle.Underline)
            Dim PageX As Int32
            Dim PageY As Int32
            PageX = L
            PageY = T
            Dim strDatasheet As String
            strDatasheet = "(Dimensions are in millimeters)"

            Dim strFooter As String
            Dim strFooterLink As String
            Dim F As Font

            F = fontX1

            strFooter = "Example Footprints, Inc.  -  "
            strFooterLink = "www.footprints.example"

            'Page 1 has a large image of the land pattern
            'Page 2 has three smaller images (silk, courtyard, and assembly)

            PageNumber = PageNumber + 1
            ' PageNumber is a field counted up on every call, so any call after the first takes
            ' the page 2 branch. It must be zero before a print job starts.
            If PageNumber = 1 Then
                ' *******Print Page 1
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & strDatasheet, _
                F, Brushes.Black, L, T)

                ' H is the page height in hundredths of an inch.
                e.Graphics.DrawString(strFooter, F, Brushes.Black, L, H - B - 12)
                ' The link position is a fixed 128 to the right of the footer start, not a
                ' measured one. Changing strFooter or its font needs this offset changed too.
                e.Graphics.DrawString(strFooterLink, fontCN2U, Brushes.Black, L + 128, H - B - 12)

                Dim S As String

                S = "Component" & vbCrLf & vbCrLf
                S = S & "Pitch______________" & Me.TextBoxPitch.Text & vbCrLf
                S = S & "Pins (incl. Tab)___" & Me.TextBoxPins.Text & vbCrLf
                S = S & "Lmin_______________" & Me.TextBoxLmin.Text & vbCrLf
                S = S & "Lmax_______________" & Me.TextBoxLmax.Text & vbCrLf
                S = S & "T1min______________" & Me.TextBoxT1min.Text & vbCrLf
                S = S & "T1max______________" & Me.TextBoxT1max.Text & vbCrLf
                S = S & "W1min______________" & Me.TextBoxW1min.Text & vbCrLf
                S = S & "W1max______________" & Me.TextBoxW1max.Text & vbCrLf
                S = S & "T2min______________" & Me.TextBoxT2min.Text & vbCrLf
                S = S & "T2max______________" & Me.TextBoxT2max.Text & vbCrLf
                S = S & "W2min______________" & Me.TextBoxW2min.Text & vbCrLf
                S = S & "W2max______________" & Me.TextBoxW2max.Text & vbCrLf
                S = S & "T3min______________" & Me.TextBoxT3min.Text & vbCrLf
                S = S & "Amax_______________" & Me.TextBoxAmax.Text & vbCrLf
                S = S & "Bmax_______________" & Me.TextBoxBmax.Text & vbCrLf
                S = S & "Hmax_______________" & Me.TextBoxHmax.Text

                ' The text blocks start at 3, 19 and 33 steps of 24 below the top margin. A block
                ' that grows past about 16 lines will run into the next one.
                PageY = T + 72
                e.Graphics.DrawString(S, fontCN2, _
                Brushes.Black, PageX, PageY)

                S = "Solder Joint Goals" & vbCrLf
                ' A SelectedItem of Nothing concatenates as an empty string.
                S = S & "Environment is " & _
                    Me.ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                S = S & "Toe Goal__________" & Me.txtOutSideGoal.Text & vbCrLf
                S = S & "Toe min.__________" & Me.txtToeMin.Text & vbCrLf
                S = S & "Toe max.__________" & Me.txtToeMax.Text & vbCrLf
                S = S & "Heel Goal_________" & Me.txtInsideGoal.Text & vbCrLf
                S = S & "Heel Min._________" & Me.txtHeelMin.Text & vbCrLf
                S = S & "Heel max._________" & Me.txtHeelMax.Text & vbCrLf
                S = S & "Side Goal_________" & Me.txtSideGoal.Text & vbCrLf
                S = S & "Side Min._________" & Me.txtSideMin.Text & vbCrLf
                S = S & "Side max._________" & Me.txtSideMax.Text & vbCrLf
                S = S & "G Min.____________" & Me.txtG1min.Text & vbCrLf
                S = S & "Z Max.____________" & Me.txtZ1max.Text & vbCrLf
                S = S & "GX Min.___________" & Me.txtGXmin.Text

                PageY = T + (24 * 19)
                e.Graphics.DrawString(S, fontCN2, _
                Brushes.Black, PageX, PageY)

                S = "Land Pattern" & vbCrLf & vbCrLf
                S = S & "Pitch E____________" & Me.txtE.Text & vbCrLf
                S = S & "C1_________________" & Me.txtC1.Text & vbCrLf
                S = S & "C2_________________" & Me.txtC2.Text & vbCrLf
                S = S & "X1_________________" & Me.txtX1.Text & vbCrLf
                S = S & "Y1_________________" & Me.txtY1.Text & vbCrLf
                S = S & "X2_________________" & Me.txtX2.Text & vbCrLf
                S = S & "Y2_________________" & Me.txtY2.Text

                PageY = T + (24 * 33)
                e.Graphics.DrawString(S, fontCN2, _
                Brushes.Black, PageX, PageY)


                PrintPage1()
                'Update the printed image for display

                'calculate the vertical coordinates to position the PCB land pattern image

                AspectRatio = H2 / GrPrint.Height
                ' The bitmap aspect is kept. With H2 = 876 and a 600 by 1950 buffer, AspectRatio
                ' is about 0.4492 and W2 is about 270.
                W2 = AspectRatio * GrPrint.Width
                ImageSize = New Rectangle( _
                   W1, H1, _
                   W2, H2)
                fImageSize = ImageSize

                e.Graphics.DrawImage( _
                   GrPrint, fImageSize)

                ' ******** End Page 1 printing

                e.HasMorePages = True

            Else
                '******Page 2 

                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & strDatasheet, _
                F, Brushes.Black, L, T)

                e.Graphics.DrawString(strFooter, F, Brushes.Black, L, H - B - 12)
                e.Graphics.DrawString(strFooterLink, fontCN2U, Brushes.Black, L + 128, H - B - 12)


                Dim S As String

                S = "Silk Screen" & vbCrLf & vbCrLf
                S = S & "R1_________________" & Me.txtR1.Text & vbCrLf
                S = S & "R2_________________" & Me.txtR2.Text
                PageY = T + 24 * 3
                e.Graphics.DrawString(S, fontCN2, _
                Brushes.Black, PageX, PageY)

                S = "Courtyard" & vbCrLf & vbCrLf
                S = S & "Courtyrd Excess____" & Me.TextBoxCYExcess.Text & vbCrLf
                S = S & "V1_________________" & Me.txtV1.Text & vbCrLf
                S = S & "V2_________________" & Me.txtV2.Text
                PageY = T + (24 * 19)
                e.Graphics.DrawString(S, fontCN2, _
               Brushes.Black, PageX, PageY)

                S = "Assembly" & vbCrLf & vbCrLf
                ' These are the same component values as on page 1, repeated beside the assembly
                ' view.
                S = S & "Amax_______________" & Me.TextBoxAmax.Text & vbCrLf
                S = S & "Bmax_______________" & Me.TextBoxBmax.Text
                PageY = T + (24 * 33)
                e.Graphics.DrawString(S, fontCN2, _
                Brushes.Black, PageX, PageY)

                PrintPage2()
                'Update the printed image for display

                'calculate the vertical coordinates to position the PCB footprint image

                AspectRatio = H2 / GrPrint.Height
                W2 = AspectRatio * GrPrint.Width
                ImageSize = New Rectangle( _
                   W1, H1, _
                   W2, H2)
                fImageSize = ImageSize


                e.Graphics.DrawImage( _
                   GrPrint, fImageSize)

                e.HasMorePages = False
            End If
            fontX1.Dispose()
            fontCN2.Dispose()
            fontCN2U.Dispose()


        Catch ex As Exception
            ' On any failure HasMorePages stays False, so the job ends after the current page.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try


    End Sub
    ''' <summary>
    ''' Fits the drawing into a 600 by 600 hundredths-of-an-inch window and renders three stacked
    ''' views into a fresh buffer in GrPrint. It leaves DrawScale, WindowW and WindowH set, and
    ''' PrintPage2 relies on them.
    ''' </summary>
    Sub PrintPage1()

        '=============================================================
        'The print window is the area allocated to the drawing.
        'Its height and width are given in hundredths of an inch.
        '=============================================================

        WindowW = 6 * 100 'inches as hundredths of an inch
        WindowH = 6 * 100 'inches as hundredths of an inch

        '=============================================================
        'Scale the graphics drawing output larger or smaller so that it
        'fills the window; use the lower value to avoid drawing over 
        'the edge of the window
        'MaxW and MaxH define the size of the largest part of the bounding box.
        '=============================================================

        Dim tempw As Single
        Dim temph As Single

        ' The / operator always gives a floating result, so a zero MaxW or MaxH gives an infinite
        ' scale rather than an exception.
        tempw = WindowW / MaxW
        temph = WindowH / MaxH

        '=============================================================
        '  The scale factor (Drawscale) is set to the lesser of the
        '  vertical and horizontal scale factors (calculated above) 
        '  to avoid drawing outside the bounds of the window.
        '=============================================================

        If tempw < temph Then
            ' For example, MaxW = 10 and MaxH = 20 give tempw = 60 and temph = 30, so the scale is
            ' 30 and the taller side fills the window.
            DrawScaleInit = tempw
        Else
            DrawScaleInit = temph
        End If

        DrawScale = DrawScaleInit

        '=============================================================
        '  Establish the printable graphics object
        '=============================================================

        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()

        ' Clear fills the whole bitmap whatever transform is set, so it can run before or after
        ' ScaleTransform.
        Gr.Clear(grBackcolor)

        ' Each page gets a new Graphics, so this transform is applied once and does not compound
        ' between pages.
        Gr.ScaleTransform(DrawScale, DrawScale)

        OffsetW = OffsetWHome
        OffsetH = OffsetHHome


        'Establish the position of the drawing origin in the window
        ResetPrintOrigin()

        SetObjectOrigins()

        '=============================================================
        'draw a component outline
        '=============================================================

        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawCompStd()

        'Move the drawing in height space by a little more than 1 window
        'height so it does not overwrite the other views
        OffsetH = OffsetH + 1.2 * WindowH / DrawScale

        'Establish the position of the drawing origin in the window
        ResetPrintOrigin()
        SetObjectOrigins()

        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        DrawCalculatedLand()
        DrawGoalsStd()


        ' A gap of only 1 window height here keeps the third view starting at 2.2 windows, inside
        ' the 3.25-window buffer.
        OffsetH = OffsetH + 1 * WindowH / DrawScale


        'Establish the position of the drawing origin in the window
        ResetPrintOrigin()
        SetObjectOrigins()

        'This is the main view with the pin numbers
        LandIsTop = True
        DrawPinNumbers = True
        DrawCalculatedLand()

    End Sub

    ''' <summary>
    ''' Uses the DrawScale, WindowW, WindowH and OffsetW left by PrintPage1, so it must run after
    ''' PrintPage1.
    ''' </summary>
    Sub PrintPage2()
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)

        Gr.ScaleTransform(DrawScale, DrawScale)
        OffsetH = OffsetHHome

        ResetPrintOrigin()
        SetObjectOrigins()
        ' The land is drawn in the secondary color as a reference under the silk screen, because
        ' ResetPrintOrigin just set grLand.
        DrawCalculatedLand()

        'draw the silk screen
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd()

        ' Page 2 views sit at 0, 1.1 and 2.2 window heights.
        OffsetH = OffsetH + 1.1 * WindowH / DrawScale

        'Establish the position of the drawing origin in the window
        ResetPrintOrigin()
        SetObjectOrigins()

        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()

        'draw the Courtyard marks
        CourtyardIsTop = True
        DrawCYStd()

        OffsetH += 1.1 * WindowH / DrawScale

        'Establish the position of the drawing origin in the window
        ResetPrintOrigin()
        SetObjectOrigins()
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsyStd()

        Invalidate()

    End Sub

    ''' <summary>
    ''' Clears every IsTop flag, sets DrawPinNumbers off and sets all layer colors to the secondary
    ''' color. The primary color and IsTop flag for a view must therefore be set after this call,
    ''' never before.
    ''' </summary>
    Sub ResetPrintOrigin()

        '============================================================
        'Set the origin as a referent for the drawing position
        '============================================================
        OriginW = (1 / 2 * WindowW / DrawScale) + OffsetW + 0

        Dim BodyOffset As Single
        ' When MaxH is nonzero this equals BodyA / 2.
        BodyOffset = MaxH * (BodyA / 2 / MaxH)

        ' This is in unscaled drawing units. With WindowH = 600, DrawScale = 30, MaxH = 20 and
        ' BodyA = 8, it is 10 - 10 + 4 = 4, plus OffsetH.
        OriginH = (1 / 2 * WindowH / DrawScale) - (MaxH / 2) + _
            BodyOffset + OffsetH

        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
        DrawDimens = True
        DrawPinNumbers = False

        '********************
        'ignore the top setting passed from the GUI
        grComponentLine = ptrSecondaryForecolor
        grComponentTerminal = ptrSecondaryForecolor
        'ignore the passed top value of this
        grSilk = ptrSecondaryForecolor
        grDot = ptrSecondaryForecolor
        'ignore the passed top value of this
        grGoal = ptrSecondaryForecolor
        'ignore the passed top value of this
        grAssembly = ptrSecondaryForecolor
        'ignore the passed top value of this
        grCourtyard = ptrSecondaryForecolor
        'ignore the passed top value of this
        grLand = ptrSecondaryForecolor

        'this is only used for the main view
        grText = ptrPrimaryForecolor
        grGrid = ptrPrimaryForecolor
        '********************

    End Sub

    ''' <summary>
    ''' Each call makes a new bitmap and stores it in GrPrint. The returned Graphics draws into that
    ''' bitmap, which PrintDocument1_PrintPage then scales onto the page.
    ''' </summary>
    Function GetPrintGraphicsObject() As Graphics

        Dim WindowWPrinted As Int32
        Dim WindowHPrinted As Int32


        ' The printable buffer is as wide as the window and 3.25 windows high.
        WindowWPrinted = 1 * WindowW
        ' 3.25 windows leave room for views placed at 0, 1.2 and 2.2 window heights, each about
        ' one window tall. With WindowH = 600 the buffer is 600 by 1950.
        WindowHPrinted = 3.25 * WindowH

        ' Gr holds the Graphics of the previous buffer (or of the viewer), so it is released
        ' before that buffer.
        If Gr IsNot Nothing Then Gr.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        Dim printBM As New Bitmap( _
            WindowWPrinted, WindowHPrinted)

        Dim PrintP As Graphics
        PrintP = Graphics.FromImage(printBM)

        'Replace the reference to the drawing object buffer
        'with a reference to the printable buffer

        GrPrint = printBM
        Return PrintP

    End Function

    Public Delegate Sub OpenTOWizardEventHandler()
    Public Delegate Sub TOParseFailEventHandler()
    Public Delegate Sub TOWebEventHandler()
    Public Delegate Sub OpenTOPrefEventHandler()

End Class
