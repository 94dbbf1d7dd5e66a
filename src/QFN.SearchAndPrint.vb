Option Explicit On
Imports System.IO
Imports System.Math
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleUtility.Utilities
Imports System.Management

Partial Public Class QFN
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Delegate Sub OpenQFNPrefEventHandler()
    Public Delegate Sub QFNParseFailEventHandler()
    Public Delegate Sub OpenQFNWizardEventHandler()

    Public Delegate Sub QFNWebEventHandler()


#End Region

#Region "Search Libraries for Matching QFN"

    Sub GoSearch()

        Dim Count As Long
        Dim s As String
        Dim ss() As String
        Dim sItem As String
        Dim i As Integer

        LastLibIndex = ComboBoxLibrary.SelectedIndex
        Found = False
        FatalError = False

        ' Show the wait cursor.
        Cursor = Cursors.WaitCursor

        ' A library must be selected; this line runs before any error handler is active.
        PFileName = ComboBoxLibrary.SelectedItem.ToString

        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ' Sorting is turned off while rows are added and restored at the end.
        ListView1.Sorting = 0

        'Open the file. 
        On Error GoTo FileErr
        ' FileShare.ReadWrite lets the file be read while another program has it open for writing.
        Dim MyFile As New System.IO.FileStream(PFileName, IO.FileMode.Open, _
            IO.FileAccess.Read, IO.FileShare.ReadWrite)
        Dim MyStream As New System.IO.StreamReader(MyFile)

        'Get date/time file last written
        PFileLastWriteTime = IO.File.GetLastWriteTimeUtc(PFileName)

        'Display error message if unrecognized file format
        On Error GoTo FormatErr
        Dim tempString As String = MyStream.ReadLine()

        If Not (tempString.StartsWith("PrivaRio V3 text Libfile") _
            Or tempString.StartsWith("PrivaRio V4 text Libfile")) Then   'unrecognized file type
            MsgBox("Unrecognized format", MsgBoxStyle.Exclamation)
            GoTo closefile
        End If

        'Add columns and select appropriate output
        tempString = MyStream.ReadLine()
        ss = tempString.Split(vbTab)
        Dim e As System.Collections.IEnumerator = ss.GetEnumerator
        ' From here on errors are no longer routed to FileErr or FormatErr.
        On Error GoTo 0
        'Add columns to listview
        While e.MoveNext
            sItem = e.Current.ToString
            sItem = sItem.Trim  'remove leading and trailing spaces
            If sItem = "" Then Continue While   'empty column header

            'Column for each parametric metadata header
            If sItem.ToUpper.StartsWith(".") Then
                'hidden column
                ListView1.Columns.Add(sItem, 0, 0)
                Continue While
            End If
            If sItem.ToUpper = "DESCRIPTION" Then
                ListView1.Columns.Add(sItem, 480, 0)
                Continue While
            End If

            If sItem.ToUpper = "LAND PATTERN" Then
                ListView1.Columns.Add(sItem, 180, 0)
                Continue While
            End If

            ListView1.Columns.Add(sItem, 140, 0)

        End While


        'count the number of lines (components) in file
        Do Until tempString Is Nothing
            ' The count starts at the header line, so it is one more than the number of lines read
            ' below. It only scales the progress bar, which therefore stays below 100.
            Count = Count + 1
            tempString = MyStream.ReadLine
        Loop

        'Reset to line 1 
        MyStream.BaseStream.Seek(0, SeekOrigin.Begin)
        'Skip the file format line
        tempString = MyStream.ReadLine
        'Skip the metadata header line
        tempString = MyStream.ReadLine
        'Skip the sorting index line
        tempString = MyStream.ReadLine

        'Read each line (component) in the file and display if it matches the search criteria
        ProgressBar1.Visible = True
        Dim LineCount As Long = 0

        While tempString IsNot Nothing
            LineCount += 1
            ' For example, 50 of 200 lines sets the bar to 25.
            ProgressBar1.Value = (100 * (LineCount / Count))
            ss = tempString.Split(vbTab)
            e = ss.GetEnumerator()

            Dim p As New ArrayList
            While e.MoveNext
                s = e.Current.ToString
                p.Add(s)   'p contains the metadata for one part
            End While

            'Lines with fewer fields than header columns are not parts
            If p.Count < ListView1.Columns.Count Then
                tempString = MyStream.ReadLine
                Continue While
            End If

            Found = False 'reset flag
            Dim li As New ListViewItem
            'Populate the listview content
            For i = 0 To ListView1.Columns.Count - 1
                ' Each part line must have at least as many tab fields as there are header
                ' columns, or this index fails.
                s = (p(i)).ToString    'get next metadata in the component
                If i = 0 Then      'first column is the item text
                    li.Text = s
                Else
                    li.SubItems.Add(s)
                End If

                'Run the code for the current component to search for a match
                If Found = False Then   'ignore this column if component is already found.
                    ' Only ".Component" columns are tested. Once one matches, the remaining
                    ' columns are still copied but not tested again.
                    If ListView1.Columns(i).Text.StartsWith(".Component") Then
                        'Compare to see if the value within mandated tolerances
                        strComponent = s
                        CompareQFN()
                        If FatalError Then GoTo closefile
                    End If
                End If

            Next i
            If Found = True Then      'add the component to the list
                ListView1.Items.Add(li)
            End If

            'read next component
            tempString = MyStream.ReadLine
        End While
        GoTo closefile
' MyStream was never created if the open failed, so this path exits without going through
' closefile.
FileErr:
        MsgBox("Error opening file:" & PFileName & "." & vbCrLf _
            & "File may be in use by another program.", MsgBoxStyle.Exclamation)
        ProgressBar1.Visible = False
        Cursor = Cursors.Default     'reset to normal cursor
        Exit Sub

' Falls through into closefile so the reader and file are still closed.
FormatErr:
        MsgBox("Error reading part file", MsgBoxStyle.Critical)

closefile:
        MyStream.Close()
        MyFile.Close()

        'Reset to normal cursor
        On Error Resume Next
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Enableload = True


        If ListView1.Items.Count < 1 Then
            MsgBox("No siimilar or matching items found.")
        End If

        'Restore sorting (does not work without this line)
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()

    End Sub

    ''' <summary>
    ''' Found is only set True after every item passes. Any mismatch leaves through Exit Sub with
    ''' Found still False as GoSearch reset it.
    ''' </summary>
    Public Sub CompareQFN()
        'Compare a component candidate with this design
        'Each item of the candidate is compared in turn to the corresponding value entered for this package.
        'A component candidate is only displayed when it matches the required values (with given tolerance).
        Dim PartNo As Integer = 0       'index of the current item
        Dim NoOfItems As Integer = 0   'number of item in the component
        Dim PitchMin, PitchMax As Double


        Try
            'Decrypt the current part (note: only one part is involved)
            strComponent = DecryptComponent(strComponent, ComponentPW)
            'filter out the items with blank strComponent.
            If strComponent = "" Then
                Exit Sub
            End If

            'Count the number of itms (parameters) in the part
            Dim s As String() = strComponent.Split(";")    'break the component into parts
            Dim e As IEnumerator = s.GetEnumerator

            'Count the number of items in the disk file's part number
            While e.MoveNext
                NoOfItems += 1
            End While


            e = s.GetEnumerator
            Dim PartItem As String       'one part value of the component
            While e.MoveNext
                PartNo += 1
                'Adjust PartNo to get correct order of the part number for parts with 19 items
                If NoOfItems = 19 Then
                    If PartNo = 2 Then PartNo = 3
                    If PartNo = 20 Then PartNo = 22
                End If


                'Get the next part number item
                PartItem = e.Current.ToString


                'Filter out parts that are not QFN
                If PartNo = 1 And Not PartItem = "QFN" Then
                    Exit Sub        'this is not the right part type
                End If

                If PartNo = 2 Then
                    If CheckBoxPullback.Checked Then 'this part has pullbacks
                        If Not PartItem = "T" Then Exit Sub 'filter out parts with no pullbacks
                    Else    'no pullback
                        If Not PartItem = "F" Then Exit Sub 'filter out parts with pullbacks
                    End If
                End If

                ' Library values are converted with ConvFactor_u2mm and must fall within +/-
                ' MatchTol. For example, a factor of 1, a stored 0.5 and MatchTol 0.05 accept
                ' entries from 0.45 to 0.55. A blank or non-numeric box disables that filter.
                If PartNo = 4 And IsNumeric(TextBoxPitch.Text) Then
                    'Compare pitch within MatchTol
                    PitchMin = MainForm1.ConvFactor_u2mm * PartItem - MatchTol
                    PitchMax = MainForm1.ConvFactor_u2mm * PartItem + MatchTol
                    If CType(TextBoxPitch.Text, Double) > PitchMax _
                    Or CType(TextBoxPitch.Text, Double) < PitchMin Then
                        Exit Sub
                    End If
                ElseIf PartNo = 5 And IsNumeric(TextBoxPinsA.Text) Then    'Find exact number of pins
                    If CType(TextBoxPinsA.Text, Integer) <> CType(PartItem, Integer) _
                    Then Exit Sub
                ElseIf PartNo = 6 And IsNumeric(TextBoxPinsB.Text) Then    'Find exact number of pins
                    If CType(TextBoxPinsB.Text, Integer) <> CType(PartItem, Integer) _
                    Then Exit Sub
                ElseIf PartNo = 7 And IsNumeric(TextBoxPinsTotal.Text) Then    'Find exact number of pins
                    If CType(TextBoxPinsTotal.Text, Integer) <> CType(PartItem, Integer) _
                    Then Exit Sub

                ElseIf PartNo > 7 Then          'all other values
                    'Calculate tolerances for all other parameters
                    PitchMin = MainForm1.ConvFactor_u2mm * PartItem - MatchTol
                    PitchMax = MainForm1.ConvFactor_u2mm * PartItem + MatchTol
                    If PartNo = 8 And IsNumeric(TextBoxAmin.Text) Then
                        If CType(TextBoxAmin.Text, Double) > PitchMax _
                        Or CType(TextBoxAmin.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 9 And IsNumeric(TextBoxAmax.Text) Then
                        If CType(TextBoxAmax.Text, Double) > PitchMax _
                        Or CType(TextBoxAmax.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 10 And IsNumeric(TextBoxBmin.Text) Then
                        If CType(TextBoxBmin.Text, Double) > PitchMax _
                        Or CType(TextBoxBmin.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 11 And IsNumeric(TextBoxBmax.Text) Then
                        If CType(TextBoxBmax.Text, Double) > PitchMax _
                        Or CType(TextBoxBmax.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 12 And IsNumeric(TextBoxT1min.Text) Then
                        If CType(TextBoxT1min.Text, Double) > PitchMax _
                        Or CType(TextBoxT1min.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 13 And IsNumeric(TextBoxT1max.Text) Then
                        If CType(TextBoxT1max.Text, Double) > PitchMax _
                        Or CType(TextBoxT1max.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 14 And IsNumeric(TextBoxW1min.Text) Then
                        If CType(TextBoxW1min.Text, Double) > PitchMax _
                        Or CType(TextBoxW1min.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 15 And IsNumeric(TextBoxW1max.Text) Then
                        If CType(TextBoxW1max.Text, Double) > PitchMax _
                        Or CType(TextBoxW1max.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo > 15 And PartNo < 20 Then   'tab values
                        ' A T2/W2 value that converts to MatchTol or less gives PitchMin <= 0 and
                        ' counts as "no tab". For example, with MatchTol 0.05 a stored 0.03 gives
                        ' PitchMin -0.02, so the part is rejected when tabs are required and
                        ' accepted when they are not.
                        If CheckBoxTab.Checked Then 'tabs are specified
                            If PitchMin > 0 Then
                                If PartNo = 16 And IsNumeric(TextBoxT2min.Text) Then
                                    If CType(TextBoxT2min.Text, Double) > PitchMax _
                                    Or CType(TextBoxT2min.Text, Double) < PitchMin _
                                    Or PitchMin = 0 _
                                    Then Exit Sub
                                ElseIf PartNo = 17 And IsNumeric(TextBoxT2max.Text) Then
                                    If CType(TextBoxT2max.Text, Double) > PitchMax _
                                    Or CType(TextBoxT2max.Text, Double) < PitchMin _
                                    Or PitchMin = 0 _
                                    Then Exit Sub
                                ElseIf PartNo = 18 And IsNumeric(TextBoxW2min.Text) Then
                                    If CType(TextBoxW2min.Text, Double) > PitchMax _
                                    Or CType(TextBoxW2min.Text, Double) < PitchMin _
                                    Or PitchMin = 0 _
                                    Then Exit Sub
                                ElseIf PartNo = 19 And IsNumeric(TextBoxW2max.Text) Then
                                    If CType(TextBoxW2max.Text, Double) > PitchMax _
                                    Or CType(TextBoxW2max.Text, Double) < PitchMin _
                                    Or PitchMin = 0 _
                                    Then Exit Sub
                                End If
                            Else
                                Exit Sub
                            End If
                        Else    'no tabs, make sure all T2, W2 values are zero
                            If PartNo = 16 And PitchMin > 0 Then Exit Sub
                            If PartNo = 17 And PitchMin > 0 Then Exit Sub
                            If PartNo = 18 And PitchMin > 0 Then Exit Sub
                            If PartNo = 19 And PitchMin > 0 Then Exit Sub
                        End If

                    ElseIf PartNo = 21 And IsNumeric(TextBoxBmax.Text) Then
                        If CType(TextBoxBmax.Text, Double) > PitchMax _
                        Or CType(TextBoxBmax.Text, Double) < PitchMin _
                        Then Exit Sub
                    ElseIf PartNo = 22 And IsNumeric(TextBoxHmax.Text) Then
                        If CType(TextBoxHmax.Text, Double) > PitchMax _
                        Or CType(TextBoxHmax.Text, Double) < PitchMin _
                        Then Exit Sub

                    End If
                End If
            End While

            'All properties match, display the part
            Found = True    'component was found

        Catch ex As Exception
            'Just ignore all errors and continue searching
            MessageErrDataStream(strComponent)
            ComboBoxLibrary.SelectedIndex = 0
            FatalError = True
        End Try
    End Sub

#End Region

#Region "Printing and Zooming"

    ''' <summary>
    ''' Pages are chosen by the PageNumber counter, which this handler increments. PageNumber must
    ''' be 0 when a print job starts, otherwise page 1 is skipped and the page 2 layout is printed.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim leftmargin As Integer
        Dim rightmargin As Integer
        Dim topmargin As Integer
        Dim bottommargin As Integer

        Try

            'Calculate printer info
            'Get paper size info (hundredths of an inch)
            Dim papersize As System.Drawing.Printing.PaperSize = _
            PrintDocument1.DefaultPageSettings.PaperSize
            Dim pwidth As Integer = papersize.Width
            Dim pheight As Integer = papersize.Height
            papersize = Nothing   'return memory
            'Get margin info
            Dim mgns As System.Drawing.Printing.Margins = _
            PrintDocument1.DefaultPageSettings.Margins
            leftmargin = mgns.Left
            topmargin = mgns.Top
            rightmargin = mgns.Right
            bottommargin = mgns.Bottom
            mgns = Nothing   'return memory
            'NOTE: margin values measured from top LEFT corner


            'Set print parameters
            Dim ImageTop As Integer = topmargin + 24
            ' Vertical positions follow the paper height read above.
            Dim ImageHeight As Integer = pheight - topmargin - bottommargin - 24
            ' Drawings start 4.5 in from the left edge, to the right of the text column.
            Dim ImageLeft As Integer = 450
            Dim f As New Font("Times New Roman", 10)
            Dim fixedFont As New Font("Courier New", 10)
            Dim footerFont As New Font("Times New Roman", 10, FontStyle.Underline)

            'Print the image at the left margin
            'and immediately below the top margin.
            Dim X As Integer = leftmargin
            Dim Y As Integer = topmargin
            Dim PageCount As Integer = 0
            Dim footerString As String = "(Dimensions are in millimeters)"
            Dim footerString1 As String = "Sample Land Patterns Co.  -  "
            Dim footerString2 As String = "www.landpatterns.example"
            PageNumber += 1

            If PageNumber = 1 Then
                'Draw the part and dimensions
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" _
                 & vbCrLf & footerString, f, Brushes.Black, leftmargin, topmargin)
                Y = pheight - bottommargin - footerFont.Height
                e.Graphics.DrawString(footerString1, f, Brushes.Black, leftmargin, Y)
                ' The 128 offset puts the underlined web text after the company text on the same
                ' footer line.
                e.Graphics.DrawString(footerString2, footerFont, Brushes.Black, leftmargin + 128, Y)


                Dim printString As String = "Component" & vbCrLf & vbCrLf
                printString &= "Pitch______________" & TextBoxPitch.Text & vbCrLf
                printString &= "Pins Side 1________" & TextBoxPinsA.Text & vbCrLf
                printString &= "Pins Side 2________" & TextBoxPinsB.Text & vbCrLf
                printString &= "Total Pins_________" & txtPinsTotal.Text & vbCrLf
                Dim ComptLines As Integer = 5
                If CheckBoxPullback.Checked Then
                    printString &= "Pullback___________" & TextBoxPullback.Text & vbCrLf
                    ComptLines += 1
                End If

                printString &= "Amin_______________" & TextBoxAmin.Text & vbCrLf
                printString &= "Amax_______________" & TextBoxAmax.Text & vbCrLf
                printString &= "Bmin_______________" & TextBoxBmin.Text & vbCrLf
                printString &= "Bmax_______________" & TextBoxBmax.Text & vbCrLf
                printString &= "S1min*_____________" & txtS1min.Text & vbCrLf
                printString &= "S1max*_____________" & txtS1max.Text & vbCrLf
                printString &= "S2min*_____________" & txtS2min.Text & vbCrLf
                printString &= "S2max*_____________" & txtS2max.Text & vbCrLf
                printString &= "T1min______________" & TextBoxT1min.Text & vbCrLf
                printString &= "T1max______________" & TextBoxT1max.Text & vbCrLf
                printString &= "W1min______________" & TextBoxW1min.Text & vbCrLf
                printString &= "W1max______________" & TextBoxW1max.Text & vbCrLf
                ComptLines += 12
                If CheckBoxTab.Checked Then
                    printString &= "T2min______________" & TextBoxT2min.Text & vbCrLf
                    printString &= "T2max______________" & TextBoxT2max.Text & vbCrLf
                    printString &= "W2min______________" & TextBoxW2min.Text & vbCrLf
                    printString &= "W2max______________" & TextBoxW2max.Text & vbCrLf
                    ComptLines += 4
                End If
                printString &= "Hmax_______________" & TextBoxHmax.Text & vbCrLf
                printString &= "*Calculated value"
                ComptLines += 2

                Y = topmargin + 48
                e.Graphics.DrawString(printString, fixedFont, Brushes.Black, X, Y)

                'Add solder joint goals
                printString = "Solder Joint Goals" & vbCrLf
                printString &= "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                If CheckBoxPullback.Checked = False Then
                    printString &= "Toe Goal___________" & txtToeGoal.Text & vbCrLf
                    printString &= "Toe Min.___________" & txtToeMin.Text & vbCrLf
                    printString &= "Toe Max.___________" & txtToeMax.Text & vbCrLf
                    printString &= "Heel Goal__________" & txtHeelGoal.Text & vbCrLf
                    printString &= "Heel Min.__________" & txtHeelMin.Text & vbCrLf
                    printString &= "Heel Max.__________" & txtHeelMax.Text & vbCrLf
                    printString &= "Side Goal__________" & txtSideGoal.Text & vbCrLf
                    printString &= "Side Min.__________" & txtSideMin.Text & vbCrLf
                    printString &= "Side Max.__________" & txtSideMax.Text & vbCrLf
                Else 'Pullback specified, so solder side is on the outside
                    printString &= "Periphery Goal_____" & txtSideGoal.Text & vbCrLf
                    printString &= "Periphery Min._____" & txtSideMin.Text & vbCrLf
                    printString &= "Periphery Max._____" & txtSideMax.Text & vbCrLf
                End If
                printString &= "G1 Min.____________" & txtG1min.Text & vbCrLf
                printString &= "Z1 Max.____________" & txtZ1max.Text & vbCrLf
                printString &= "G2 Min.____________" & txtG2min.Text & vbCrLf
                printString &= "Z2 Max.____________" & txtZ2max.Text & vbCrLf
                If CheckBoxTab.Checked Then
                    printString &= "G Min._____________" & txtGmin.Text & vbCrLf
                End If
                printString &= "GX Min.____________" & txtGXmin.Text & vbCrLf
                printString &= "GY Min.____________" & txtGYmin.Text & vbCrLf

                ' Each block line is allowed 20 hundredths of an inch. With no pullback and no
                ' tabs, ComptLines is 19, giving 380, so the goals block is clamped to 456. With
                ' both options it is 24, giving 480.
                Y = topmargin + ComptLines * 20
                If Y < (topmargin + 456) Then Y = topmargin + 456
                e.Graphics.DrawString(printString, fixedFont, Brushes.Black, X, Y)

                'Add calculated land pattern
                printString = "Land Pattern" & vbCrLf & vbCrLf
                printString &= "Pitch E____________" & txtE.Text & vbCrLf
                printString &= "C1_________________" & txtC1.Text & vbCrLf
                printString &= "C2_________________" & txtC2.Text & vbCrLf
                printString &= "Pad X1_____________" & txtX1.Text & vbCrLf
                printString &= "Pad Y1_____________" & txtY1.Text & vbCrLf
                If CheckBoxTab.Checked Then
                    printString &= "Pad X2_____________" & txtX2.Text & vbCrLf
                    printString &= "Pad Y2_____________" & txtY2.Text & vbCrLf
                End If

                Y = topmargin + 792
                e.Graphics.DrawString(printString, fixedFont, Brushes.Black, X, Y)

                'Print the graphic image
                PrintPage1()

                'Compuite the width needed to fit targetHeight to ImageHeight
                Dim stretch As Double = ImageHeight / GrPrint.Height
                Dim ImageWidth As Integer = stretch * GrPrint.Width


                Dim myRectangle As New Rectangle(ImageLeft, ImageTop, _
                ImageWidth, ImageHeight)
                ' This is the destination rectangle on the page; the whole bitmap is drawn into
                ' it.
                Dim srcRegion As Rectangle = myRectangle
                e.Graphics.DrawImage(GrPrint, srcRegion)

                e.HasMorePages = True
            Else
                'Draw the part and dimensions
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" _
                 & vbCrLf & footerString, f, Brushes.Black, leftmargin, topmargin)
                Y = pheight - bottommargin - footerFont.Height
                e.Graphics.DrawString(footerString1, f, Brushes.Black, leftmargin, Y)
                e.Graphics.DrawString(footerString2, footerFont, Brushes.Black, leftmargin + 128, Y)

                Dim printString As String = "Silk Screen" & vbCrLf & vbCrLf
                printString &= "R1_________________" & txtR1.Text & vbCrLf
                printString &= "R2_________________" & txtR2.Text
                Y = topmargin + 72
                e.Graphics.DrawString(printString, fixedFont, Brushes.Black, X, Y)

                printString = "Courtyard" & vbCrLf & vbCrLf
                printString &= "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                printString &= "V1_________________" & txtV1.Text & vbCrLf
                printString &= "V2_________________" & txtV2.Text
                Y = topmargin + 456
                e.Graphics.DrawString(printString, fixedFont, Brushes.Black, X, Y)

                printString = "Assembly" & vbCrLf & vbCrLf
                printString &= "Amax_______________" & TextBoxAmax.Text & vbCrLf
                printString &= "Bmax_______________" & TextBoxBmax.Text
                Y = topmargin + 792
                e.Graphics.DrawString(printString, fixedFont, Brushes.Black, X, Y)


                'Print the graphic image
                PrintPage2()
                Dim stretch As Double = ImageHeight / GrPrint.Height
                Dim ImageWidth As Integer = stretch * GrPrint.Width

                Dim myRectangle As New Rectangle(ImageLeft, ImageTop, _
                ImageWidth, ImageHeight)
                Dim srcRegion As Rectangle = myRectangle
                e.Graphics.DrawImage(GrPrint, srcRegion)

                e.HasMorePages = False     'last page
            End If
            f.Dispose()
            fixedFont.Dispose()
            footerFont.Dispose()


        Catch ex As Exception
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try

    End Sub


    Sub PrintPage1()
        WindowW = 600
        WindowH = 600

        'Compute scale factor
        Dim ScaleW, ScaleH As Single
        ' The larger of MaxW and MaxH is fitted to 600 units. For example, MaxW 10 and MaxH 8 give
        ' ScaleW 60 and ScaleH 75, so the scale is 60.
        ScaleW = WindowW / MaxW
        ScaleH = WindowH / MaxH
        If ScaleW < ScaleH Then
            DrawScaleInit = ScaleW
        Else
            DrawScaleInit = ScaleH
        End If
        DrawScale = DrawScaleInit


        grBackcolor = ptrBackcolor
        ' The bitmap is sized from WindowW and WindowH, so they must be set before this call. Each
        ' call replaces GrPrint with a new blank image.
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)


        Gr.ScaleTransform(DrawScale, DrawScale)

        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()
        grComponentLine = ptrPrimaryForecolor
        'Draw the standard QFN so it shows up in a portion of screen
        ComponentIsTop = True   'component on top
        DrawCompStd()

        ' Offsets are in drawing units, so 1.2 * WindowH / DrawScale moves down 720 pixels of the
        ' 600-pixel-wide bitmap. Page 1 drawings start at 0, 720 and 1320 pixels within the
        ' 1950-pixel-tall bitmap.
        OffsetH += 1.2 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()


        'Draw goals and land below component
        GoalIsTop = True    'component on the board
        grComponentLine = ptrPrimaryForecolor           'set color for component
        grGoal = ptrPrimaryForecolor
        DrawCalculatedLand()    'draw calculated land used for goals
        DrawGoalsStd()              'draw the goals

        OffsetH += 1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()

        ' DrawPinNumbers was cleared by ResetPrintOrigin, so it is enabled here just for this last
        ' land drawing.
        LandIsTop = True
        DrawPinNumbers = True
        DrawCalculatedLand()

    End Sub

    ''' <summary>
    ''' This reuses WindowW, WindowH, DrawScale and OffsetW as left by PrintPage1, so it must run
    ''' after PrintPage1.
    ''' </summary>
    Sub PrintPage2()
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()

        'Show the comp and the calculated land
        DrawCalculatedLand()
        'Show the standard silk screen pattern
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd() 'silk screen

        ' Page 2 drawings start at 0, 660 and 1320 pixels, which also fit within the
        ' 3.25-window-tall bitmap.
        OffsetH += 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()

        'Show the comp and the calculated land
        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()
        'Show the standard courtyard pattern
        CourtyardIsTop = True
        DrawCYStd() 'courtyard

        OffsetH += 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()

        'Draw assembly
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsyStd()    'assembly

        Me.Invalidate()    'Force a paint event to draw
    End Sub

    ''' <summary>
    ''' Besides the origin, this clears every IsTop flag and DrawPinNumbers and restores the default
    ''' colours. Anything a drawing needs must therefore be set after this call.
    ''' </summary>
    Public Sub ResetPrintOrigin()
        'Set origin so the top left corner of part is at top left of window
        Dim ratio As Double
        ratio = LeadSpanW / 2 / MaxW
        ' ratio * MaxW is LeadSpanW / 2, so OriginW is the window centre plus (MaxW - LeadSpanW) /
        ' 2 plus OffsetW. When the lead span equals MaxW, the origin sits exactly at the centre.
        OriginW = 0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * ratio + OffsetW
        ratio = LeadSpanH / 2 / MaxH
        OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * ratio + OffsetH
        ComponentIsTop = False      'component on top
        GoalIsTop = False           'component on the board
        AssemblyIsTop = False       'component on the board
        SilkIsTop = False           'component on the board
        CourtyardIsTop = False      'component on the board
        LandIsTop = False           'component on the board
        DrawDimens = True
        DrawPinNumbers = False
        'Set colors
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


    Private GrPrintGraphics As Graphics

    Function GetPrintGraphicsObject() As Graphics
        'Create a new graphics image and graphics object
        'using the given height and width of the sketch window
        'returns the graphies object Gr

        Dim GrPrintWidth As Integer = CInt(1 * WindowW)
        ' With a 600 window this is a 600 x 1950 bitmap, tall enough for three stacked drawings.
        Dim GrPrintHeight As Integer = CInt(3.25 * WindowH)
        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(GrPrintWidth, GrPrintHeight)
        GrPrintGraphics = Graphics.FromImage(GrPrint)
        GetPrintGraphicsObject = GrPrintGraphics
    End Function


#End Region

End Class
