' Searches a tab-separated component library for rows whose encoded component string matches the
' dimensions entered on the form, and prints a two-page datasheet with rendered drawings. GoSearch
' builds list columns from the file's header line and calls CompareCHPA once per row on the
' component field; the shared Found and FatalError flags decide whether the row is listed and
' whether reading stops. The PrintPage handler draws the text blocks, calls PrintPage1 or
' PrintPage2 to render stacked views into the GrPrint bitmap, then scales that bitmap into a box
' on the page. PrintPage2 reuses the DrawScale and window size set by PrintPage1, so page 1 must
' be rendered first.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D

Imports System.Drawing.Printing

Partial Public Class CHPA
	Inherits System.Windows.Forms.Form

    Public Delegate Sub CHPAChangeNameOptionEventHandler()
    Public Delegate Sub CHPAParseFailEventHandler()
    Public Delegate Sub CHPAWebEventHandler()
    Public Delegate Sub OpenCHPAPrefEventHandler()
    Public Delegate Sub OpenCHPAWizardEventHandler()

    ''' <summary>
    ''' Holds the Graphics created on the GrPrint bitmap so it can be disposed before the bitmap is
    ''' replaced on the next render.
    ''' </summary>
    Private GrPrintGraphics As Graphics
	
    ''' <summary>
    ''' Fills ListView1 with the matching rows of the library chosen in ComboBoxLibrary. Non-blank
    ''' header cells become columns, and ColumnField records each column's source field index. A row
    ''' is added only if CompareCHPA sets Found while the row's ".COMPONENT" column is processed.
    ''' </summary>
    Sub GoSearch()
        Dim I As Integer
        Dim HowMany2 As Long
        ' Maps each list column to its tab field index in the data lines, so blank header cells
        ' are skipped without shifting later columns.
        Dim ColumnField As New ArrayList
        Dim FieldNo As Integer = -1

        ' Remembers the library index before anything else runs, because CompareCHPA resets
        ' ComboBoxLibrary to index 0 when a component string fails to parse.
        LastLibIndex = ComboBoxLibrary.SelectedIndex  '7/24

        Found = False
        FatalError = False

        Cursor = Cursors.WaitCursor

        PFileName = ComboBoxLibrary.SelectedItem.ToString

        ListView1.Items.Clear()
        ListView1.Columns.Clear()

        ' Sorting stays off while loading so items are appended as read. It is switched to
        ' Ascending once loading is done.
        ListView1.Sorting = SortOrder.None


        ' If the open fails, control goes to NoOpen, which exits without touching SR. SR is never
        ' created on that path.
        On Error GoTo NoOpen
        Dim FS As New System.IO.FileStream(PFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim SR As New System.IO.StreamReader(FS)

        PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)   '7/24/07

        ' See if it is a valid text Libfile
        On Error GoTo NoRead
        Dim line As String
        line = SR.ReadLine

        ' The first line must begin with one of the two text library markers. Any other file shows
        ' the unrecognized-format message and still closes through CloseSR1.
        If line.StartsWith("PrivaRio V3 text Libfile") Or line.StartsWith("PrivaRio V4 text Libfile") Then

            line = SR.ReadLine 'this is the header line - 4-3-18


            'This is the new code that will allow any number of number of columns
            On Error GoTo NoRead
            ' Example: the header "Name<tab><tab>.Component<tab>Description" gives ColumnField =
            ' 0, 2, 3. ".Component" becomes a zero-width hidden column, "Description" is 400 wide,
            ' and "Name" is 140 wide.
            For Each columnheader As String In line.Split(vbTab)
                FieldNo += 1
                columnheader = columnheader.Trim
                If columnheader <> "" Then
                    ColumnField.Add(FieldNo)
                    If columnheader.ToUpper.StartsWith(".") Then
                        ListView1.Columns.Add(columnheader, 0, HorizontalAlignment.Left)
                    Else
                        If columnheader.ToUpper = "DESCRIPTION" Then
                            ListView1.Columns.Add(columnheader, 400, HorizontalAlignment.Left)
                        Else
                            ListView1.Columns.Add(columnheader, 140, HorizontalAlignment.Left)
                        End If
                    End If
                End If
            Next

            'count the lines to the end of the file
            Do While line IsNot Nothing 'loop to the end of the file 
                ' Counting starts on the header line, so HowMany2 ends up as one more than the
                ' number of data rows. The progress value therefore stays below 100. For example,
                ' 3 rows give 25, 50 and 75.
                HowMany2 += 1
                line = SR.ReadLine
            Loop


            ' Rewinds the file so the data rows can be read a second time, now for display.
            SR.BaseStream.Seek(0, IO.SeekOrigin.Begin)

            ' Skips the marker and header lines. The third read is the first data row, or Nothing
            ' when the file has no rows.
            line = SR.ReadLine
            line = SR.ReadLine 'read in the first two lines
            line = SR.ReadLine

            ProgressBar1.Visible = True
            Dim countL As Long = 0


            ' Display the lines
            Do While line IsNot Nothing And Not FatalError
                countL += 1
                ProgressBar1.Value = CInt(100 * countL / HowMany2)


                Dim ListItems As New ArrayList
                For Each token As String In line.Split(vbTab)
                    ListItems.Add(token)
                Next

                Found = False 'initialize the found variable

                Dim lvi As New ListViewItem
                For I = 0 To ListView1.Columns.Count - 1
                    Dim FieldText As String = ""
                    ' Rows with fewer tab fields than a column's field index get an empty cell
                    ' instead of an index error.
                    If CInt(ColumnField.Item(I)) < ListItems.Count Then FieldText = ListItems.Item(CInt(ColumnField.Item(I))).ToString
                    If I = 0 Then
                        lvi.Text = FieldText
                    Else
                        lvi.SubItems.Add(FieldText)
                    End If
                    ' Only the first ".COMPONENT" column that matches is compared. Once Found is
                    ' True, later component columns in the same row are not checked.
                    If Not Found Then 'to not waste compare time once it is found
                        If ListView1.Columns.Item(I).Text.ToUpper.StartsWith(".COMPONENT") Then
                            strComponent = FieldText
                            ' CompareCHPA reads strComponent and sets Found to True only when
                            ' every criterion passes. Found was reset to False just before this
                            ' loop.
                            CompareCHPA() 'compare to see if it is in the search range
                        End If
                    End If
                Next

                If Found Then
                    ListView1.Items.Add(lvi) 'Add to listview writes in alpha sort order
                End If


                'now get the next line
                line = SR.ReadLine

            Loop

        Else
            ModuleMessages.Messages.MessageUnrFileFormat()
        End If
        ' The normal path skips the NoOpen and NoRead handlers and goes straight to cleanup.
        GoTo CloseSR1
NoOpen:
        ModuleMessages.Messages.MessageErrFileOpen(PFileName)

        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Exit Sub
NoRead:
        ModuleMessages.Messages.MessageErrFileRead()
        ' Read errors resume at CloseSR1, so the reader and stream are still closed and the list
        ' is finalised.
        Resume CloseSR1
CloseSR1:
        SR.Close()
        FS.Close()
        ' From here on, errors are ignored. For example, an empty list makes TopItem Nothing, and
        ' the selection step is then skipped instead of raising.
        On Error Resume Next
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Enableload = True
        If ListView1.Items.Count < 1 Then
            ModuleMessages.Messages.MessageNoMatch()
        End If
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select() '7/8/07
    End Sub

    ''' <summary>
    ''' Decodes strComponent and checks its semicolon-separated fields against the form's criteria.
    ''' Any mismatch exits early, leaving Found False. Reaching the end of the loop sets Found True.
    ''' A conversion error reports the string, resets the library choice and sets FatalError so
    ''' GoSearch stops.
    ''' </summary>
    Sub CompareCHPA()

        Dim Fail As Boolean

        Dim I, J As Integer
        I = 0
        J = 0
        Dim DestC As String
        Dim LoValue, HiValue As Single
        Dim tempstr As String
        Dim RealTol As Single

        Try

            'decrypt the component string here so everything below works - 9/29/17
            strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)

            DestC = strComponent

            If DestC = "" Then Exit Sub  'not sure how blank got here - 4-4-18
            'just do the count of the semicolons first - 3/22/2018
            For Each Segment As String In DestC.Split(";")
                J += 1
            Next


            For Each Dat As String In DestC.Split(";")
                I += 1
                tempstr = Dat

                'if there are 20 fields, the 4th field is read as the 5th - 7-17-18
                If I = 4 And J = 20 Then
                    I += 1
                Else
                    'do nothing here
                End If

                Select Case I
                    Case 1
                        If tempstr <> "CHPA" Then Exit Sub
                    Case 2
                        ' Family index 0, or any index other than 1 to 3, applies no family
                        ' filter.
                        If ComboBoxFamily.SelectedIndex = 1 Then
                            If Not tempstr.ToUpper.StartsWith("CAPCA") Then Exit Sub
                        ElseIf ComboBoxFamily.SelectedIndex = 2 Then
                            If Not tempstr.ToUpper.StartsWith("INDCA") Then Exit Sub
                        ElseIf ComboBoxFamily.SelectedIndex = 3 Then
                            If Not tempstr.ToUpper.StartsWith("RESCA") Then Exit Sub
                        End If
                    Case 3 'test lead style - 6/20/07
                        ' Lead style indexes 0 to 3 require the codes 2F, 2V, 2X and 4V. Any other
                        ' index accepts every code.
                        If ComboBoxLeadStyle.SelectedIndex = 0 Then
                            If tempstr.ToUpper <> "2F" Then Exit Sub
                        ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
                            If tempstr.ToUpper <> "2V" Then Exit Sub
                        ElseIf ComboBoxLeadStyle.SelectedIndex = 2 Then
                            If tempstr.ToUpper <> "2X" Then Exit Sub
                        ElseIf ComboBoxLeadStyle.SelectedIndex = 3 Then
                            If tempstr.ToUpper <> "4V" Then Exit Sub
                        End If
                    ' Every field from 5 on is converted with CSng, including field 6, which is
                    ' otherwise unused. A non-numeric value there throws and ends the search
                    ' through the Catch.
                    Case Is > 4
                        RealTol = CSng(tempstr) 'convert to short float
                        ' The stored value is scaled by ConvFactor_u2mm and widened by ±MatchTol.
                        ' For example, a scaled value of 0.65 with MatchTol 0.01 accepts entries
                        ' from 0.64 to 0.66 and rejects 0.67.
                        LoValue = MainForm1.ConvFactor_u2mm * RealTol - MatchTol
                        HiValue = MainForm1.ConvFactor_u2mm * RealTol + MatchTol
                        Select Case I
                            Case 5
                                ' A blank or non-numeric text box is not a criterion. That field
                                ' then matches any value.
                                If IsNumeric(TextBoxPitch.Text) Then
                                    If CSng(TextBoxPitch.Text) > HiValue Or CSng(TextBoxPitch.Text) < LoValue Then Exit Sub
                                End If
                            Case 6
                            'do nothing - this is the case for #5 6 7
                            Case 7
                                If IsNumeric(TextBoxPinsL2.Text) Then
                                    ' Pin counts are compared as exact integers against the
                                    ' unscaled field value. CInt rounds, so a stored value of 12.4
                                    ' must equal an entry of 12.
                                    If CInt(TextBoxPinsL2.Text) <> CInt(RealTol) Then Exit Sub
                                End If
                            Case 8
                                If IsNumeric(TextBoxPinsTotal.Text) Then
                                    If CInt(TextBoxPinsTotal.Text) <> CInt(RealTol) Then Exit Sub
                                End If
                            Case 9
                                If IsNumeric(TextBoxL1min.Text) Then
                                    If CSng(TextBoxL1min.Text) > HiValue Or CSng(TextBoxL1min.Text) < LoValue Then Exit Sub
                                End If
                            Case 10
                                If IsNumeric(TextBoxL1max.Text) Then
                                    If CSng(TextBoxL1max.Text) > HiValue Or CSng(TextBoxL1max.Text) < LoValue Then Exit Sub
                                End If
                            Case 11
                                If IsNumeric(TextBoxL2min.Text) Then
                                    If CSng(TextBoxL2min.Text) > HiValue Or CSng(TextBoxL2min.Text) < LoValue Then Exit Sub
                                End If
                            Case 12
                                If IsNumeric(TextBoxL2max.Text) Then
                                    If CSng(TextBoxL2max.Text) > HiValue Or CSng(TextBoxL2max.Text) < LoValue Then Exit Sub
                                End If
                            Case 13
                                If IsNumeric(TextBoxT1min.Text) Then
                                    If CSng(TextBoxT1min.Text) > HiValue Or CSng(TextBoxT1min.Text) < LoValue Then Exit Sub
                                End If
                            Case 14
                                If IsNumeric(TextBoxT1max.Text) Then
                                    If CSng(TextBoxT1max.Text) > HiValue Or CSng(TextBoxT1max.Text) < LoValue Then Exit Sub
                                End If
                            Case 15
                                If IsNumeric(TextBoxW1min.Text) Then
                                    If CSng(TextBoxW1min.Text) > HiValue Or CSng(TextBoxW1min.Text) < LoValue Then Exit Sub
                                End If
                            Case 16
                                If IsNumeric(TextBoxW1max.Text) Then
                                    If CSng(TextBoxW1max.Text) > HiValue Or CSng(TextBoxW1max.Text) < LoValue Then Exit Sub
                                End If
                            Case 17
                                If IsNumeric(TextBoxT2min.Text) Then
                                    If CSng(TextBoxT2min.Text) > HiValue Or CSng(TextBoxT2min.Text) < LoValue Then Exit Sub
                                End If
                            Case 18
                                If IsNumeric(TextBoxT2max.Text) Then
                                    If CSng(TextBoxT2max.Text) > HiValue Or CSng(TextBoxT2max.Text) < LoValue Then Exit Sub
                                End If
                            Case 19
                                If IsNumeric(TextBoxW2min.Text) Then
                                    If CSng(TextBoxW2min.Text) > HiValue Or CSng(TextBoxW2min.Text) < LoValue Then Exit Sub
                                End If
                            Case 20
                                If IsNumeric(TextBoxW2max.Text) Then
                                    If CSng(TextBoxW2max.Text) > HiValue Or CSng(TextBoxW2max.Text) < LoValue Then Exit Sub
                                End If
                            Case 21
                                If IsNumeric(TextBoxHmax.Text) Then
                                    If CSng(TextBoxHmax.Text) > HiValue Or CSng(TextBoxHmax.Text) < LoValue Then Exit Sub
                                End If
                        End Select
                End Select

            Next
            ' Reached only when no check exited, so every field that was checked is within range.
            Found = True '10/18/07

        Catch ex As Exception
            ModuleMessages.Messages.MessageErrDataStream(strComponent)
            ' Resetting the library choice here is why GoSearch saves LastLibIndex before
            ' searching.
            ComboBoxLibrary.SelectedIndex = 0

            ' Tells GoSearch's read loop to stop after this row.
            FatalError = True
        End Try


    End Sub

    ''' <summary>
    ''' Prints one page per call. PageNumber is incremented on entry, so it must be 0 when a print
    ''' job starts. Call 1 prints page 1 and asks for another page, and every later call prints page
    ''' 2 and ends the job. All sizes are in hundredths of an inch.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            Dim pts As System.Drawing.Printing.PaperSize = PrintDocument1.DefaultPageSettings.PaperSize
            Dim w As Integer = pts.Width
            ' Only the page height is used for layout. The drawing box is sized from it, not from
            ' the paper width.
            Dim h As Integer = e.PageBounds.Height
            pts = Nothing

            Dim margin As System.Drawing.Printing.Margins = PrintDocument1.DefaultPageSettings.Margins
            Dim left As Integer = margin.Left
            Dim top As Integer = margin.Top
            Dim right As Integer = margin.Right
            Dim bottom As Integer = margin.Bottom
            margin = Nothing

            'will print graphic into box below to automap text and graphic
            Dim pntX As Integer = top + 24
            ' h is the page height in hundredths of an inch. This is the height of the
            ' drawing box. pntX, despite its name, is the box's top edge.
            Dim pntY As Integer = h - top - bottom - 24
            ' Left edge of the drawing box. The text blocks print at the left margin, and the
            ' drawing goes to the right of this offset.
            Dim pntDestWidth As Integer = 450
            Dim sysFont As New System.Drawing.Font("Times New Roman", 10)
            ' A monospaced font keeps the underscore-padded labels aligned, so the values line up
            ' in one column.
            Dim noformatFont As New System.Drawing.Font("Courier New", 10)
            Dim aFont As New System.Drawing.Font("Times New Roman", 10, FontStyle.Underline)

            'text moved to noformatFont 9-16-17
            Dim pntTXTX As Integer = left
            Dim pntTXTY As Integer = top
            Dim text As String = "(Dimensions are in millimeters)"
            Dim textsmallA As String = "PrivaRio, Inc.  -  "
            Dim textsmallB As String = "www.PrivaRio.example"
            Dim montxt As String

            PageNumber = PageNumber + 1

            If PageNumber = 1 Then
                ' The header line and the units note are drawn as one string at the top-left
                ' margin.
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & text, sysFont, Brushes.Black, left, top)
                ' The footer sits one underlined-font line height above the bottom margin.
                pntTXTY = h - bottom - aFont.Height 'was 54 4-3
                e.Graphics.DrawString(textsmallA, sysFont, Brushes.Black, left, pntTXTY)
                e.Graphics.DrawString(textsmallB, aFont, Brushes.Black, left + 128, pntTXTY)

                'text for datasheet - 9-23-17
                montxt = "Component" & vbCrLf & vbCrLf
                montxt = montxt & "Lead Style - " & ComboBoxLeadStyle.SelectedItem & vbCrLf
                montxt = montxt & "Family - " & ComboBoxFamily.SelectedItem & vbCrLf
                montxt = montxt & "Pitch______________" & TextBoxPitch.Text & vbCrLf
                montxt = montxt & "Pins Side 1________" & txtPinsL1.Text & vbCrLf
                montxt = montxt & "Pins Side 2________" & TextBoxPinsL2.Text & vbCrLf
                montxt = montxt & "Total Pins_________" & txtPinsTotal.Text & vbCrLf
                montxt = montxt & "L1min______________" & TextBoxL1min.Text & vbCrLf
                montxt = montxt & "L1max______________" & TextBoxL1max.Text & vbCrLf
                montxt = montxt & "L2min______________" & TextBoxL2min.Text & vbCrLf
                montxt = montxt & "L2max______________" & TextBoxL2max.Text & vbCrLf
                montxt = montxt & "T1min______________" & TextBoxT1min.Text & vbCrLf
                montxt = montxt & "T1max______________" & TextBoxT1max.Text & vbCrLf
                montxt = montxt & "W1min______________" & TextBoxW1min.Text & vbCrLf
                montxt = montxt & "W1max______________" & TextBoxW1max.Text & vbCrLf
                ' T2 values apply only to lead style index 3, while W2 values are printed for
                ' indexes 2 and 3.
                If ComboBoxLeadStyle.SelectedIndex = 3 Then
                    montxt = montxt & "T2min______________" & TextBoxT2min.Text & vbCrLf
                    montxt = montxt & "T2max______________" & TextBoxT2max.Text & vbCrLf
                End If
                If ComboBoxLeadStyle.SelectedIndex = 2 Or ComboBoxLeadStyle.SelectedIndex = 3 Then
                    montxt = montxt & "W2min______________" & TextBoxW2min.Text & vbCrLf
                    montxt = montxt & "W2max______________" & TextBoxW2max.Text & vbCrLf
                End If
                montxt = montxt & "Hmax_______________" & TextBoxHmax.Text & vbCrLf & vbCrLf

                ' The three text blocks are placed at fixed offsets of 72, 456 and 792 below the
                ' top margin. Each block must stay short enough not to run into the next one.
                pntTXTY = top + 72
                e.Graphics.DrawString(montxt, noformatFont, Brushes.Black, pntTXTX, pntTXTY)
                '9-16-17
                montxt = "Solder Joint Goals" & vbCrLf
                montxt = montxt & "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                montxt = montxt & "Toe Goal___________" & txtToeGoal.Text & vbCrLf
                montxt = montxt & "Toe min.___________" & txtToeMin.Text & vbCrLf
                montxt = montxt & "Toe max.___________" & txtToeMax.Text & vbCrLf
                montxt = montxt & "Heel Goal__________" & txtHeelGoal.Text & vbCrLf
                montxt = montxt & "Heel Min.__________" & txtHeelMin.Text & vbCrLf
                montxt = montxt & "Heel max.__________" & txtHeelMax.Text & vbCrLf
                montxt = montxt & "Side Goal__________" & txtSideGoal.Text & vbCrLf
                montxt = montxt & "Side Min.__________" & txtSideMin.Text & vbCrLf
                montxt = montxt & "Side max.__________" & txtSideMax.Text & vbCrLf
                montxt = montxt & "G1 Min.____________" & txtG1min.Text & vbCrLf
                montxt = montxt & "Z1 Max.____________" & txtZ1max.Text & vbCrLf

                If ComboBoxLeadStyle.SelectedIndex = 3 Then
                    montxt = montxt & "G2 Min.____________" & txtG2min.Text & vbCrLf
                    montxt = montxt & "Z2 Max.____________" & txtZ2max.Text & vbCrLf
                End If

                montxt = montxt & "GX Min.____________" & txtGXmin.Text & vbCrLf

                If ComboBoxLeadStyle.SelectedIndex = 3 Then
                    montxt = montxt & "GY Min.____________" & txtGYmin.Text & vbCrLf
                End If

                pntTXTY = top + 456
                e.Graphics.DrawString(montxt, noformatFont, Brushes.Black, pntTXTX, pntTXTY)

                montxt = "Land Pattern" & vbCrLf & vbCrLf
                montxt = montxt & "Pitch E____________" & txtE.Text & vbCrLf
                montxt = montxt & "C1_________________" & txtC1.Text & vbCrLf
                If ComboBoxLeadStyle.SelectedIndex = 3 Then
                    montxt = montxt & "C2_________________" & txtC2.Text & vbCrLf
                End If
                montxt = montxt & "X1_________________" & txtX1.Text & vbCrLf
                montxt = montxt & "Y1_________________" & txtY1.Text & vbCrLf

                If ComboBoxLeadStyle.SelectedIndex = 2 Or ComboBoxLeadStyle.SelectedIndex = 3 Then
                    montxt = montxt & "X2_________________" & txtX2.Text & vbCrLf
                    montxt = montxt & "Y2_________________" & txtY2.Text 'exclude last CrLf
                End If
                pntTXTY = top + 792
                e.Graphics.DrawString(montxt, noformatFont, Brushes.Black, pntTXTX, pntTXTY)

                ' Renders the page-1 views into GrPrint, replacing any earlier bitmap.
                Call PrintPage1() 'Here is the grafic

                'rest of original print code
                'adjust width to match height 
                Dim ProImage As Double = CDbl(pntY / GrPrint.Height)
                Dim intProWidth As Integer = CInt(ProImage * GrPrint.Width)
                Dim pntRectangle1 As Rectangle = New Rectangle(pntDestWidth, pntX, intProWidth, pntY)
                Dim pntDestin As Rectangle = pntRectangle1
                e.Graphics.DrawImage(GrPrint, pntDestin)
                ' Makes the print system call this handler again for page 2.
                e.HasMorePages = True

            Else 'page 2

                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & text, sysFont, Brushes.Black, left, top)
                pntTXTY = h - bottom - aFont.Height 'was 54 4-3
                e.Graphics.DrawString(textsmallA, sysFont, Brushes.Black, left, pntTXTY)
                e.Graphics.DrawString(textsmallB, aFont, Brushes.Black, left + 128, pntTXTY)

                'text for datasheet - 10-6-17 code clean up 7-18-18
                montxt = "Silk Screen" & vbCrLf & vbCrLf
                ' DrawSilk chooses between the silkscreen values and a note that the pattern is
                ' too small for silkscreen.
                If DrawSilk Then
                    montxt = montxt & "R1_________________" & txtR1.Text & vbCrLf
                    montxt = montxt & "R2_________________" & txtR2.Text
                Else
                    montxt = montxt & "Land pattern is too" & vbCrLf & "small for silkscreen"
                End If
                pntTXTY = top + 72
                e.Graphics.DrawString(montxt, noformatFont, Brushes.Black, pntTXTX, pntTXTY)

                montxt = "Courtyard" & vbCrLf & vbCrLf
                montxt = montxt & "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                montxt = montxt & "V1_________________" & txtV1.Text & vbCrLf
                montxt = montxt & "V2_________________" & txtV2.Text

                pntTXTY = top + 456
                e.Graphics.DrawString(montxt, noformatFont, Brushes.Black, pntTXTX, pntTXTY)

                montxt = "Assembly" & vbCrLf & vbCrLf
                montxt = montxt & "L1max______________" & TextBoxL1max.Text & vbCrLf
                montxt = montxt & "L2max______________" & TextBoxL2max.Text

                pntTXTY = top + 792
                e.Graphics.DrawString(montxt, noformatFont, Brushes.Black, pntTXTX, pntTXTY)

                ' PrintPage2 builds a new GrPrint bitmap. Page 1 has already been drawn, so
                ' replacing it here is harmless.
                Call PrintPage2() 'Here is the 2nd grafic

                'rest of original print code
                'adjust width to match height 
                Dim ProImage As Double = CDbl(pntY / GrPrint.Height)
                Dim intProWidth As Integer = CInt(ProImage * GrPrint.Width)
                Dim pntRectangle1 As Rectangle = New Rectangle(pntDestWidth, pntX, intProWidth, pntY)
                Dim pntDestin As Rectangle = pntRectangle1
                e.Graphics.DrawImage(GrPrint, pntDestin)
                ' Any call after the first lands in this branch and ends the job.
                e.HasMorePages = False
            End If
            sysFont.Dispose()
            noformatFont.Dispose()
            aFont.Dispose()

        Catch ex As Exception
            ' Any drawing error shows one message. The page is left as drawn so far.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Renders three views stacked vertically into a fresh bitmap: the component, the goals over
    ''' the land, and the land with pin numbers. It sets WindowW, WindowH and DrawScale, which
    ''' PrintPage2 then reuses.
    ''' </summary>
    Sub PrintPage1()

        WindowW = 600
        WindowH = 600

        Dim tmp As Single
        ' The scale is the smaller of the two axis ratios, so the whole outline fits the 600x600
        ' window. For example, MaxW 10 and MaxH 15 give 60 and 40, so DrawScale is 40.
        tmp = WindowW / MaxW
        If tmp < (WindowH / MaxH) Then
            'comare which is smaller w or h
            DrawScaleInit = tmp
        Else
            DrawScaleInit = (WindowH / MaxH) 'original Drawscale
        End If

        DrawScale = DrawScaleInit

        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)


        ' After this transform, drawing coordinates are in model units and are multiplied by
        ' DrawScale on the bitmap.
        Gr.ScaleTransform(DrawScale, DrawScale)

        'position the drawings on the physical window
        OffsetW = OffsetWHome

        OffsetH = OffsetHHome
        ' Must run before the colour and Top flags are set, because it resets them all to their
        ' defaults.
        ResetPrintOrigin()

        SetObjectOrigins()
        grComponentLine = ptrPrimaryForecolor

        ComponentIsTop = True

        DrawCompCalculated()
        ' Offsets are in model units. With DrawScale 40, 1.2×600/40 = 18 units, which is 720
        ' pixels. The next step adds 15 units, or 600 pixels. The third view therefore spans 1320
        ' to 1920 pixels below the home offset, which fits the 1950-pixel bitmap.
        OffsetH = CInt(OffsetH + 1.2 * WindowH / DrawScale)

        ResetPrintOrigin()
        SetObjectOrigins()


        GoalIsTop = True

        ' ResetPrintOrigin just reset these colours, so they are set again after it.
        grComponentLine = ptrPrimaryForecolor 'to show the 1mm box
        grGoal = ptrPrimaryForecolor
        DrawLandCalc()  'draw these in black
        DrawGoals()

        OffsetH = CInt(OffsetH + 1 * WindowH / DrawScale)

        ResetPrintOrigin()
        SetObjectOrigins()

        LandIsTop = True
        DrawPinNumbers = True
        DrawLandCalc()

    End Sub

    ''' <summary>
    ''' Renders the silkscreen, courtyard and assembly views, each over the land pattern for
    ''' reference. DrawScale, WindowW, WindowH and OffsetW are not set here; they keep the values
    ''' left by PrintPage1.
    ''' </summary>
    Sub PrintPage2()

       
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)


        Gr.ScaleTransform(DrawScale, DrawScale)
        'position the drawings on the physical window

        OffsetH = OffsetHHome

        ResetPrintOrigin()
        SetObjectOrigins()
        DrawLandCalc()  'draw these first for reference on all methods
      
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd()

        ' Steps down 1.1 window heights in model units between views. This is less than page 1's
        ' first step, so three views again fit within the bitmap height.
        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale)

        ResetPrintOrigin()
        SetObjectOrigins()

        grCourtyard = ptrPrimaryForecolor
        DrawLandCalc()  'draw these first for reference on all methods

        CourtyardIsTop = True
        DrawCYStd()

        OffsetH = CInt(OffsetH + 1.1 * WindowH / DrawScale)

        ResetPrintOrigin()
        SetObjectOrigins()


        AssemblyIsTop = True


        grAssembly = ptrPrimaryForecolor
        DrawAssy()
        ' Asks the form to repaint.
        Invalidate()

    End Sub

    ''' <summary>
    ''' Places the drawing origin so the lead span is centred in the window, then shifted by the
    ''' current offsets. It also resets every Top flag and pen colour to the print defaults, so
    ''' callers must set their own flags and colours after calling it.
    ''' </summary>
    Sub ResetPrintOrigin()
        Dim tmp As Single
        'set the zero reference for all methods
        tmp = MaxW * (LeadSpanW / 2 / MaxW)
        OriginW = CInt(0.5 * WindowW / DrawScale + MaxW / 2 - tmp + OffsetW)
        tmp = MaxH * (LeadSpanH / 2 / MaxH)
        ' The lead-span term has the opposite sign from the horizontal case. The vertical origin
        ' is moved down by half the lead span and up by half of MaxH.
        OriginH = CInt(0.5 * WindowH / DrawScale - MaxH / 2 + tmp + OffsetH)

        ComponentIsTop = False
        GoalIsTop = False

        AssemblyIsTop = False

        SilkIsTop = False
        CourtyardIsTop = False

        LandIsTop = False

        DrawDimens = True
        DrawPinNumbers = False

        'Special default pen colors for printing included here
        grComponentLine = ptrSecondaryForecolor

        grComponentTermA = ptrPrimaryForecolor
        grComponentTermB = ptrSecondaryForecolor
        grSilk = ptrSecondaryForecolor
        grDot = ptrSecondaryForecolor
        grGoal = ptrSecondaryForecolor 'ver 6.1.0

        grAssembly = ptrSecondaryForecolor
        grCourtyard = ptrSecondaryForecolor
        grLand = ptrSecondaryForecolor

        grText = ptrPrimaryForecolor
        grGrid = ptrPrimaryForecolor
    End Sub

    ''' <summary>
    ''' Replaces GrPrint with a blank bitmap WindowW wide and 3.25 window heights tall, and returns
    ''' a Graphics for drawing on it. It disposes the previous Graphics and bitmap first, so
    ''' anything still holding the old ones must not use them afterwards.
    ''' </summary>
    Function GetPrintGraphicsObject() As System.Drawing.Graphics
        Dim Scale_2 As Integer = CInt(1 * WindowW)
        ' 3.25 heights leave room for three stacked views at the offsets PrintPage1 and PrintPage2
        ' use.
        Dim Scale_3 As Integer = CInt(3.25 * WindowH)  '9-23-17 changed from 4 to 3.25 to fit in right corner text

        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(Scale_2, Scale_3)
        Dim objGraphics As Graphics = Graphics.FromImage(GrPrint)
        ' The Graphics is kept in the field so that the next call can dispose it.
        GrPrintGraphics = objGraphics
        GetPrintGraphicsObject = objGraphics
    End Function

End Class
