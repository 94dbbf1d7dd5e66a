Imports System.ComponentModel
Imports System.Drawing.Color
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Drawing.Printing
Imports System.Web.UI.HtmlControls


Partial Public Class BGA
    Inherits System.Windows.Forms.Form

   '******************************* FROM BGA_wizard *******************

    'BGAWizard fields for holding a component's parameters

    Private grBackcolor As Color

    Private grComponentLine As Color
    Private grComponentTerminal As Color

    Private ComponentIsTop As Boolean

    Private CYVW2 As Integer 'Half-width of Courtyard vertex centers
    Private CYVH2 As Integer 'Half-height of Courtyard vertex centers

    Private DrawScaleInit As Single
    Private MaxW As Integer
    Private MaxH As Integer

    '********************************* from project explorer ****************************************
    Private Enableload As Boolean    'Disables File/Load on startup until initialization complete

    Private PFileName As String           'PCB library file pathname
    Private PFileLastWriteTime As Date    'PCB library file last write time

    'Parse Strings for component attributes
    Private strComponent As String
    Private Value As String

    'Flags
    Private Found As Boolean  'True = component match found 
    Private FatalError As Boolean     'True = fatal error has occured

    Private LastLibIndex As Integer

    'Printing
    Private GrPrint As Bitmap
    Private PageNumber As Integer

    Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TextBoxBall As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRows As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxColumns As System.Windows.Forms.TextBox

    Public Sub GoSearch()

        Dim i, File_EOF As Long

        LastLibIndex = ComboBoxLibrary.SelectedIndex
        FatalError = False

        Cursor = Cursors.WaitCursor

        PFileName = ComboBoxLibrary.SelectedItem.ToString()

        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Sorting = SortOrder.None


        Dim LibFileStream As System.IO.FileStream
        Dim LibFileReader As System.IO.StreamReader

        Dim LibLine As String
        Dim ColumnText() As String
        Dim ColumnName As String
        Dim ColumnCollection As IEnumerator
        Dim TabCount As Integer


        On Error GoTo L0
        LibFileStream = New System.IO.FileStream(PFileName, IO.FileMode.Open, IO.FileAccess.Read)
        LibFileReader = New System.IO.StreamReader(LibFileStream)

        ' The UTC write time is kept alongside the path that was searched.
        PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)

        On Error GoTo L1
        LibLine = LibFileReader.ReadLine()


        ' Only V3 and V4 text library headers are accepted.
        If LibLine.StartsWith("PrivaRio V3 text Libfile") _
            Or LibLine.StartsWith("PrivaRio V4 text Libfile") Then

            LibLine = LibFileReader.ReadLine()

            ColumnText = LibLine.Split(vbTab)
            ColumnCollection = ColumnText.GetEnumerator()
            ' From here on, errors go to L1, which reports them and then closes the streams at L2.
            On Error GoTo L1
            'Write the section header labels to the list view columns

            While ColumnCollection.MoveNext()
                ColumnName = ColumnCollection.Current.ToString
                ColumnName = ColumnName.Trim()
                If ColumnName <> "" Then 'Eliminate the last cell
                    If ColumnName.ToUpper().StartsWith(".") Then
                        ' Columns whose header starts with "." get zero width. They stay hidden
                        ' but keep their index aligned with the data cells, including the
                        ' .COMPONENT column used for matching.
                        ListView1.Columns.Add(ColumnName, 0, HorizontalAlignment.Left)
                    Else
                        If ColumnName.ToUpper() = "DESCRIPTION" Then
                            ListView1.Columns.Add(ColumnName, 480, HorizontalAlignment.Left)
                        ElseIf ColumnName.ToUpper() = "LAND PATTERN" Then
                            ListView1.Columns.Add(ColumnName, 210, HorizontalAlignment.Left)
                        Else
                            ListView1.Columns.Add(ColumnName, 150, HorizontalAlignment.Left)
                        End If
                    End If
                End If
            End While

            'Read the entire file once more to find the number of components

            While Not LibLine Is Nothing
                i += 1
                LibLine = LibFileReader.ReadLine()
            End While

            'Seek to 3rd line (first component line)

            LibFileReader.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
            LibLine = LibFileReader.ReadLine()
            LibLine = LibFileReader.ReadLine()
            LibLine = LibFileReader.ReadLine()

            ProgressBar1.Visible = True

            File_EOF = 0

            While Not LibLine Is Nothing

                File_EOF = File_EOF + 1
                ProgressBar1.Value = 100 * (File_EOF / i)
                ColumnText = LibLine.Split(vbTab)
                ColumnCollection = ColumnText.GetEnumerator()

                Dim ColumnData As New ArrayList
                While ColumnCollection.MoveNext()
                    ColumnName = ColumnCollection.Current.ToString
                    ColumnData.Add(ColumnName)
                End While

                'Reset match flag and TabCount
                Found = False
                Dim item As New ListViewItem

                ' Each data line must have at least as many tab cells as there are header columns.
                ' A shorter line makes ColumnData(TabCount) raise an error, reported as a read error.
                For TabCount = 0 To ListView1.Columns.Count - 1
                    'Transfer the data associated with each tab to the data array
                    If TabCount = 0 Then 'the first column gets put in the item
                        item.Text = ColumnData(TabCount).ToString()
                    Else
                        item.SubItems.Add(ColumnData(TabCount).ToString())
                    End If
                    ' After a match, comparison stops, but the remaining cells are still copied so
                    ' the list row is complete.
                    If Not Found Then
                        If ListView1.Columns(TabCount).Text.ToUpper.StartsWith(".COMPONENT") Then
                            strComponent = ColumnData(TabCount).ToString()
                            If MainForm1.UseCalculator = "BGA" Then
                                CompareBGA()
                            Else 'LGA
                                CompareLGA()
                            End If
                            If FatalError Then GoTo L2
                        End If
                    End If
                Next

                If Found Then
                    ListView1.Items.Add(item)
                End If

                LibLine = LibFileReader.ReadLine()

            End While

        Else
            Call ModuleMessages.Messages.MessageUnrFileFormat
        End If
        ' Skips both error handlers on the normal path.
        GoTo L2

' An open failure exits here before L2, so Close is never called on streams that were not created.
L0:
        Call ModuleMessages.Messages.MessageErrFileOpen(PFileName)
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Exit Sub

' Resumes at L2, so the streams are still closed after a read error.
L1:
        Call ModuleMessages.Messages.MessageErrFileRead
        Resume L2

L2:
        LibFileReader.Close()
        LibFileStream.Close()

        ' When nothing matched, TopItem is Nothing and selecting it throws. Resume Next lets the
        ' method finish after the no-match message.
        On Error Resume Next

        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        ' Loading is enabled after any completed search, even one with no matches.
        Enableload = True 'allow the user to choose a component from the list
        If ListView1.Items.Count < 1 Then
            Call ModuleMessages.Messages.MessageNoMatch()
        End If

        'Setup the listview and select the first item
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()

    End Sub

    Public Sub CompareBGA()
        'Scan the component, check the component type, convert to metric,
        'check for a match against the LibSearch parameters.
        'Reject mismatches. Components that pass all parameter
        'tests have their data written to the component array.
        Dim count As Integer = 0
        Dim countmax As Integer = 0
        Dim ColumnText() As String
        Dim ColumnCollection As IEnumerator
        Dim Field As String
        Dim val As Integer
        Dim minus, plus As Single

        Try

            strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)
            ' A record that decrypts to an empty string is treated as a non-match.
            If strComponent = "" Then Exit Sub

            'Scan the component and sort the fields into their arrays

            ColumnText = strComponent.Split(";")
            ColumnCollection = ColumnText.GetEnumerator()
            While ColumnCollection.MoveNext()               'find # of fields
                countmax += 1
            End While

            ColumnCollection = ColumnText.GetEnumerator()
            While ColumnCollection.MoveNext()               'get the fields, check if valid
                count += 1
                ' Field slots are remapped by record length so each value lands on the slot its
                ' test expects. With 11 fields the slots run 1,2,3,4,6,9,10,11,12,13,14, so the
                ' row pitch (5) and ball type (8) tests never apply. With 13 fields the slots run
                ' 1,2,3,4,6,7,...,14, so only row pitch is skipped.
                If countmax = 11 Then                       'shift elements down one column with no rows and up one column
                    If count = 5 Then count = 6
                    If count = 7 Then count = 9
                ElseIf countmax = 13 Then                   'shift elements down one column with no rows
                    If count = 5 Then count = 6
                End If
                Field = ColumnCollection.Current.ToString

                If count = 1 Then
                    If Field <> "BGA" Then
                        Exit Sub
                    End If
                Else
                    ' Fields 2 and 3 are not tested. Every field from slot 4 on must be an
                    ' integer. Non-numeric text makes CInt throw, and the Catch reports it.
                    If count > 3 Then
                        val = CInt(ColumnCollection.Current)
                        ' Stored values are integers in library units, converted to millimeters,
                        ' with a window of plus or minus MatchTol. For example, a converted 1.00
                        ' with MatchTol 0.05 accepts entries from 0.95 to 1.05.
                        plus = MainForm1.ConvFactor_u2mm * val + MatchTol
                        minus = MainForm1.ConvFactor_u2mm * val - MatchTol

                        ' A blank or non-numeric entry box skips that test, so an empty field
                        ' matches any value.
                        If count = 4 And IsNumeric(TextBoxColumnPitch.Text) Then
                            If CSng(TextBoxColumnPitch.Text) > plus Or CSng(TextBoxColumnPitch.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 5 And IsNumeric(TextBoxRowPitch.Text) Then
                            If CSng(TextBoxRowPitch.Text) > plus Or CSng(TextBoxRowPitch.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 8 Then
                            If RadioButtonCBalls.Checked Then
                                ' With RadioButtonCBalls checked, only records holding 0 in this
                                ' slot pass. Otherwise only records holding 1 pass.
                                If CInt(val) <> 0 Then
                                    Exit Sub
                                End If
                            Else
                                If CInt(val) <> 1 Then
                                    Exit Sub
                                End If
                            End If
                        ElseIf count = 9 And IsNumeric(TextBoxRows.Text) Then
                            ' Counts are compared exactly, with no tolerance. CInt rounds a
                            ' fractional entry before the comparison.
                            If CInt(TextBoxRows.Text) <> val Then
                                Exit Sub
                            End If
                        ElseIf count = 10 And IsNumeric(TextBoxColumns.Text) Then
                            If CInt(TextBoxColumns.Text) <> val Then
                                Exit Sub
                            End If
                        ElseIf count = 11 And IsNumeric(TextBoxTotalBalls.Text) Then
                            If CInt(TextBoxTotalBalls.Text) <> val Then
                                Exit Sub
                            End If
                        ElseIf count = 12 And IsNumeric(TextBoxAref.Text) Then
                            If CSng(TextBoxAref.Text) > plus Or CSng(TextBoxAref.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 13 And IsNumeric(TextBoxBref.Text) Then
                            If CSng(TextBoxBref.Text) > plus Or CSng(TextBoxBref.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 14 And IsNumeric(TextBoxHmax.Text) Then
                            If CSng(TextBoxHmax.Text) > plus Or CSng(TextBoxHmax.Text) < minus Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End While

            ' Reached only when no test called Exit Sub. Any rejection, an empty decrypted string
            ' or an exception leaves Found False.
            Found = True

        Catch ex As Exception

            Call ModuleMessages.Messages.MessageErrDataStream(strComponent)
            ' An exception on one record is reported, and GoSearch stops the search there.
            ComboBoxLibrary.SelectedIndex = 0    'Resetting the ComboBoxLibrary.SelectedIndex forces a SelectedIndex change event
            FatalError = True

        End Try

    End Sub


    Public Sub CompareLGA()
        'Scan the component, check the component type, convert to metric,
        'check for a match against the LibSearch parameters.
        'Reject mismatches. Components that pass all parameter
        'tests have their data written to the component array.
        Dim count As Integer = 0
        Dim countmax As Integer = 0
        Dim ColumnText() As String
        Dim ColumnCollection As IEnumerator
        Dim Field As String
        Dim val As Integer
        Dim minus, plus As Single

        Try

            strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)
            If strComponent = "" Then Exit Sub

            'Scan the component and sort the fields into their arrays

            ColumnText = strComponent.Split(";")
            ColumnCollection = ColumnText.GetEnumerator()
            While ColumnCollection.MoveNext()               'find number of fields
                countmax += 1
            End While

            ColumnCollection = ColumnText.GetEnumerator()
            While ColumnCollection.MoveNext()               'get the fields, check if valid
                count += 1

                Field = ColumnCollection.Current.ToString

                If count = 1 Then 'the 1st entry is the component type
                    ' Only records of type LGA are compared. Every other type leaves Found False.
                    If Field <> "LGA" Then
                        Exit Sub
                    End If
                Else
                    If count > 3 Then
                        val = CInt(ColumnCollection.Current)
                        plus = MainForm1.ConvFactor_u2mm * val + MatchTol
                        minus = MainForm1.ConvFactor_u2mm * val - MatchTol

                        ' LGA records have no ball type slot and are never remapped. Rows, columns
                        ' and total are in slots 7 to 9, and the reference sizes and Hmax are in
                        ' slots 10 to 12.
                        If count = 4 And IsNumeric(TextBoxColumnPitch.Text) Then
                            If CSng(TextBoxColumnPitch.Text) > plus Or CSng(TextBoxColumnPitch.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 5 And IsNumeric(TextBoxRowPitch.Text) Then
                            If CSng(TextBoxRowPitch.Text) > plus Or CSng(TextBoxRowPitch.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 7 And IsNumeric(TextBoxRows.Text) Then
                            If CInt(TextBoxRows.Text) <> val Then
                                Exit Sub
                            End If
                        ElseIf count = 8 And IsNumeric(TextBoxColumns.Text) Then
                            If CInt(TextBoxColumns.Text) <> val Then
                                Exit Sub
                            End If
                        ElseIf count = 9 And IsNumeric(TextBoxTotalBalls.Text) Then
                            If CInt(TextBoxTotalBalls.Text) <> val Then
                                Exit Sub
                            End If
                        ElseIf count = 10 And IsNumeric(TextBoxAref.Text) Then
                            If CSng(TextBoxAref.Text) > plus Or CSng(TextBoxAref.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 11 And IsNumeric(TextBoxBref.Text) Then
                            If CSng(TextBoxBref.Text) > plus Or CSng(TextBoxBref.Text) < minus Then
                                Exit Sub
                            End If
                        ElseIf count = 12 And IsNumeric(TextBoxHmax.Text) Then
                            If CSng(TextBoxHmax.Text) > plus Or CSng(TextBoxHmax.Text) < minus Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End While

            Found = True

        Catch ex As Exception

            Call ModuleMessages.Messages.MessageErrDataStream(strComponent)
            ComboBoxLibrary.SelectedIndex = 0    'Resetting the ComboBoxLibrary.SelectedIndex forces a SelectedIndex change event
            FatalError = True

        End Try
    End Sub


    '*********************************************************************************
    'Print file on startup and on Print menu click
    '*********************************************************************************

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
        Handles PrintDocument1.PrintPage
        Dim LeftMargin, TopMargin, RightMargin, BottomMargin, PageWidth, PageHeight As Integer
        Dim FromOriginX, FromOriginY As Integer
        Dim PageLine As String
        Dim RowSpacing As Integer
        Dim ProjectFont, CodeFont, UlineFont As Font
        Dim Dtext As String
        Dim DataString1, DataString2 As String
        Dim GrRatio As Double 'ratio of writable area to graphics area
        Dim GReadX, FromLeftX, FromTopY As Integer 'start point of writable area / scaled bitmap
        Dim GrWriteHeight As Integer 'height of writable area
        Dim ScaledGrW As Integer 'scaled bitmap width


        Try

            'Set margins
            Dim PaperSize As Printing.PaperSize = PrintDocument1.DefaultPageSettings.PaperSize
            PageWidth = PaperSize.Width
            PageHeight = PaperSize.Height
            Dim Margins As Printing.Margins = PrintDocument1.DefaultPageSettings.Margins
            LeftMargin = Margins.Left
            TopMargin = Margins.Top
            RightMargin = Margins.Right()
            BottomMargin = Margins.Bottom()

            'Compute text font sizes and positions
            FromOriginY = TopMargin + 24

            ' The page height is in hundredths of an inch, the default printing unit.
            GrWriteHeight = PageHeight - TopMargin - BottomMargin - 24
            GReadX = 450

            ProjectFont = New Font("Times New Roman", 10)
            CodeFont = New Font("Courier New", 10)
            UlineFont = New Font("Times New Roman", 10, FontStyle.Underline)

            FromLeftX = LeftMargin
            FromTopY = TopMargin
            Dtext = "(Dimensions are in millimeters)"
            DataString1 = "Contoso Footprints, Inc.  -  "
            DataString2 = "www.contoso-footprints.example"

            'Component and footprint
            PageNumber = PageNumber + 1
            If PageNumber = 1 Then

                'Print header
                e.Graphics.DrawString("Datasheet for: " + TextBoxlandName.Text + " (1 of 2)" + vbNewLine + Dtext, ProjectFont,
                                      Brushes.Black, LeftMargin, TopMargin)

                'Print footer
                FromTopY = PageHeight - BottomMargin - UlineFont.Height
                e.Graphics.DrawString(DataString1, ProjectFont, Brushes.Black, LeftMargin, FromTopY)
                ' The 128-unit shift places the underlined text after the first footer string on
                ' the same line.
                e.Graphics.DrawString(DataString2, UlineFont, Brushes.Black, LeftMargin + 128, FromTopY)

                'Print component entries in large font
                PageLine = "Component" + vbNewLine + vbNewLine

                PageLine = PageLine + "Rows_______________" + TextBoxRows.Text + vbNewLine
                PageLine = PageLine + "Row Pitch__________" + TextBoxRowPitch.Text + vbNewLine
                PageLine = PageLine + "Columns____________" + TextBoxColumns.Text + vbNewLine
                PageLine = PageLine + "Column Pitch_______" + TextBoxColumnPitch.Text + vbNewLine

                PageLine = PageLine + "Ball ('"
                If RadioButtonCBalls.Checked Then
                    PageLine = PageLine + "C "
                Else
                    PageLine = PageLine + "NC"
                End If

                PageLine = PageLine + "', nom)___" + TextBoxBall.Text + vbNewLine

                PageLine = PageLine + "Variation _________" + TextBoxBallVar.Text + vbNewLine

                PageLine = PageLine + "Total Pins_________" + txtPinsTotal.Text + vbNewLine

                PageLine = PageLine + "Aref_______________" + TextBoxAref.Text + vbNewLine
                PageLine = PageLine + "Bref_______________" + TextBoxBref.Text + vbNewLine
                PageLine = PageLine + "Hmax_______________" + TextBoxHmax.Text

                'Print component
                FromTopY = TopMargin + 72
                e.Graphics.DrawString(PageLine, CodeFont, Brushes.Black, FromLeftX, FromTopY)

                'Print goals
                PageLine = "Solder Joint Goals" + vbNewLine + vbNewLine

                PageLine = PageLine + "Ball Adj._______" + TextBoxBallPercent.Text + "%" + vbNewLine
                PageLine = PageLine + "Periphery_______" + txtPeriphery.Text + vbNewLine
                PageLine = PageLine + "GX Min._________" + txtGXmin.Text + vbNewLine


                FromTopY = TopMargin + 456
                e.Graphics.DrawString(PageLine, CodeFont, Brushes.Black, FromLeftX, FromTopY)

                'Print land pattern dimensions
                PageLine = "Land Pattern" + vbNewLine + vbNewLine
                PageLine = PageLine + "C1_________________" + txtC1.Text + vbNewLine

                PageLine = PageLine + "C2_________________" + txtC2.Text + vbNewLine

                PageLine = PageLine + "Pad Diameter X_____" + txtX1.Text

                FromTopY = TopMargin + 792
                e.Graphics.DrawString(PageLine, CodeFont, Brushes.Black, FromLeftX, FromTopY)

                PrintPage1()
                'Compute drawing rectangle to fill printable area, maintaining bitmap aspect ratio
                GrRatio = GrWriteHeight / GrPrint.Height
                ScaledGrW = GrRatio * GrPrint.Width
                Dim GrDest As New Rectangle(GReadX, FromOriginY, ScaledGrW, GrWriteHeight)
                e.Graphics.DrawImage(GrPrint, GrDest)
                Gr.Dispose()
                ' Requesting another page makes the print engine raise PrintPage again, and that
                ' call takes the second-page branch.
                e.HasMorePages = True

            Else

                'Print header
                e.Graphics.DrawString("Datasheet for: " + TextBoxlandName.Text + " (2 of 2)" + vbNewLine + Dtext, ProjectFont,
                                      Brushes.Black, LeftMargin, TopMargin)

                'Print footer
                FromTopY = PageHeight - BottomMargin - UlineFont.Height
                e.Graphics.DrawString(DataString1, ProjectFont, Brushes.Black, LeftMargin, FromTopY)
                e.Graphics.DrawString(DataString2, UlineFont, Brushes.Black, LeftMargin + 128, FromTopY)

                'Print silk entries in large font
                PageLine = "Silk Screen" + vbNewLine + vbNewLine

                PageLine = PageLine + "R1_________________" + txtR1.Text + vbNewLine
                PageLine = PageLine + "R2_________________" + txtR2.Text
                FromTopY = TopMargin + 72
                e.Graphics.DrawString(PageLine, CodeFont, Brushes.Black, FromLeftX, FromTopY)

                'Print courtyard entries in large font
                PageLine = "Courtyard" + vbNewLine + vbNewLine

                PageLine = PageLine + "Courtyrd Excess____" + TextBoxCYExcess.Text + vbNewLine
                PageLine = PageLine + "V1_________________" + txtV1.Text + vbNewLine
                PageLine = PageLine + "V2_________________" + txtV2.Text

                FromTopY = TopMargin + 456
                e.Graphics.DrawString(PageLine, CodeFont, Brushes.Black, FromLeftX, FromTopY)

                'Print Assembly entries in large font
                PageLine = "Assembly" + vbNewLine + vbNewLine
                PageLine = PageLine + "R1_________________" + txtR1.Text + vbNewLine
                PageLine = PageLine + "R2_________________" + txtR2.Text

                FromTopY = TopMargin + 792
                e.Graphics.DrawString(PageLine, CodeFont, Brushes.Black, FromLeftX, FromTopY)


                PrintPage2()
                'Compute drawing rectangle to fill printable area, maintaining bitmap aspect ratio
                GrRatio = GrWriteHeight / GrPrint.Height
                ScaledGrW = GrRatio * GrPrint.Width
                Dim GrDest As New Rectangle(GReadX, FromOriginY, ScaledGrW, GrWriteHeight)
                e.Graphics.DrawImage(GrPrint, GrDest)
                Gr.Dispose()
                e.HasMorePages = False

            End If

        Catch ex As Exception

            MsgBox("Print failed", MsgBoxStyle.Exclamation)

        Finally
            If ProjectFont IsNot Nothing Then ProjectFont.Dispose()
            If CodeFont IsNot Nothing Then CodeFont.Dispose()
            If UlineFont IsNot Nothing Then UlineFont.Dispose()

        End Try

    End Sub

    Public Sub PrintPage1()

        WindowW = 600
        WindowH = 600

        'The viewing zoom will initially be such as to show the entire component drawing
        'Zoom is disabled for datasheet view. However, OffsetW, OffsetH, 
        'OriginW and OriginH must be set for the datasheet
        Dim widthFactor, heightFactor As Single 'Initial scale in n pixels/mm to fit object on form

        'Set the initial zoom scale, DrawScaleInit
        widthFactor = WindowW / MaxW
        heightFactor = WindowH / MaxH
        If widthFactor < heightFactor Then
            DrawScaleInit = widthFactor
        Else
            DrawScaleInit = heightFactor
        End If

        DrawScale = DrawScaleInit
        grBackcolor = ptrBackcolor

        ' A new bitmap replaces GrPrint on each call. The page handler draws whichever bitmap was
        ' created last.
        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)
        ' Drawing coordinates are now in part units, and DrawScale converts them to bitmap pixels.
        Gr.ScaleTransform(DrawScale, DrawScale)

        'Set the initial drawing origin location, OriginW and OriginH with no zoom or print offset
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ' ResetPrintOrigin sets every layer back to not-top with the secondary color. The layer's
        ' color and IsTop flag must be set after this call, or they are overwritten.
        ResetPrintOrigin()          'Resets the origin for Printing the component
        SetObjectOrigins() 'Defines the origins of all objects
        'Draw the component, goals, land pattern, silkscreen, courtyard, etc.
        'onto the centers provided. Print the dimension labels and pin numbers

        'Draw the component
        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawCompStd()

        'Draw the goals with the land pattern underneath
        OffsetH = CInt(OffsetH + 1.2 * WindowH / DrawScale) 'Offset the printing of the goals by 0.64 in (experimentally verified)
        ResetPrintOrigin()          'Resets the origin for Printing the goals
        SetObjectOrigins() 'Defines the origins of all objects
        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        DrawCalculatedLand()
        DrawGoalsStd()

        'Draw the dimensions on the component
        OffsetH = CInt(OffsetH + 1 * WindowH / DrawScale) 'Offset the printing of the goals by 0.64 in (experimentally verified)
        ResetPrintOrigin()          'Resets the origin for Printing the goals
        SetObjectOrigins() 'Defines the origins of all objects
        LandIsTop = True 'This choice allows one color definition to be used for all layers
        DrawPinNumbers = True
        DrawCalculatedLand() 'land color = text color

    End Sub

    ''' <summary>
    ''' Reuses DrawScale, WindowW and WindowH from PrintPage1, so it must run after PrintPage1 in
    ''' the same print job.
    ''' </summary>
    Public Sub PrintPage2()

        'Draw the land pattern and print the dimension labels and pin numbers
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        OffsetH = OffsetHHome
        ResetPrintOrigin()          'Resets the origin for Printing the fresh component
        SetObjectOrigins() 'Defines the origins of all objects

        'Draw the land pattern
        DrawCalculatedLand()

        'Draw the silk screen
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd()

        'Draw the courtyard
        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale) 'Offset the printing of the courtyard by 0.66 in (experimentally verified)
        ResetPrintOrigin()          'Resets the origin for Printing the courtyard
        SetObjectOrigins() 'Defines the origins of all objects
        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCYStd()

        'Draw the assembly layer
        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale) 'Offset the printing of the assembly by 0.16 in (experimentally verified)
        ResetPrintOrigin()          'Resets the origin for Printing the assembly layer
        SetObjectOrigins() 'Defines the origins of all objects
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsyStd()

        Invalidate() 'Force a call to OnPaint to repaint the drawing

    End Sub

    Public Sub ResetPrintOrigin()

        'Given a source origin location (OriginW, OriginH), a zoom scale (DrawScale) and an offset value +
        '(partOffset) relative to the source center (oW, oH),
        'returns an offset drawing origin (OriginW, OriginH) to draw at.

        'Compute an origin to draw at that accounts for the offset of the component from origin.
        Dim PartOffset As Single
        'Reset the origin so that the center (oW,oH) of all parts of the drawing lie
        'on a line drawn perpendicular to the center of the form.
        'This is done by adding offset scalars to update the shift OriginW/OriginH
        '(shift of origin away from the upper left corner of the form);
        'the scalar dimensions are DrawScale * the offset dimension, converted to metric
        'The scalar value added is then subtracted from the horizontal and vertical centers of the form.

        PartOffset = MaxW * (CYVW2 / MaxW)
        ' Example: WindowW 600, DrawScale 30, MaxW 20, CYVW2 8 and OffsetW 0 give 10 + 10 - 8 + 0
        ' = 12.
        OriginW = CInt(0.5 * WindowW / DrawScale + MaxW / 2 - PartOffset + OffsetW)

        PartOffset = MaxH * (CYVH2 / MaxH)
        ' Example: WindowH 600, DrawScale 30, MaxH 15, CYVH2 6 and OffsetH 0 give 10 - 7.5 + 6 =
        ' 8.5. CInt rounds half to even, so this becomes 8.
        OriginH = CInt(0.5 * WindowH / DrawScale - MaxH / 2 + PartOffset + OffsetH)

        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        DrawDimens = True
        DrawPinNumbers = False

        grComponentLine = ptrSecondaryForecolor
        grComponentTerminal = ptrSecondaryForecolor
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

        Dim WidthP, HeightP As Integer


        'Compute paper dimensions based upon WindowW, WindowH and PrintScale
        'We will use a column pitch of 1" to insure that the drawing will
        'occupy less than the height of a standard sheet of paper and
        'allow room for the courtyard
        WidthP = 1 * WindowW 'this is width of one column in this layout
        ' 3.25 window heights hold the three stacked panels, which end at 3.2 heights at most.
        HeightP = CInt(3.25 * WindowH)

        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(WidthP, HeightP)

        Return Graphics.FromImage(GrPrint)

    End Function

    Public Delegate Sub BGAParseFailEventHandler()
    Public Delegate Sub BGAWebEventHandler()
    Public Delegate Sub OpenBGAPrefEventHandler()
    Public Delegate Sub OpenBGAWizardEventHandler()
    Public Delegate Sub OpenLGAPrefEventHandler()

End Class
