Imports System.Environment
Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel

Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Partial Public Class MELF
    Inherits System.Windows.Forms.Form

#Region " Private Declarations - Windows Form Designer supported code "
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

#End Region
    Dim grBackcolor As Color
    Dim DrawScaleInit As Single
    Dim MaxW As Integer
    Dim MaxH As Integer

    Dim Enableload As Boolean  ' True only when enabled by the open or retry buttons
    Dim PFileName As String ' current footprint library file
    Dim PFileLastWriteTime As DateTime ' sets library file version number
    Dim strComponent As String
    Dim Value As String
    Dim Found, FatalError As Boolean
    Dim LastLibIndex As Integer
    Dim GrPrint As Bitmap ' printing graphics object
    Dim GrPrintGraphics As Graphics ' drawing surface on GrPrint
    Dim PageNumber As Integer ' for printing

    Public Delegate Sub MLFParseFailEventHandler() ' delegate for the MLF libfile open error event
    Public Delegate Sub MLFWebEventHandler() ' delegate for the WebBrowser opening event
    Public Delegate Sub OpenMLFPrefEventHandler() ' delegate for the SMD Preferences dialog event
    Public Delegate Sub OpenMLFWizardEventHandler() ' delegate for the SMD Calculation dialog event

#Region " MLF View Window handled events "

    ''' <summary>
    ''' Every key resets Zooming, including keys that are not handled.
    ''' </summary>
    Public Sub ViewPicture(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.PageUp Then ' Page Up key
            ZoomIn()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad9 Then ' Numpad Page Up key, numlock=on
            ZoomIn()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.PageDown Then ' Page Down key
            ZoomOut()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad3 Then ' Numpad Page Down key, numlock=on
            ZoomOut()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad4 Then ' Numpad left arrow key, numlock=on
            PanLeft()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad6 Then ' Numpad right arrow key, numlock=on
            PanRight()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad8 Then ' Numpad up arrow key, numlock=on
            PanUp()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad2 Then ' Numpad down arrow key, numlock=on
            PanDown()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Home Then ' Home key
            Home()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad7 Then ' Numpad Home key, numlock=on
            Home()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Insert Then ' Insert key
            Center()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.NumPad0 Then ' Numpad insert key, numlock=on
            Center()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then ' Escape key.
            ' Redrawing erases any partial zoom box before the refresh.
            DrawObject() ' clean up zoom box graphics (if any)
            Me.Refresh()
        End If
        Zooming = False ' reset zooming flag for zoom/box
    End Sub
    Sub Home()
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select() ' Restore focus to Viewer top recieve key press events
    End Sub
    Sub ZoomIn()
        ' Zoom in multiplies the scale by 1.25 and zoom out by 0.75, so they are not inverses. In
        ' then out leaves 0.9375 of the starting scale.
        ' The offset shifts by the last mouse position's distance from the window centre, in
        ' drawing units at the scale before the zoom.
        OffsetH -= CInt((MouseY - CInt(WindowH / 2)) / DrawScale)
        OffsetW -= CInt((MouseX - CInt(WindowW / 2)) / DrawScale)
        DrawScale *= 1.25
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Sub ZoomOut()
        OffsetH -= CInt((MouseY - CInt(WindowH / 2)) / DrawScale)
        OffsetW -= CInt((MouseX - CInt(WindowW / 2)) / DrawScale)
        DrawScale *= 0.75
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Sub PanUp()
        ' Each pan moves a quarter of the window, converted to drawing units. With WindowH 600 and
        ' DrawScale 2 that is 75 units.
        OffsetH += CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Sub PanDown()
        OffsetH -= CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()

    End Sub
    Sub PanLeft()
        OffsetW += CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()

    End Sub
    Sub PanRight()
        OffsetW -= CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub
    Sub Center()
        Dim MouseWOffset, MouseHOffset, centerW, centerH As Single
        centerW = CInt((PictureBoxViewer.Width) / 2)
        centerH = CInt((PictureBoxViewer.Height) / 2)
        ' The pixel distance from centre to mouse is divided by DrawScale so the offset stays in
        ' drawing units. A 100-pixel gap at scale 4 moves 25 units.
        MouseWOffset = (centerW - MouseX) / DrawScale
        MouseHOffset = (centerH - MouseY) / DrawScale
        OffsetW += CInt(MouseWOffset)
        OffsetH += CInt(MouseHOffset)
        ResetOrigin()
        DrawObject()
    End Sub

    ' Menu item handlers
    Private Sub MenuItemHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHome.Click
        Home()
    End Sub

    Private Sub MenuItemZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoomIn.Click
        ZoomIn()
    End Sub

    Private Sub MenuItemZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoomOut.Click
        ZoomOut()
    End Sub

    Private Sub MenuItemPanUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanUp.Click
        PanUp()
    End Sub

    Private Sub MenuItemPanDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanDown.Click
        PanDown()
    End Sub

    Private Sub MenuItemPanLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanLeft.Click
        PanLeft()
    End Sub

    Private Sub MenuItemPanRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPanRight.Click
        PanRight()
    End Sub

#End Region

    Sub GoSearch()
        Dim Item As String
        Dim Field As String
        Dim Items() As String
        Dim ItemNumber As Integer
        Dim E1 As System.Collections.IEnumerator
        Dim NewItem As System.Windows.Forms.ListViewItem
        Dim BytesRead, TotalBytes As Long

        LastLibIndex = ComboBoxLibrary.SelectedIndex
        FatalError = False
        ' Every exit path below resets the cursor, except one: if no error handler can be reached,
        ' the wait cursor stays.
        Cursor = Cursors.WaitCursor
        PFileName = ComboBoxLibrary.SelectedItem.ToString ' update the current library file name
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ' Sorting is off while rows are added, so the list keeps file order until the load
        ' finishes. It is switched to ascending at the end.
        ListView1.Sorting = System.Windows.Forms.SortOrder.None
        On Error GoTo ErrHandler2 ' in case file not there
        Dim fsCurrentLibFile As System.IO.FileStream = New System.IO.FileStream(PFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim srLibFile As New System.IO.StreamReader(fsCurrentLibFile)
        ' The UTC write time of the opened library is stored as its version stamp.
        PFileLastWriteTime = File.GetLastWriteTimeUtc(PFileName) ' test file time
        On Error GoTo ErrHandler3 'in case the file is not an mlf file
        Item = srLibFile.ReadLine
        ' Only V3 and V4 text libraries are accepted. Any other first line shows a message and
        ' goes straight to closing the file.
        If Not ((Item.StartsWith("PrivaRio V3 text Libfile")) Or (Item.StartsWith("PrivaRio V4 text Libfile"))) Then
            ModuleMessages.Messages.MessageUnrFileFormat()
            GoTo CloseNcont
        End If

        ' build the headers from the first data line
        Item = srLibFile.ReadLine ' read the next line into a string
        ' The second line holds the column names. Each tab-separated name becomes one ListView
        ' column, in order.
        Items = Item.Split(ControlChars.Tab) ' parse the item at the delimiters
        E1 = Items.GetEnumerator 'set the iterator

        On Error GoTo 0 ' reset error handler
        Do While E1.MoveNext()
            Field = E1.Current.ToString ' pointer to the new column header
            Field = Field.Trim() ' this removes the leading and trailing spaces
            ' Blank header fields add no column.
            If Field = "" Then
            ElseIf Field.ToUpper.StartsWith(".") Then
                ' Names starting with "." get width 0, so the column exists but is hidden. The
                ' ".Component" column is one of these, and its cell is still filled and searched.
                ListView1.Columns.Add(Field, 0, System.Windows.Forms.HorizontalAlignment.Left)
            Else
                If Field.ToUpper = "DESCRIPTION" Then
                    ListView1.Columns.Add(Field, 240, System.Windows.Forms.HorizontalAlignment.Left)
                Else
                    ListView1.Columns.Add(Field, 140, System.Windows.Forms.HorizontalAlignment.Left)
                End If
            End If
        Loop
        On Error GoTo ErrHandler3 ' in case a data row cannot be read
        'Code to Populate List view Box
        Do While Item IsNot Nothing
            ' This counts lines, not bytes. The count includes the column header line, so it is
            ' one more than the number of data rows, and the progress value stays below 100. With
            ' 4 data rows it is 5, and the bar shows 20, 40, 60, 80.
            TotalBytes += 1
            Item = srLibFile.ReadLine
        Loop
        ' The reader goes back to the start, then reads and discards the signature and header
        ' lines. The third ReadLine returns the first data row.
        srLibFile.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
        Item = srLibFile.ReadLine
        Item = srLibFile.ReadLine
        Item = srLibFile.ReadLine
        ProgressBar1.Visible = True
        Do While Item IsNot Nothing
            BytesRead += 1
            ProgressBar1.Value = CInt(100 * (BytesRead / TotalBytes))
            Items = Item.Split(ControlChars.Tab) ' parse the item at the delimiters
            E1 = Items.GetEnumerator 'set the iterator
            Dim NewItems As New ArrayList
            'create an array representing each of the library columns
            Do While E1.MoveNext
                Field = E1.Current.ToString
                NewItems.Add(Field)
            Loop
            Found = False ' flag for search results
            NewItem = New ListViewItem
            ' The loop walks the columns, not the fields, and takes the field at the same index
            ' for each column.
            For ItemNumber = 0 To ListView1.Columns.Count - 1
                If ItemNumber = 0 Then
                    NewItem.Text = NewItems(ItemNumber).ToString
                Else
                    NewItem.SubItems.Add(NewItems(ItemNumber).ToString)
                End If
                ' After one ".Component" cell matches, later ".Component" cells in the same row
                ' are not decrypted or compared.
                If Found = False Then
                    If ListView1.Columns.Item(ItemNumber).Text.StartsWith(".Component") Then
                        strComponent = NewItems(ItemNumber).ToString
                        CompareMLF()
                        If FatalError Then GoTo CloseNcont
                    End If
                End If
            Next
            ' Only rows whose component data passed every check in CompareMLF are listed.
            If Found = True Then
                ListView1.Items.Add(NewItem)
            End If
            Item = srLibFile.ReadLine
        Loop ' end of search the current library file
        GoTo CloseNcont
' This is reached when the library cannot be opened. It leaves without closing anything and
' without setting Enableload.
ErrHandler2: ModuleMessages.Messages.MessageFileNotFound(PFileName)
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Exit Sub
' Read errors resume at the normal close path, so the file is still closed.
ErrHandler3: ModuleMessages.Messages.MessageErrFileRead()
        Resume CloseNcont
CloseNcont: srLibFile.Close()
        fsCurrentLibFile.Close()
        ' Errors from here on are ignored. On an empty list TopItem is Nothing, and selecting it
        ' would otherwise raise an error.
        On Error Resume Next
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
        Enableload = True
        If ListView1.Items.Count < 1 Then
            ModuleMessages.Messages.MessageNoMatch()
        End If
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()

    End Sub
    ''' <summary>
    ''' Sets Found to True only if the decrypted component string passes every check. Any early
    ''' Return leaves Found as False.
    ''' </summary>
    Sub CompareMLF()
        ' Compare each parameter to the user parameters to rule out mismatches
        Dim i As Integer
        Dim max, min As Double

        On Error GoTo ErrHandler1
        i = 0 ' uses i to identify the field position
        strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)
        ' If decryption returns an empty string, the row counts as not matched.
        If strComponent = "" Then Return
        Dim E As System.Collections.IEnumerator ' pointer to data
        Dim Fields() As String ' substrings
        Dim Field As String
        Dim sR() As Char = {";"c}
        Fields = strComponent.Split(sR) ' parse the string at the new delimiters
        E = Fields.GetEnumerator 'set the iterator
        Do While E.MoveNext
            i += 1
            Field = E.Current.ToString 'pointer to the new data item
            'Family, Case, Pin Counts, Dimensions
            If (i = 1) Then If (Field <> "MELF") Then Return
            If (i = 2) Then ''only the selected fam is compared
                'compare to the user preference
                If (ComboBoxFamily.SelectedIndex = 1) Then
                    If (Field <> ModuleTwoPinCalc.TwoPinCalc.DioMELFFamily) Then Return
                ElseIf (ComboBoxFamily.SelectedIndex = 2) Then
                    If (Field <> ModuleTwoPinCalc.TwoPinCalc.ResMELFFamily) Then Return
                End If
            End If

            If (i > 2) Then ' dimensions
                'compare each dimension and lookup values to the tolerance band
                min = (MainForm1.ConvFactor_u2mm * CDbl(Field)) - MatchTol
                max = (MainForm1.ConvFactor_u2mm * CDbl(Field)) + MatchTol
                ' A blank or non-numeric user entry skips that dimension, so it never rules a row
                ' out.
                If (i = 3) And (IsNumeric(TextBoxLmin.Text)) Then ' L min
                    If CDbl(TextBoxLmin.Text) > max Or CDbl(TextBoxLmin.Text) < min Then Return
                End If
                If (i = 4) And (IsNumeric(TextBoxLmax.Text)) Then ' L max
                    If CDbl(TextBoxLmax.Text) > max Or CDbl(TextBoxLmax.Text) < min Then Return
                End If
                If (i = 5) And (IsNumeric(TextBoxTmin.Text)) Then ' T min
                    If CDbl(TextBoxTmin.Text) > max Or CDbl(TextBoxTmin.Text) < min Then Return
                End If
                If (i = 6) And (IsNumeric(TextBoxTmax.Text)) Then ' T max
                    If CDbl(TextBoxTmax.Text) > max Or CDbl(TextBoxTmax.Text) < min Then Return
                End If
                If (i = 7) And (IsNumeric(TextBoxWmin.Text)) Then ' W min
                    If CDbl(TextBoxWmin.Text) > max Or CDbl(TextBoxWmin.Text) < min Then Return
                End If
                If (i = 8) And (IsNumeric(TextBoxWmax.Text)) Then ' W max
                    If CDbl(TextBoxWmax.Text) > max Or CDbl(TextBoxWmax.Text) < min Then Return
                End If
            End If
        Loop
        Found = True ' made it through the code gauntlet
        Return
' A conversion failure in the component string lands here. Found stays False, the library choice
' goes back to the first entry, and FatalError is set.
ErrHandler1: ModuleMessages.Messages.MessageErrDataStream(strComponent)
        ComboBoxLibrary.SelectedIndex = 0
        FatalError = True
        On Error Resume Next
        Return
    End Sub

#Region " Print Layout View (1 of 2) "
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim PageW, PageH As Integer ' printed page dimensions
        Dim MarginL, MarginR, MarginT, MarginB As Integer
        Dim vMarginL, vMarginT, vMarginB As Integer
        Dim vClipT, vClipb, vClipH As Integer
        Dim vClipL, vClipR, vClipW As Integer
        Dim FontTextN, FontMonoN, FontTextU As Font
        Dim Text1, Text2a, Text2b As String
        Dim viewScale As Double

        Try
            With PrintDocument1.DefaultPageSettings.PaperSize
                PageW = .Width '100th of an inch, 850 letter paper
                PageH = .Height
            End With
            With PrintDocument1.DefaultPageSettings.Margins
                MarginL = .Left ' 100ths of an inch
                MarginT = .Top
                MarginR = .Right
                MarginB = .Bottom
            End With
            ' The picture starts 24 hundredths of an inch below the top margin, leaving room for
            ' the title line.
            vClipT = MarginT + 24
            ' PageH is the height of the chosen paper in hundredths of an inch. On a letter page
            ' (1100) with 100 top and bottom margins the height down to the bottom margin is 876.
            vClipb = PageH - MarginT - MarginB - 24
            ' The picture starts 4.5 inches from the left edge, to the right of the text column.
            vClipL = 450
            FontTextN = New Font("Times New Roman", 10)
            FontMonoN = New Font("Courier New", 10)
            FontTextU = New Font("Times New Roman", 10, FontStyle.Underline)
            vMarginL = MarginL
            vMarginT = MarginT
            Text1 = "(Dimensions are in millimeters)"
            Text2a = "PrivaRio, Inc.  -  "
            Text2b = "www.PrivaRio.com"
            ' Only a count of 1 prints page 1, and any other value prints page 2. The counter must
            ' be 0 when a print job starts.
            PageNumber += 1
            If PageNumber = 1 Then
                ' Text1 here is still the millimetres note assigned above.
                e.Graphics.DrawString(("Datasheet for: " & TextBoxlandName.Text & " (1 of 2)" & vbCrLf & Text1), FontTextN, Brushes.Black, MarginL, MarginT)
                ' The footer sits one underlined-font line above the bottom margin.
                vMarginT = PageH - MarginB - FontTextU.Height
                e.Graphics.DrawString((Text2a), FontTextN, Brushes.Black, MarginL, vMarginT)
                e.Graphics.DrawString((Text2b), FontTextU, Brushes.Black, MarginL + 128, vMarginT)
                Text1 = "Component" & vbCrLf & vbCrLf
                Text1 &= "Family - " & ComboBoxFamily.SelectedItem & vbCrLf
                Text1 &= "Lmin_______________" & TextBoxLmin.Text & vbCrLf
                Text1 &= "Lmax_______________" & TextBoxLmax.Text & vbCrLf
                Text1 &= "Smin*______________" & txtSmin.Text & vbCrLf
                Text1 &= "Smax*______________" & txtSmax.Text & vbCrLf
                Text1 &= "Tmin_______________" & TextBoxTmin.Text & vbCrLf
                Text1 &= "Tmax_______________" & TextBoxTmax.Text & vbCrLf
                Text1 &= "Wmin_______________" & TextBoxWmin.Text & vbCrLf
                Text1 &= "Wmax_______________" & TextBoxWmax.Text & vbCrLf
                Text1 &= ("*Calculated value")
                vMarginT = MarginT + 72
                e.Graphics.DrawString((Text1), FontMonoN, Brushes.Black, vMarginL, vMarginT)

                Text1 = "Solder Joint Goals" & vbCrLf
                Text1 &= "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                Text1 &= "Toe Goal__________" & txtOutSideGoal.Text & vbCrLf
                Text1 &= "Toe min.__________" & txtToeMin.Text & vbCrLf
                Text1 &= "Toe max.__________" & txtToeMax.Text & vbCrLf
                Text1 &= "Heel Goal_________" & txtInsideGoal.Text & vbCrLf
                Text1 &= "Heel Min._________" & txtHeelMin.Text & vbCrLf
                Text1 &= "Heel max._________" & txtHeelMax.Text & vbCrLf
                Text1 &= "Side Goal_________" & txtSideGoal.Text & vbCrLf
                Text1 &= "Side Min._________" & txtSideMin.Text & vbCrLf
                Text1 &= "Side max._________" & txtSideMax.Text & vbCrLf
                Text1 &= "G Min.____________" & txtG1min.Text & vbCrLf
                Text1 &= "Z Max.____________" & txtZ1max.Text & vbCrLf

                vMarginT = MarginT + 456
                e.Graphics.DrawString((Text1), FontMonoN, Brushes.Black, vMarginL, vMarginT)

                Text1 = "Land Pattern" & vbCrLf & vbCrLf
                Text1 &= "C1_________________" & txtC1.Text & vbCrLf
                Text1 &= "X1_________________" & txtX1.Text & vbCrLf
                Text1 &= "Y1_________________" & txtY1.Text & vbCrLf

                vMarginT = MarginT + 792
                e.Graphics.DrawString((Text1), FontMonoN, Brushes.Black, vMarginL, vMarginT)
                PrintPage1()  'Draw the graphic with the desired scale
                ' The tall bitmap is scaled to fit the clip height, and the width keeps the same
                ' ratio. A 1950-pixel bitmap into 876 gives about 0.45, so 600 pixels become about
                ' 270.
                viewScale = vClipb / (GrPrint.Height)
                Dim vClipNewW As Integer = CInt(viewScale * GrPrint.Width)

                Dim rdest As New Rectangle(vClipL, vClipT, vClipNewW, vClipb)
                ' The same rectangle is the destination, so DrawImage scales the whole bitmap into
                ' it.
                Dim rsrc As Rectangle = rdest
                e.Graphics.DrawImage(GrPrint, rsrc)
                ' This requests another PrintPage call, which takes the page-2 branch.
                e.HasMorePages = True
            Else   ' set parameters for page 2
                ' Text1 is again the millimetres note from above.
                e.Graphics.DrawString(("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & Text1), FontTextN, Brushes.Black, MarginL, MarginT)
                vMarginT = PageH - MarginB - FontTextU.Height
                e.Graphics.DrawString((Text2a), FontTextN, Brushes.Black, MarginL, vMarginT)
                e.Graphics.DrawString((Text2b), FontTextU, Brushes.Black, MarginL + 128, vMarginT)

                Text1 = "Silk Screen" & vbCrLf & vbCrLf
                Text1 &= "R1_________________" & txtR1.Text & vbCrLf
                Text1 &= "R2_________________" & txtR2.Text
                vMarginT = MarginT + 72
                e.Graphics.DrawString((Text1), FontMonoN, Brushes.Black, vMarginL, vMarginT)
                Text1 = "Courtyard" & vbCrLf & vbCrLf
                Text1 &= "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                Text1 &= "V1_________________" & txtV1.Text & vbCrLf
                Text1 &= "V2_________________" & txtV2.Text
                vMarginT = MarginT + 456
                e.Graphics.DrawString((Text1), FontMonoN, Brushes.Black, vMarginL, vMarginT)
                Text1 = "Assembly" & vbCrLf & vbCrLf
                Text1 &= "R1_________________" & txtR1.Text & vbCrLf
                Text1 &= "R2_________________" & txtR2.Text
                vMarginT = MarginT + 792
                e.Graphics.DrawString((Text1), FontMonoN, Brushes.Black, vMarginL, vMarginT)

                PrintPage2()  'draw the graphic with the desired scale
                viewScale = vClipb / (GrPrint.Height)
                Dim vClipNewW As Integer = CInt(viewScale * GrPrint.Width)

                Dim rdest As New Rectangle(vClipL, vClipT, vClipNewW, vClipb)
                Dim rsrc As Rectangle = rdest
                e.Graphics.DrawImage(GrPrint, rsrc)
                e.HasMorePages = False ' no more pages
            End If

        Catch ex As System.Exception
            MsgBox("Print failed", MsgBoxStyle.Exclamation)
        Finally
            If FontTextN IsNot Nothing Then FontTextN.Dispose()
            If FontMonoN IsNot Nothing Then FontMonoN.Dispose()
            If FontTextU IsNot Nothing Then FontTextU.Dispose()
        End Try
    End Sub

    Sub PrintPage1()
        ' The viewer's shared window size, scale and offsets are overwritten here, so the
        ' on-screen view no longer matches its previous state.
        WindowW = 600
        WindowH = 600
        Dim DrawScalew, DrawScaleh As Single
        ' The smaller ratio is used so both MaxW and MaxH fit in 600 pixels. MaxW 12000 and MaxH
        ' 4000 give 0.05 and 0.15, so the scale is 0.05.
        DrawScalew = WindowW / (MaxW)
        DrawScaleh = WindowH / (MaxH)
        If DrawScalew < DrawScaleh Then
            DrawScaleInit = DrawScalew
        Else
            DrawScaleInit = DrawScaleh
        End If
        DrawScale = DrawScaleInit
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()

        Gr.Clear(grBackcolor)
        ' All drawing after this is in drawing units, not pixels.
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' diagram origin is at the center of the drawing
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ResetPrintOrigin()
        ' The order matters: ResetPrintOrigin clears every IsTop flag and sets every colour to its
        ' default. Any flag or colour set before it would be lost, so they are set after it.
        SetObjectOrigins()
        ' DRAW ONLY THE COMPONENT
        grComponentLine = ptrPrimaryForecolor
        ComponentIsTop = True
        DrawCompStd()

        ' DRAW ONLY SOLDER JOINT GOALS
        ' OR CHANGE THE ORIGIN and draw standard land, goal and pins
        OffsetH += 1.2 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        GoalIsTop = True
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor
        DrawCalculatedLand()
        DrawGoalsStd()

        ' DRAW ONLY THE STANDARD LAND AND PIN NUMBERS
        ' OR CHANGE THE ORIGIN and draw standard land and pins
        OffsetH += 1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        LandIsTop = True
        DrawPinNumbers = True
        ' draws the calculated standard land (std plus terminal ext)
        DrawCalculatedLand()
    End Sub 'specify the layout and drawing parameters of the ZENVEREX viewer

    ''' <summary>
    ''' Uses the DrawScale, WindowW and WindowH left by PrintPage1, so page 1 must be drawn first in
    ''' the same job. OffsetW is not reset and keeps the home value set there.
    ''' </summary>
    Sub PrintPage2()
        grBackcolor = ptrBackcolor
        Gr = GetPrintGraphicsObject()
        Gr.Clear(grBackcolor)
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' SILK, origin at home
        OffsetH = OffsetHHome ' diagram origin is at the center of the drawing
        ResetPrintOrigin()
        SetObjectOrigins()
        DrawCalculatedLand()
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor
        DrawSilkStd()

        ' COURTYARD, origin offset by 1.1 window heights
        OffsetH += 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        grCourtyard = ptrPrimaryForecolor
        DrawCalculatedLand()
        CourtyardIsTop = True
        DrawCYStd()

        ' ASSEMBLY, origin offset by another 1.1 window heights
        OffsetH += 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()
        AssemblyIsTop = True
        grAssembly = ptrPrimaryForecolor
        DrawAsyStd()

        ' Repaints the form after the shared drawing fields have changed.
        Me.Invalidate()
    End Sub ' page 2 drawing formatter

    Sub ResetPrintOrigin()
        ' set origin to longest body and terminal values, adjusted by the zoom amount
        Dim BodyWDM, TerminalWDM As Double
        ' Multiplying back by MaxW below just leaves BodyW/2. The same happens with TermW/2 for
        ' the height.
        BodyWDM = BodyW / 2 / MaxW
        TerminalWDM = TermW / 2 / MaxH
        ' Example: WindowW 600 at scale 0.05 is 6000 units, so half the window is 3000. With MaxW
        ' 12000 and BodyW 8000 this gives 3000 + 6000 − 4000 = 5000, plus OffsetW. The result is
        ' rounded to an integer.
        OriginW = 0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * BodyWDM + OffsetW
        OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * TerminalWDM + OffsetH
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

    End Sub  ' resets the relative origin to absolute coordinates on the screen

    Function GetPrintGraphicsObject() As Graphics 'sets the Graphics object to a bitmap print object
        Dim GrW, Grw3 As Integer
        ' Each call creates a new bitmap and replaces GrPrint. With a 600 window it is 600 by 1950
        ' pixels.
        GrW = CInt(1.0 * (WindowW))
        Grw3 = CInt(3.25 * WindowH) ' for three 8.5x11 inch + margins equivalent windows
        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New System.Drawing.Bitmap(GrW, Grw3)
        GrPrintGraphics = System.Drawing.Graphics.FromImage(GrPrint)
        GetPrintGraphicsObject = GrPrintGraphics
    End Function ' formats a bitmap for 3 letter size sheets of paper

#End Region
End Class
