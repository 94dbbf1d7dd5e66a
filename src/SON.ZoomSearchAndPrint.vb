' Moves the view of the drawing, searches a tab-separated component library for entries that match
' the sizes typed into the SON form, and prints a two-page datasheet. The view commands change the
' shared OffsetW, OffsetH and DrawScale fields, then call ResetOrigin and DrawObject to redraw.
' GoSearch builds ListView1's columns from the library's header row and, for each data row, passes
' every .Component cell to CompareSON through strComponent. CompareSON reports a match by setting
' Found and a bad record by setting FatalError. Printing runs PrintDocument1_PrintPage twice,
' counting pages in PageNumber; each page writes text blocks, then draws a bitmap that PrintPage1
' or PrintPage2 renders into GrPrint, with ResetPrintOrigin placing each stacked panel and
' GetPrintGraphicsObject supplying a fresh bitmap.
Option Explicit On 
Imports System.Collections
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports ComboBox = System.Windows.Forms.ComboBox
Imports System.IO
Imports System.Reflection
Imports System.RuntimeMethodHandle
Imports System.Security
Imports System.Windows.Forms
Imports System.XML
Imports System.Math
Imports System.Configuration.AppSettingsReader
Imports ELMEDEX.ModuleMessages
Imports ELMEDEX.ModuleUtility
Partial Public Class SON
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region " Delegates "
    ''' <summary>
    ''' These are parameterless signatures, so a handler of any of them receives no sender or event
    ''' data.
    ''' </summary>
    Public Delegate Sub OpenSONPrefEventHandler()
    Public Delegate Sub OpenSONWizardEventHandler()
    Public Delegate Sub SONWebEventHandler()
    Public Delegate Sub SONParseFailEventHandler()
#End Region

#End Region

#Region " Form Events "


#Region "Viewer Events"

    ''' <summary>
    ''' The offset shift is worked out with the DrawScale in force before it shrinks, so the scale
    ''' change has to come after both offsets. With WindowW 600, MouseX 400 and DrawScale 2, OffsetW
    ''' changes by (300 - 400) / 2 = -50 drawing units.
    ''' </summary>
    Public Sub ZoomOut()
        ' Each zoom out shrinks the scale to three quarters. Two steps give 0.5625 of the starting
        ' scale.
        'Adjust the origin so that zoom appears to occur at the mouse pointer 
        OffsetH = OffsetH + CInt((CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = OffsetW + CInt((CInt(WindowW / 2) - MouseX) / DrawScale)
        ' The new offsets and scale reach the screen only through ResetOrigin and then DrawObject,
        ' the same order every view command here uses.
        DrawScale = DrawScale * 0.75

        ResetOrigin()
        DrawObject()
        ' Select gives the viewer control the focus again after the redraw.
        PictureBoxViewer.Select()

    End Sub

    ''' <summary>
    ''' Each pan moves by a quarter of the window, converted to drawing units by dividing by
    ''' DrawScale: with WindowH 600 and DrawScale 2 the step is 0.25 * 300 = 75. PanUp adds the step
    ''' to OffsetH and PanDown subtracts it; PanLeft and PanRight do the same with OffsetW and
    ''' WindowW.
    ''' </summary>
    Public Sub PanUp()
        OffsetH = OffsetH + CType((0.25 * (WindowH / DrawScale)), Integer)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanDown()
        OffsetH = OffsetH - CType((0.25 * (WindowH / DrawScale)), Integer)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanLeft()
        OffsetW = OffsetW + CType((0.25 * (WindowW / DrawScale)), Integer)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()

    End Sub

    Public Sub PanRight()
        OffsetW = OffsetW - CType((0.25 * (WindowW / DrawScale)), Integer)
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()

    End Sub

    ''' <summary>
    ''' Brings the point under the mouse to the middle of the viewer, taking the middle from
    ''' PictureBoxViewer's current size rather than from WindowW and WindowH. With a box 556 wide,
    ''' MouseX 100 and DrawScale 4, OffsetW grows by (278 - 100) / 4 = 44.5, which the
    ''' Single-to-Integer conversion rounds to 44.
    ''' </summary>
    Public Sub Center()
        Dim WinCntrH, WinCntrW As Integer
        WinCntrW = CType(PictureBoxViewer.Width / 2, Integer)
        WinCntrH = CType(PictureBoxViewer.Height / 2, Integer)
        OffsetW = OffsetW + CType(CType((WinCntrW - MouseX) / DrawScale, Single), Integer)
        OffsetH = OffsetH + CType(CType((WinCntrH - MouseY) / DrawScale, Single), Integer)
        ResetOrigin()
        DrawObject()
    End Sub

#End Region


#Region "Button and menu events"

    ''' <summary>
    ''' Each menu handler forwards to the public view command of the same name, so menu clicks and
    ''' other callers share one path.
    ''' </summary>
    Private Sub MenuItemHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
        Home()
    End Sub
    Private Sub MenuItemZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
        ZoomIn()
    End Sub
    Private Sub MenuItemZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
        ZoomOut()
    End Sub
    Private Sub MenuItemPanUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
        PanUp()
    End Sub
    Private Sub MenuItemPanDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
        PanDown()
    End Sub
    Private Sub MenuItemPanLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
        PanLeft()
    End Sub
    Private Sub MenuItemPanRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
        PanRight()
    End Sub

#End Region

#End Region

#Region "Component Search"
    ''' <summary>
    ''' Fills ListView1 with the rows of the selected library whose component data pass CompareSON.
    ''' The header line builds the columns, a counting pass sizes the progress bar, and after a seek
    ''' back to the start the data rows are matched. A selection in ComboBoxLibrary is required,
    ''' because SelectedItem is read before any error handler is set.
    ''' </summary>
    Public Sub GoSearch()
        Dim intFile As Long
        Dim intCol As Integer
        ' FatalError is cleared here, so only a failure raised by CompareSON during this run stops
        ' the row loop.
        LastLibIndex = ComboBoxLibrary.SelectedIndex
        FatalError = False
        Cursor = Cursors.WaitCursor
        PFileName = ComboBoxLibrary.SelectedItem.ToString
        ' Sorting is off while rows are added, so matches stay in file order until the final step
        ' sorts them.
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.Sorting = SortOrder.None
        ' If the open fails, control jumps to Canceled, which reports the file name, restores the
        ' cursor and leaves without reaching the reader cleanup.
        On Error GoTo Canceled
        Dim RdrPartFile As New FileStream(PFileName, FileMode.Open, FileAccess.Read)
        Dim oReaderPartFile As New StreamReader(RdrPartFile)
        ' The write time is taken in UTC, so the stored value does not depend on the local time
        ' zone.
        PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)
        On Error GoTo FileErr

        Dim strLine As String
        ' In an empty file ReadLine returns Nothing, and the StartsWith call then raises an error
        ' that goes to FileErr.
        strLine = oReaderPartFile.ReadLine()
        ' Only a file whose first line starts with one of the two accepted signatures is searched;
        ' any other file gets the unrecognised-format message. Its second line holds the
        ' tab-separated column names.
        If strLine.StartsWith("PrivaRio V3 text Libfile") Or strLine.StartsWith("PrivaRio V4 text Libfile") Then
            strLine = oReaderPartFile.ReadLine()
            Dim strArr() As String
            strArr = strLine.Split(CType(vbTab, Char))
            Dim strTemp As String
            Dim i As IEnumerator = strArr.GetEnumerator()
            ' From here on, errors are routed to FileErr.
            On Error GoTo FileErr
            '***** construct a header for listview, but don't use the .Package column
            While i.MoveNext
                strTemp = i.Current.ToString
                strTemp = strTemp.Trim
                ' Blank header cells add no column. Data fields are paired with columns by
                ' position later on, so they only line up while blank header cells come after all
                ' the named ones.
                If strTemp <> "" Then
                    ' Names that start with a dot, such as .Component, get zero width: they stay
                    ' in the item for matching but are hidden. DESCRIPTION gets 440 pixels and
                    ' every other name gets 140.
                    If strTemp.ToUpper.StartsWith(".") Then
                        ListView1.Columns.Add(strTemp, 0, HorizontalAlignment.Left)
                    ElseIf strTemp.ToUpper = "DESCRIPTION" Then
                        ListView1.Columns.Add(strTemp, 440, HorizontalAlignment.Left)
                    Else
                        ListView1.Columns.Add(strTemp, 140, HorizontalAlignment.Left)
                    End If
                End If
            End While

            '***** read through to count lines
            While Not strLine Is Nothing
                ' Counts the header line and every line after it. With a signature line, a header
                ' and 8 data rows, intFile ends at 9.
                intFile += 1
                strLine = oReaderPartFile.ReadLine()
            End While
            ' Going back to the start lets the signature and header lines be skipped again before
            ' the data rows are read.
            oReaderPartFile.BaseStream.Seek(0, SeekOrigin.Begin)

            '***** prepare to look at the component rows
            strLine = oReaderPartFile.ReadLine()  ' data
            strLine = oReaderPartFile.ReadLine()  ' data
            strLine = oReaderPartFile.ReadLine()  ' first data row with .$$$ values
            ProgressBar1.Visible = True

            Dim intRow As Long
            intRow = 0
            '***** read rows and determine if they meet the criteria
            While Not strLine Is Nothing
                intRow += 1
                ' Progress is the current row divided by intFile, scaled to 0 to 100. Because
                ' intFile includes the header, the last of 8 rows sets CType(100 * 8 / 9) = 89.
                ProgressBar1.Value = CType(100 * (intRow / intFile), Integer)
                strArr = strLine.Split(CType(vbTab, Char))
                i = strArr.GetEnumerator()
                ' A new ArrayList and ListViewItem are created for each row, so no fields carry
                ' over from the previous row.
                Dim arrRow As New ArrayList
                '***** add vbTag column items of row into an arraylist
                While i.MoveNext
                    strTemp = i.Current.ToString
                    arrRow.Add(strTemp)
                End While
                '***** see if the row matches sought parameters
                Found = False
                ' Found is cleared before the columns are walked; within this code only CompareSON
                ' sets it back to True.
                Dim lvitem As New ListViewItem
                '***** loop through the arraylist and add to an lvitem as column subitems; lvitem gets added to the search-results listview  *****
                '***** this loop also controls the order in which the data appear and in which the values are read into the .$$$ row values array
                For intCol = 0 To ListView1.Columns.Count - 1
                    '***** first column is text, not subitems
                    If intCol = 0 Then
                        lvitem.Text = arrRow(intCol).ToString
                    Else
                        lvitem.SubItems.Add(arrRow(intCol).ToString)
                    End If
                    ' Once one .Component cell matches, later ones are not checked, but the
                    ' remaining cells are still copied into the item.
                    If Found = False Then
                        '***** look only at .$$$ columns
                        If ListView1.Columns(intCol).Text.StartsWith(".Component") Then
                            ' CompareSON takes its input through the shared strComponent field and
                            ' reports back through Found and FatalError. A FatalError ends the
                            ' whole scan and jumps to the cleanup.
                            strComponent = arrRow(intCol).ToString
                            CompareSON()
                            If FatalError Then GoTo Closeit
                        End If
                    End If

                Next intCol
                ' Rows that do not match are dropped together with their list item.
                If Found = True Then
                    ListView1.Items.Add(lvitem)
                End If
                strLine = oReaderPartFile.ReadLine()
            End While  ' while there are rows to read
        Else
            Call Messages.MessageUnrFileFormat()  ' wrong filetype
        End If
        GoTo Closeit
Canceled:
        Call Messages.MessageErrFileOpen(PFileName)
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Exit Sub
' After a read error the message is shown and On Error GoTo -1 clears the active error state
' before control falls through to the shared cleanup.
FileErr:
        Call Messages.MessageErrFileRead()
        On Error GoTo -1
Closeit:
        oReaderPartFile.Close()
        RdrPartFile.Close()
        ' Errors in the steps after this line are skipped. For example, when there are no matches
        ' TopItem is Nothing, and selecting it does not stop the sub.
        On Error Resume Next
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Enableload = True
        If ListView1.Items.Count < 1 Then
            Call Messages.MessageNoMatch()
        End If
        ' ListView sorts on item text, so the results are ordered by the first column.
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()
    End Sub
#End Region

#Region "Comparisons"

    ''' <summary>
    ''' Checks one component record against the form's inputs and sets Found to True only when every
    ''' checked field passes; any earlier Exit Sub leaves Found as the caller set it. strComponent
    ''' is first passed through Utilities.DecryptComponent with Utilities.ComponentPW. The result is
    ''' split on semicolons, and a field's position decides which input it is compared with.
    ''' </summary>
    Public Sub CompareSON()
        Dim ctr As Integer = 0
        Dim ctr0 As Integer
        ctr0 = 0

        Try
            strComponent = Utilities.DecryptComponent(strComponent, Utilities.ComponentPW)
            '***** see if the part matches desired package 
            If strComponent = "" Then
                Exit Sub
            End If
            Dim strArr() As String
            strArr = strComponent.Split(CType(";", Char))
            Dim i As IEnumerator = strArr.GetEnumerator
            ' This first pass only counts the fields into ctr0, so the second pass knows the
            ' record's length before it assigns positions.
            While i.MoveNext
                ctr0 += 1
            End While
            i = strArr.GetEnumerator
            Dim str As String
            Dim vMaxLim, vMinLim As Double
            While i.MoveNext
                ctr += 1
                ' A 15-field record has nothing in positions 2 and 15: ctr jumps from 2 to 3 and
                ' from 15 to 16, so its fields land on positions 1, 3 to 14, 16 and 17. The
                ' pullback check is therefore skipped, and its last two fields are still compared
                ' with Bmax and Hmax.
                If ctr0 = 15 Then
                    If ctr = 2 Then ctr = 3 'set fields properly if count of criteria in .$$$ values is abnormal
                    If ctr = 15 Then ctr = 16
                End If
                str = i.Current.ToString
                ' Position 1 must be exactly SON. Position 2 must be T when CheckBoxPullback is
                ' ticked and F when it is not. Both checks run even when every text box is empty.
                If ctr = 1 Then
                    If str <> "SON" Then
                        Exit Sub
                    End If
                ElseIf ctr = 2 Then
                    If CheckBoxPullback.Checked = True Then
                        If str <> "T" Then
                            Exit Sub
                        End If
                    Else
                        If str <> "F" Then
                            Exit Sub
                        End If
                    End If
                ElseIf ctr = 3 And IsNumeric(TextBoxPitch.Text) = True Then
                    ' convert the file data value to MM if necessary for comparison with MM-based value in listbox
                    vMinLim = MainForm1.ConvFactor_u2mm * CType(str, Double) - MatchTol
                    vMaxLim = MainForm1.ConvFactor_u2mm * CType(str, Double) + MatchTol
                    If CType(TextBoxPitch.Text, Double) > vMaxLim Or CType(TextBoxPitch.Text, Double) < vMinLim Then ' single
                        Exit Sub
                    End If
                ElseIf ctr = 4 And IsNumeric(TextBoxPins.Text) = True Then
                    ' Pins are compared as whole numbers with no tolerance, and CType rounds each
                    ' side, so 14.4 typed in the box equals 14.
                    If CType(str, Integer) <> CType(TextBoxPins.Text, Integer) Then ' integer
                        Exit Sub
                    End If
                ElseIf ctr > 4 Then
                    ' For every position after 4 the window is computed before the position is
                    ' tested. Each such field, including position 15, which nothing compares, must
                    ' therefore convert to Double, or the Catch marks the record fatal.
                    vMinLim = MainForm1.ConvFactor_u2mm * CType(str, Double) - MatchTol
                    vMaxLim = MainForm1.ConvFactor_u2mm * CType(str, Double) + MatchTol
                    If ctr = 5 And IsNumeric(TextBoxAmin.Text) = True Then
                        If CType(TextBoxAmin.Text, Double) > vMaxLim Or CType(TextBoxAmin.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    ElseIf ctr = 6 And IsNumeric(TextBoxAmax.Text) = True Then
                        If CType(TextBoxAmax.Text, Double) > vMaxLim Or CType(TextBoxAmax.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    ElseIf ctr = 7 And IsNumeric(TextBoxT1min.Text) = True Then
                        If CType(TextBoxT1min.Text, Double) > vMaxLim Or CType(TextBoxT1min.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    ElseIf ctr = 8 And IsNumeric(TextBoxT1max.Text) = True Then
                        If CType(TextBoxT1max.Text, Double) > vMaxLim Or CType(TextBoxT1max.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    ElseIf ctr = 9 And IsNumeric(TextBoxW1min.Text) = True Then
                        If CType(TextBoxW1min.Text, Double) > vMaxLim Or CType(TextBoxW1min.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    ElseIf ctr = 10 And IsNumeric(TextBoxW1max.Text) = True Then
                        If CType(TextBoxW1max.Text, Double) > vMaxLim Or CType(TextBoxW1max.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    ElseIf ctr > 10 And ctr < 15 Then
                        ' With CheckBoxTab ticked, positions 11 to 14 pass only if each window
                        ' lies above zero, that is, only if the converted file value exceeds
                        ' MatchTol. This test runs even when the matching text box is empty.
                        If CheckBoxTab.Checked = True Then
                            If vMinLim <= 0 Then Exit Sub
                            If ctr = 11 And IsNumeric(TextBoxT2min.Text) = True Then
                                If CType(TextBoxT2min.Text, Double) > vMaxLim Or CType(TextBoxT2min.Text, Double) < vMinLim Or vMinLim = 0 Then
                                    Exit Sub
                                End If
                            ElseIf ctr = 12 And IsNumeric(TextBoxT2max.Text) = True Then
                                If CType(TextBoxT2max.Text, Double) > vMaxLim Or CType(TextBoxT2max.Text, Double) < vMinLim Or vMinLim = 0 Then
                                    Exit Sub
                                End If
                            ElseIf ctr = 13 And IsNumeric(TextBoxW2min.Text) = True Then
                                If CType(TextBoxW2min.Text, Double) > vMaxLim Or CType(TextBoxW2min.Text, Double) < vMinLim Or vMinLim = 0 Then
                                    Exit Sub
                                End If
                            ElseIf ctr = 14 And IsNumeric(TextBoxW2max.Text) = True Then
                                If CType(TextBoxW2max.Text, Double) > vMaxLim Or CType(TextBoxW2max.Text, Double) < vMinLim Or vMinLim = 0 Then
                                    Exit Sub
                                End If
                            End If
                        Else ' if not tab
                            ' Without CheckBoxTab, a record is rejected as soon as any value in
                            ' positions 11 to 14 exceeds MatchTol after conversion. Only records
                            ' whose values there are within MatchTol of zero, or below it, pass.
                            If ctr = 11 And vMinLim > 0 Then
                                Exit Sub
                            ElseIf ctr = 12 And vMinLim > 0 Then
                                Exit Sub
                            ElseIf ctr = 13 And vMinLim > 0 Then
                                Exit Sub
                            ElseIf ctr = 14 And vMinLim > 0 Then
                                Exit Sub
                            End If
                        End If
                    ElseIf ctr = 16 And IsNumeric(TextBoxBmax.Text) = True Then
                        If CType(TextBoxBmax.Text, Double) > vMaxLim Or CType(TextBoxBmax.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    ElseIf ctr = 17 And IsNumeric(TextBoxHmax.Text) = True Then
                        If CType(TextBoxHmax.Text, Double) > vMaxLim Or CType(TextBoxHmax.Text, Double) < vMinLim Then
                            Exit Sub
                        End If
                    End If
                End If
            End While
            ' This line is reached only after every field either passed or was skipped.
            Found = True
        Catch ex As Exception
            ' Any conversion or decryption error lands here: the record is reported, the library
            ' selection goes back to the first entry, and FatalError makes GoSearch stop scanning.
            Call Messages.MessageErrDataStream(strComponent)
            ComboBoxLibrary.SelectedIndex = 0
            FatalError = True
        End Try
    End Sub

#End Region

#Region "Printing SON"
    ''' <summary>
    ''' Runs once per printed page. PageNumber, incremented on entry, picks the sheet. Setting
    ''' HasMorePages to True after the first sheet makes PrintDocument call this handler again for
    ''' the second. Every call after the first draws the second sheet, so PageNumber must be 0 when
    ''' a print job starts.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        'The DefaultPageSettings.PaperSize.Height and Width properties are in hundredths of inches 
        ' e.PageSettings... properties are in hundreds of pixels (i.e., hundredths of inches)
        Try
            Dim PrintDrawing As Drawing.Rectangle
            Dim PageH, PageW As Integer
            Dim LeftMarg, RightMarg, TopMarg, BotMarg As Integer
            Dim PrimaryWindowH, PrimaryWindowW As Integer
            Dim PrimaryDrawH, PrimaryDrawW As Integer
            Dim heading As String
            Dim textlimits As String
            Dim DocAuxiliary As String
            Dim heading1 As Font
            Dim heading2 As Font
            Dim heading3 As Font
            Dim ScaleFactor As Double
            Dim PrimaryH As Integer
            Dim PrimaryW As Integer

            With PrintDocument1.DefaultPageSettings.PaperSize 'this property is set in .NET IDE (PrintDocument1.paperSize property)
                PageW = .Width
                PageH = .Height
            End With
            With PrintDocument1.DefaultPageSettings.Margins
                LeftMarg = .Left
                TopMarg = .Top
                RightMarg = .Right
                BotMarg = .Bottom
            End With

            ' PrimaryH is where the drawing's top edge goes, 24 units under the top margin; the
            ' same 24 is taken off the drawing height.
            PrimaryH = TopMarg + 24  ' pixels (suitable spacing for Times New Roman 10 pt.)
            ' PageH is the paper height in hundredths of an inch, 1100 on letter paper.
            PrimaryDrawH = PageH - TopMarg - BotMarg - 24
            ' The text blocks start at the left margin, while the drawing is placed 450 units
            ' across, to the right of them.
            PrimaryW = 450
            heading1 = New System.Drawing.Font("Times New Roman", 10)
            heading2 = New System.Drawing.Font("Courier New", 10)
            heading3 = New System.Drawing.Font("Times New Roman", 10, FontStyle.Underline)

            PrimaryWindowW = LeftMarg
            PrimaryWindowH = TopMarg

            heading = "(Dimensions are in millimeters)"
            textlimits = "Northwind Footprint Co.  -  "
            DocAuxiliary = "www.northwindfootprint.example"
            PageNumber = PageNumber + 1

            If PageNumber = 1 Then

                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & heading, heading1, Brushes.Black, LeftMarg, TopMarg)
                ' The footer is placed one underlined-font height above the bottom margin. Its
                ' second string starts 128 units further right on the same line.
                PrimaryWindowH = PageH - BotMarg - heading3.Height
                e.Graphics.DrawString(textlimits, heading1, Brushes.Black, LeftMarg, PrimaryWindowH)
                e.Graphics.DrawString(DocAuxiliary, heading3, Brushes.Black, LeftMarg + 128, PrimaryWindowH)

                Dim objString As String

                ' The pullback line and the four T2 and W2 lines appear only when their check
                ' boxes are ticked, so the length of this block varies.
                objString = "Component" & vbCrLf & vbCrLf
                objString = objString & "Pitch______________" & TextBoxPitch.Text & vbCrLf
                objString = objString & "Pins Side 1________" & TextBoxPins.Text & vbCrLf

                If CheckBoxPullback.Checked = True Then
                    objString = objString & "Pullback___________" & TextBoxPullback.Text & vbCrLf
                End If
                objString = objString & "Amin_______________" & TextBoxAmin.Text & vbCrLf
                objString = objString & "Amax_______________" & TextBoxAmax.Text & vbCrLf
                objString = objString & "Smin*______________" & txtSmin.Text & vbCrLf
                objString = objString & "Smax*______________" & txtSmax.Text & vbCrLf
                objString = objString & "T1min______________" & TextBoxT1min.Text & vbCrLf
                objString = objString & "T1max______________" & TextBoxT1max.Text & vbCrLf
                objString = objString & "W1min______________" & TextBoxW1min.Text & vbCrLf
                objString = objString & "W1max______________" & TextBoxW1max.Text & vbCrLf
                If CheckBoxTab.Checked = True Then
                    objString = objString & "T2min______________" & TextBoxT2min.Text & vbCrLf
                    objString = objString & "T2max______________" & TextBoxT2max.Text & vbCrLf
                    objString = objString & "W2min______________" & TextBoxW2min.Text & vbCrLf
                    objString = objString & "W2max______________" & TextBoxW2max.Text & vbCrLf
                End If
                objString = objString & "Bmax_______________" & TextBoxBmax.Text & vbCrLf
                objString = objString & "Hmax_______________" & TextBoxHmax.Text & vbCrLf
                objString = objString & "*Calculated value"
                ' The three text blocks sit at fixed heights of 72, 456 and 792 units below the
                ' top margin, so each block must fit in the gap above the next.
                PrimaryWindowH = TopMarg + 72
                e.Graphics.DrawString(objString, heading2, Brushes.Black, PrimaryWindowW, PrimaryWindowH)

                objString = "Solder Joint Goals" & vbCrLf
                objString = objString & "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                ' With pullback off, the goals are listed as toe, heel and side. With pullback on,
                ' only the side values are printed, labelled as periphery.
                If CheckBoxPullback.Checked = False Then
                    objString = objString & "Toe Goal___________" & txtOutSideGoal.Text & vbCrLf
                    objString = objString & "Toe Min.___________" & txtToeMin.Text & vbCrLf
                    objString = objString & "Toe Max.___________" & txtToeMax.Text & vbCrLf
                    objString = objString & "Heel Goal__________" & txtInsideGoal.Text & vbCrLf
                    objString = objString & "Heel Min.__________" & txtHeelMin.Text & vbCrLf
                    objString = objString & "Heel Max.__________" & txtHeelMax.Text & vbCrLf
                    objString = objString & "Side Goal__________" & txtSideGoal.Text & vbCrLf
                    objString = objString & "Side Min.__________" & txtSideMin.Text & vbCrLf
                    objString = objString & "Side Max.__________" & txtSideMax.Text & vbCrLf
                Else
                    objString = objString & "Periphery Goal_____" & txtSideGoal.Text & vbCrLf
                    objString = objString & "Periphery Min._____" & txtSideMin.Text & vbCrLf
                    objString = objString & "Periphery Max._____" & txtSideMax.Text & vbCrLf
                End If
                objString = objString & "G1 Min.____________" & txtG1min.Text & vbCrLf
                objString = objString & "Z1 Max.____________" & txtZ1max.Text & vbCrLf
                If CheckBoxTab.Checked Then
                    objString = objString & "G Min._____________" & txtGmin.Text & vbCrLf
                End If
                objString = objString & "GX Min.____________" & txtGXmin.Text

                PrimaryWindowH = TopMarg + 456
                e.Graphics.DrawString(objString, heading2, Brushes.Black, PrimaryWindowW, PrimaryWindowH)
                objString = "Land Pattern" & vbCrLf & vbCrLf
                objString = objString & "Pitch E____________" & txtE.Text & vbCrLf
                objString = objString & "C1_________________" & txtC1.Text & vbCrLf
                objString = objString & "Pad X______________" & txtX1.Text & vbCrLf
                objString = objString & "Pad Y______________" & txtY1.Text & vbCrLf
                If CheckBoxTab.Checked Then
                    objString = objString & "Pad X2_____________" & txtX2.Text & vbCrLf
                    objString = objString & "Pad Y2_____________" & txtY2.Text
                End If
                PrimaryWindowH = TopMarg + 792
                e.Graphics.DrawString(objString, heading2, Brushes.Black, PrimaryWindowW, PrimaryWindowH)
                ' PrintPage1 draws into GrPrint through Gr. Gr is disposed once the bitmap has
                ' been copied onto the page, while GrPrint is kept until the next
                ' GetPrintGraphicsObject call replaces it.
                PrintPage1()
                ' The bitmap is scaled to fill the printable height with its aspect ratio kept.
                ' With 100 margins, PrimaryDrawH is 876. A 600 by 1950 bitmap then gives a factor
                ' of about 0.45 and a width of about 270.
                ScaleFactor = PrimaryDrawH / GrPrint.Height
                PrimaryDrawW = CType((ScaleFactor * GrPrint.Width), Integer)
                PrintDrawing = New Drawing.Rectangle(PrimaryW, PrimaryH, PrimaryDrawW, PrimaryDrawH)
                e.Graphics.DrawImage(GrPrint, PrintDrawing)
                Gr.Dispose()
                e.HasMorePages = True

            Else
                '*** 2nd page of the Datasheet
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & heading, heading1, Brushes.Black, LeftMarg, TopMarg)
                PrimaryWindowH = PageH - BotMarg - heading3.Height
                e.Graphics.DrawString(textlimits, heading1, Brushes.Black, LeftMarg, PrimaryWindowH)
                e.Graphics.DrawString(DocAuxiliary, heading3, Brushes.Black, LeftMarg + 128, PrimaryWindowH)

                Dim objString As String

                objString = "Silk Screen" & vbCrLf & vbCrLf
                ' When DrawSilk is False, a note replaces the R1 and R2 values.
                If DrawSilk = True Then
                    objString = objString & "R1_________________" & txtR1.Text & vbCrLf
                    objString = objString & "R2_________________" & txtR2.Text
                Else
                    objString = objString & "Land pattern is too" & vbCrLf & "small for silkscreen"
                End If
                PrimaryWindowH = TopMarg + 72 ' 72 pixels under top margin
                e.Graphics.DrawString(objString, heading2, Brushes.Black, PrimaryWindowW, PrimaryWindowH)

                objString = "Courtyard" & vbCrLf & vbCrLf
                objString = objString & "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                objString = objString & "V1_________________" & txtV1.Text & vbCrLf
                objString = objString & "V2_________________" & txtV2.Text
                PrimaryWindowH = TopMarg + 456
                e.Graphics.DrawString(objString, heading2, Brushes.Black, PrimaryWindowW, PrimaryWindowH)

                objString = "Assembly" & vbCrLf & vbCrLf
                objString = objString & "Amax_______________" & TextBoxAmax.Text & vbCrLf
                objString = objString & "Bmax_______________" & TextBoxBmax.Text
                PrimaryWindowH = TopMarg + 792
                e.Graphics.DrawString(objString, heading2, Brushes.Black, PrimaryWindowW, PrimaryWindowH)

                ' PrintPage2 reuses the WindowW, WindowH and DrawScale left by PrintPage1, so the
                ' second sheet is drawn at the first sheet's scale.
                PrintPage2()
                ScaleFactor = PrimaryDrawH / GrPrint.Height
                PrimaryDrawW = CType((ScaleFactor * GrPrint.Width), Integer)
                PrintDrawing = New Drawing.Rectangle(PrimaryW, PrimaryH, PrimaryDrawW, PrimaryDrawH)
                e.Graphics.DrawImage(GrPrint, PrintDrawing)
                Gr.Dispose()
                e.HasMorePages = False
            End If
            ' The three fonts are created on every call and disposed at the end of the successful
            ' path.
            heading1.Dispose()
            heading2.Dispose()
            heading3.Dispose()

        Catch ex As Exception
            ' Any failure on either page shows one generic message. HasMorePages keeps its default
            ' of False on this path, so printing stops after this page.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Renders the first sheet's three stacked panels into a 600 by 1950 bitmap: the component, the
    ''' goals over the calculated land, and the land with pin numbers. DrawScaleInit is the smaller
    ''' of 600 / MaxW and 600 / MaxH, so the whole part fits a 600-pixel-square panel. For example,
    ''' MaxW 10 and MaxH 20 give 60 and 30, so the scale is 30.
    ''' </summary>
    Public Sub PrintPage1()
        Dim WxMax, WyMax As Single
        WindowW = 600
        WindowH = 600
        WxMax = CType((WindowW / MaxW), Single)
        WyMax = CType((WindowH / MaxH), Single)
        If WxMax < WyMax Then
            DrawScaleInit = WxMax
        Else
            DrawScaleInit = WyMax
        End If
        DrawScale = DrawScaleInit

        grBackcolor = ptrBackcolor

        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)
        ' After this transform, every drawing unit covers DrawScale bitmap pixels.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Each print run starts from the home offsets. ResetPrintOrigin turns every layer flag off
        ' and sets the layer colours back, so a panel's top-layer flag and colour must be set
        ' after each call to it.
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        SetObjectOrigins()

        ' set the standards colors
        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawCompStd()

        ' Moving OffsetH by 1.1 * WindowH / DrawScale drawing units moves OriginH by 660 bitmap
        ' pixels. The next move is a full 600, so the panels start at 0, 660 and 1260 pixels in a
        ' bitmap 1950 pixels tall.
        OffsetH = CType((OffsetH + 1.1 * WindowH / DrawScale), Integer)
        ResetPrintOrigin()
        SetObjectOrigins()

        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        ' The land is drawn first in the secondary colour, and the goals go over it in the primary
        ' colour set after the reset.
        DrawCalculatedLand()
        DrawGoalsStd()

        OffsetH = CType((OffsetH + 1 * WindowH / DrawScale), Single)
        ResetPrintOrigin()
        SetObjectOrigins()
        LandIsTop = True
        DrawPinNumbers = True
        DrawCalculatedLand()
    End Sub

    ''' <summary>
    ''' Renders the second sheet's panels: land with silk screen, land with courtyard, then the
    ''' assembly outline, starting at 0, 660 and 1320 pixels down the bitmap. It sets none of
    ''' WindowW, WindowH, DrawScale or OffsetW, so it depends on PrintPage1 having set them earlier
    ''' in the same print job.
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

        OffsetH = CType((OffsetH + 1.1 * WindowH / DrawScale), Integer)
        ResetPrintOrigin()
        SetObjectOrigins()

        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCYStd()

        OffsetH = CType((OffsetH + 1.1 * WindowH / DrawScale), Integer)
        ResetPrintOrigin()
        SetObjectOrigins()
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsyStd()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Sets OriginW and OriginH for a print panel and resets every layer flag and colour. Since
    ''' MaxW * Yoffset equals LeadSpanW / 2, OriginW is the window centre in drawing units plus
    ''' (MaxW - LeadSpanW) / 2 plus OffsetW. With WindowW 600, DrawScale 30, MaxW 10, LeadSpanW 8
    ''' and OffsetW 0, that gives 10 + 1 = 11. OriginH is the centre minus (MaxH - BodyH) / 2 plus
    ''' OffsetH.
    ''' </summary>
    Public Sub ResetPrintOrigin()
        Dim Yoffset As Double
        '***** set the origin coords to place Z at WindowW/2, WindowH/2
        Yoffset = LeadSpanW / 2 / MaxW

        OriginW = CType((WindowW / 2 / DrawScale + MaxW / 2 - MaxW * Yoffset + OffsetW), Integer)  '****** origin coords
        Yoffset = BodyH / 2 / MaxH
        OriginH = CType((WindowH / 2 / DrawScale - MaxH / 2 + MaxH * Yoffset + OffsetH), Integer)

        ' Every layer starts as background: flags off, dimensions on, pin numbers off. Only
        ' terminal A, text and grid use the primary colour, and callers raise a single layer
        ' afterwards.
        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False
        DrawDimens = True
        DrawPinNumbers = False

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
#End Region

#Region " Utility functions "

    ''' <summary>
    ''' Replaces GrPrint with a new bitmap WindowW wide and 3.25 times WindowH tall, which is 600 by
    ''' 1950 during printing, and returns a Graphics for it. The old bitmap is disposed first, and
    ''' the caller is left to dispose the returned Graphics.
    ''' </summary>
    Public Function GetPrintGraphicsObject() As Drawing.Graphics
        '*** 
        '*** The Picturebox has a PBox.Width of 556 which results in WindowW = 5.78", i.e., O.58" less than the full screen width
        '*** For the PBox.Height of 430, WindowH = 4.19, or 5.88" for full screen height
        '*** because the back gets cleared based on WindowW and WindowH, anything beyond these dimensions (which would be over the 0.58" additional width) doesn't
        '*** get cleared.
        '*** therefore, WindowW and WindowH need to be extended to cover this additional width, i.e., WindowW is extended to cover area up to 6.36" which 
        '*** Ii the width of an 8x10,5 photo at 300 pixels per inch
        '*** the WindowW * 300 dpi = 1908 pixels
        '*** The Picturebox has a PBox.Height is 430 which results in a WindowH of 4.10 for the 430 pixels
        '*** for an 8x10.5 sheet, the WindowH = 3.25", so WindowH = 3.25 * 300 = 975 pixels

        Dim PrinterImageWidth, PrinterImageHeight As Integer

        PrinterImageWidth = CType(WindowW * 1, Integer)
        PrinterImageHeight = CType(3.25 * WindowH, Integer)
        If Not GrPrint Is Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(PrinterImageWidth, PrinterImageHeight)
        Return System.Drawing.Graphics.FromImage(GrPrint)
    End Function

#End Region


End Class
