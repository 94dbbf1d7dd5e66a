' Handles keyboard and menu navigation of the drawing in PictureBoxViewer, and searches a
' tab-separated library file for rows whose component record matches the dimensions typed into the
' form. Navigation methods change the shared OffsetW, OffsetH and DrawScale, then call ResetOrigin
' and DrawObject to redraw. GoSearch reads the selected file, builds ListView1 columns from its
' heading line, and hands each row's component field to CompareOSC through strComponent.
' CompareOSC sets Found when every checked dimension is in tolerance, or sets FatalError to stop
' the search. A row is listed only when Found is True after the comparison.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class OSC
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Window size in pixels; half of each is the centre point ZoomIn and ZoomOut measure the mouse
    ''' offset from.
    ''' </summary>
    Dim WindowW, WindowH As Integer
    ''' <summary>
    ''' View offset in drawing units; Home restores it from OffsetWHome and OffsetHHome.
    ''' </summary>
    Dim OffsetW, OffsetH As Integer
    ''' <summary>
    ''' Set True once GoSearch finishes, whether or not any row matched.
    ''' </summary>
    Dim Enableload As Boolean

    Dim PFileName As String
    ''' <summary>
    ''' UTC write time of the searched file, taken right after it opens.
    ''' </summary>
    Dim PFileLastWriteTime As DateTime
    Dim Value As String
    Dim strComponent As String
    ''' <summary>
    ''' Set True only by CompareOSC when a record passes all checks; GoSearch reads it to decide
    ''' whether to list the row.
    ''' </summary>
    Dim Found As Boolean
    Dim LastLibIndex As Integer
    ''' <summary>
    ''' Mouse position in pixels, used as the focus point for zooming and centring.
    ''' </summary>
    Dim MouseX, MouseY As Integer

    '==================================
    ' Zoom to move (pan) graphic object
    '==================================
    Public Sub ViewPicture(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PictureBoxViewer.KeyDown
        ' PageUp and NumPad9 both zoom in, and PageDown and NumPad3 both zoom out; other keys
        ' without a branch here change nothing but the Zooming flag.
        If e.KeyCode = Keys.PageUp Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.NumPad9 Then
            ZoomIn()
        ElseIf e.KeyCode = Keys.PageDown Then
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad3 Then
            ZoomOut()
        ElseIf e.KeyCode = Keys.NumPad4 Then
            PanLeft()
        ElseIf e.KeyCode = Keys.NumPad6 Then
            PanRight()
        ElseIf e.KeyCode = Keys.NumPad8 Then
            PanUp()
        ElseIf e.KeyCode = Keys.NumPad2 Then
            PanDown()
        ElseIf e.KeyCode = Keys.Home Then
            Home()
        ElseIf e.KeyCode = Keys.NumPad7 Then
            Home()
        ElseIf e.KeyCode = Keys.Insert Then
            Center()
        ElseIf e.KeyCode = Keys.NumPad0 Then
            Center()
        ElseIf e.KeyCode = Keys.Escape Then
            DrawObject()
            Refresh()
        End If
        ' Runs after every key, including unmapped ones.
        Zooming = False
    End Sub

    '==================================
    ' Zoom Home
    '==================================
    Public Sub Home()
        OffsetW = OffsetWHome
        OffsetH = OffsetHHome
        ' InitView runs before ResetOrigin, so the origin is rebuilt from the restored home
        ' offsets.
        InitView()
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    '==================================
    ' Zoom In
    '==================================
    Public Sub ZoomIn()
        ' The view shifts by the distance from the mouse to the window centre, moving the point
        ' under the mouse toward the centre. For example, WindowW 800 and MouseX 100 add 300
        ' divided by DrawScale to OffsetW.
        OffsetH = CInt(OffsetH + (CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = CInt(OffsetW + (CInt(WindowW / 2) - MouseX) / DrawScale)
        ' Scale grows by a factor of 1.25 after the offset shift, so the shift is measured at the
        ' old scale.
        DrawScale = DrawScale * 1.25
        ResetOrigin()
        DrawObject()
        ' Returning focus to the picture box keeps the next key going to ViewPicture after a menu
        ' click.
        PictureBoxViewer.Select()
    End Sub

    '==================================
    ' Zoom Out
    '==================================
    Public Sub ZoomOut()
        OffsetH = CInt(OffsetH + (CInt(WindowH / 2) - MouseY) / DrawScale)
        OffsetW = CInt(OffsetW + (CInt(WindowW / 2) - MouseX) / DrawScale)
        ' Zooming in and then out leaves the scale at 1.25 times 0.75, which is 0.9375 of where it
        ' started.
        DrawScale = DrawScale * 0.75
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    '================
    ' Pan View
    '================
    Public Sub PanUp()
        ' Pans by a quarter of the window height in drawing units. For example, WindowH 600 and
        ' DrawScale 2 move the offset by 75.
        OffsetH = OffsetH + CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanDown()
        OffsetH = OffsetH - CInt(0.25 * (WindowH / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanLeft()
        ' Same quarter step as vertical panning, using WindowW.
        OffsetW = OffsetW + CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub PanRight()
        OffsetW = OffsetW - CInt(0.25 * (WindowW / DrawScale))
        ResetOrigin()
        DrawObject()
        PictureBoxViewer.Select()
    End Sub

    Public Sub Center()
        Dim W, H As Integer
        ' Uses the picture box size rather than WindowW and WindowH, and does not return focus to
        ' the picture box afterwards.
        W = CInt(PictureBoxViewer.Width / 2)
        H = CInt(PictureBoxViewer.Height / 2)
        OffsetW = CInt(OffsetW + (W - MouseX) / DrawScale)
        OffsetH = CInt(OffsetH + (H - MouseY) / DrawScale)
        ResetOrigin()
        DrawObject()
    End Sub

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

    ''' <summary>
    ''' Searches the library selected in ComboBoxLibrary. The first line must be a V3 or V4 library
    ''' header, the second holds the column headings, and the remaining rows are filtered through
    ''' CompareOSC.
    ''' </summary>
    Public Sub GoSearch()
        Dim Line As Long

        LastLibIndex = ComboBoxLibrary.SelectedIndex
        Found = False
        FatalError = False
        Me.Cursor = Cursors.WaitCursor

        ' SelectedItem must be set; the error handlers are not active yet at this point.
        PFileName = ComboBoxLibrary.SelectedItem.ToString
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ' Sorting is off while rows are added and set to Ascending at the end, so the filled list
        ' is sorted once.
        ListView1.Sorting = SortOrder.None

        ' Only a failure to open the file or read its write time goes to ErrorHandlerOpen, which
        ' exits without closing anything.
        On Error GoTo ErrorHandlerOpen

        Dim Fs As New FileStream(PFileName, FileMode.Open, FileAccess.Read)
        Dim Strm As New StreamReader(Fs)
        PFileLastWriteTime = System.IO.File.GetLastWriteTimeUtc(PFileName)

        On Error GoTo ErrorHandlerFormat

        Dim strSplit() As String
        Dim strItem As String
        Dim strLine As String = Strm.ReadLine
        If strLine.StartsWith("PrivaRio V3 text Libfile") Or strLine.StartsWith("PrivaRio V4 text Libfile") Then
            strLine = Strm.ReadLine
            ' Each non-empty tab-separated heading becomes a column. Headings starting with a dot
            ' get width 0, so they are kept but hidden, DESCRIPTION gets 320 pixels and the rest
            ' get 140.
            strSplit = strLine.Split(New Char() {ControlChars.Tab})

            Dim MyEnumerator As System.Collections.IEnumerator = strSplit.GetEnumerator
            ' From here on, errors go to ErrorHandlerFormat.
            On Error GoTo ErrorHandlerFormat
            While MyEnumerator.MoveNext
                strItem = MyEnumerator.Current.ToString
                strItem = strItem.Trim
                If strItem <> "" Then
                    If strItem.ToUpper.StartsWith(".") Then
                        ListView1.Columns.Add(strItem, 0, HorizontalAlignment.Left)
                    ElseIf strItem.ToUpper = "DESCRIPTION" Then
                        ListView1.Columns.Add(strItem, 320, HorizontalAlignment.Left)
                    Else
                        ListView1.Columns.Add(strItem, 140, HorizontalAlignment.Left)
                    End If
                End If
            End While

            ' Counts the lines from the heading line to the end of the file, so Line can serve as
            ' the denominator for the progress bar.
            While Not strLine Is Nothing
                Line = Line + 1
                strLine = Strm.ReadLine
            End While

            ' Rewinds to the beginning so the rows can be read again after counting.
            Strm.BaseStream.Seek(0, SeekOrigin.Begin)
            strLine = Strm.ReadLine()  'Bypass header line
            strLine = Strm.ReadLine()  'Bypass C separated column headings line
            strLine = Strm.ReadLine()  'Bypass P separated column headings line

            Dim LCount As Long
            ProgressBar1.Visible = True
            LCount = 0

            While Not strLine Is Nothing
                LCount = LCount + 1
                ' Progress is the percentage of lines read against the count taken above.
                ProgressBar1.Value = (LCount / Line) * 100
                strSplit = strLine.Split(New Char() {ControlChars.Tab})
                MyEnumerator = strSplit.GetEnumerator

                ' Each row's fields are collected by position. A row with fewer fields than
                ' ListView1 has columns raises an error when read below, which ends the search
                ' through ErrorHandlerFormat.
                Dim Myarraylist As New ArrayList
                Dim Item As Integer
                While MyEnumerator.MoveNext
                    strItem = MyEnumerator.Current.ToString
                    Myarraylist.Add(strItem)
                End While

                Found = False
                Dim Litem As New ListViewItem
                ' All columns are copied into the item. Only the first column whose heading starts
                ' with .COMPONENT, ignoring case, is compared, because a match sets Found and
                ' skips later checks.
                For Item = 0 To ListView1.Columns.Count - 1
                    If Item = 0 Then
                        Litem.Text = Myarraylist(Item).ToString
                    Else
                        Litem.SubItems.Add(Myarraylist(Item).ToString)
                    End If
                    If Not Found Then
                        If ListView1.Columns(Item).Text.ToUpper.StartsWith(".COMPONENT") Then
                            strComponent = Myarraylist(Item).ToString
                            CompareOSC()
                            ' CompareOSC sets FatalError when a component cannot be processed;
                            ' this stops the whole search instead of moving to the next row.
                            If FatalError Then GoTo EndSub
                        End If
                    End If
                Next
                ' Rows without a .COMPONENT column never set Found, so they are never listed.
                If Found Then
                    ListView1.Items.Add(Litem)
                End If

                strLine = Strm.ReadLine
            End While
        Else
            'not a Library File
            ModuleMessages.Messages.MessageUnrFileFormat()
        End If

        ' Normal completion skips both error handlers and goes straight to cleanup.
        GoTo EndSub

ErrorHandlerOpen:
        ModuleMessages.Messages.MessageErrFileOpen(PFileName)
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        Exit Sub

ErrorHandlerFormat:
        ModuleMessages.Messages.MessageErrFileRead()
        ' Resume ends the error handling, so the On Error Resume Next below still applies.
        Resume EndSub

' Cleanup is shared by normal completion, the FatalError exit and ErrorHandlerFormat.
EndSub:
        Strm.Close()
        Fs.Close()

        ' From here on errors are ignored, so the steps after a failing line still run. For
        ' example, TopItem is Nothing when the list is empty.
        On Error Resume Next
        ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
        Enableload = True
        ' Reports no match after any exit that reaches cleanup, including a FatalError or read
        ' error.
        If ListView1.Items.Count < 1 Then
            ModuleMessages.Messages.MessageNoMatch()
        End If
        ListView1.Sorting = SortOrder.Ascending
        ListView1.TopItem.Selected = True
        ListView1.Select()
    End Sub

    ''' <summary>
    ''' Decodes strComponent and checks it as semicolon-separated fields. Field 1 must be OSC, field
    ''' 2 must be the lead style chosen in ComboBoxLeadStyle, and later fields are compared with the
    ''' matching textboxes. Found is set only if no check fails.
    ''' </summary>
    Public Sub CompareOSC()
        Dim n As Integer = 0
        Dim n1 As Integer = 0
        Try
            ' strComponent is overwritten with the decoded text, which is also what the Catch
            ' reports.
            strComponent = ModuleUtility.Utilities.DecryptComponent(strComponent, ModuleUtility.Utilities.ComponentPW)

            Dim strSplit() As String
            Dim strItem As String
            strItem = strComponent
            ' An empty decoded record leaves Found False, so the row is skipped.
            If strItem = "" Then Exit Sub
            strSplit = strItem.Split(New Char() {";"c})
            n1 = strSplit.Length
            Dim MyEnumerator As System.Collections.IEnumerator = strSplit.GetEnumerator
            Dim Value As Double
            Dim TopLimit, BottomLimit As Double

            While MyEnumerator.MoveNext
                strItem = MyEnumerator.Current.ToString
                n = n + 1
                ' Records of 12 fields, and 2V records of 13 fields, jump from position 3 to 4, so
                ' every later field moves up one. For example, a 12-field CV record reads its
                ' third field as the type at n 4, its fourth as CL1 at n 5 and its twelfth as
                ' CHmax at n 13. Otherwise position 3 is never checked.
                If n = 3 And ComboBoxLeadStyle.SelectedIndex = 1 And n1 = 13 Then
                    n = n + 1
                ElseIf n = 3 And n1 = 12 Then
                    n = n + 1
                Else

                End If
                If n = 1 Then
                    If (strItem.ToUpper <> "OSC") Then
                        Exit Sub
                    End If
                ElseIf n = 2 Then
                    ' Index 0 expects CV, 1 expects 2V, 2 expects SOJ, and any other index expects
                    ' SOL.
                    If ComboBoxLeadStyle.SelectedIndex = 0 Then
                        If (strItem.ToUpper <> "CV") Then
                            Exit Sub
                        End If
                    ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
                        If (strItem.ToUpper <> "2V") Then
                            Exit Sub
                        End If
                    ElseIf ComboBoxLeadStyle.SelectedIndex = 2 Then
                        If (strItem.ToUpper <> "SOJ") Then
                            Exit Sub
                        End If
                    Else
                        If (strItem.ToUpper <> "SOL") Then
                            Exit Sub
                        End If
                    End If
                ElseIf n > 3 Then
                    ' CDbl runs before the type fields are skipped, so every field from position 4
                    ' on must be numeric, or the Catch runs.
                    Value = CDbl(strItem)
                    ' The record value is converted with ConvFactor_u2mm and widened by MatchTol
                    ' on each side. For example, a converted 1.27 with MatchTol 0.1 accepts
                    ' textbox entries from 1.17 to 1.37. A blank or non-numeric textbox is not
                    ' checked.
                    BottomLimit = MainForm1.ConvFactor_u2mm * Value - MatchTol
                    TopLimit = MainForm1.ConvFactor_u2mm * Value + MatchTol
                    If n = 4 And ComboBoxLeadStyle.SelectedIndex = 0 Then
                        'do nothing/skip  - this is type & not dimension
                    ElseIf ComboBoxLeadStyle.SelectedIndex = 0 Then
                        If n = 5 And IsNumeric(TextBoxCL1nom.Text) Then
                            If CDbl(TextBoxCL1nom.Text) > TopLimit Or CDbl(TextBoxCL1nom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 7 And IsNumeric(TextBoxCL2nom.Text) Then
                            If CDbl(TextBoxCL2nom.Text) > TopLimit Or CDbl(TextBoxCL2nom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 9 And IsNumeric(TextBoxCS1nom.Text) Then
                            If CDbl(TextBoxCS1nom.Text) > TopLimit Or CDbl(TextBoxCS1nom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 11 And IsNumeric(TextBoxCS2nom.Text) Then
                            If CDbl(TextBoxCS2nom.Text) > TopLimit Or CDbl(TextBoxCS2nom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 13 And IsNumeric(TextBoxCHmax.Text) Then
                            If CDbl(TextBoxCHmax.Text) > TopLimit Or CDbl(TextBoxCHmax.Text) < BottomLimit Then Exit Sub
                        End If
                    ElseIf ComboBoxLeadStyle.SelectedIndex = 1 Then
                        '2V
                        If n = 4 And IsNumeric(TextBoxSPitch.Text) Then
                            ' Pitch uses a fixed window of 0.005 on each side instead of MatchTol.
                            BottomLimit = CDbl(MainForm1.ConvFactor_u2mm * Value - 0.005)
                            TopLimit = CDbl(MainForm1.ConvFactor_u2mm * Value + 0.005)
                            If CDbl(TextBoxSPitch.Text) > TopLimit Or CDbl(TextBoxSPitch.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 5 Then
                            'do nothing/skip  - this is type & not dimension
                        ElseIf n = 6 And IsNumeric(TextBoxSL1nom.Text) Then
                            If CDbl(TextBoxSL1nom.Text) > TopLimit Or CDbl(TextBoxSL1nom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 8 And IsNumeric(TextBoxSL2nom.Text) Then
                            If CDbl(TextBoxSL2nom.Text) > TopLimit Or CDbl(TextBoxSL2nom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 10 And IsNumeric(TextBoxSTnom.Text) Then
                            If CDbl(TextBoxSTnom.Text) > TopLimit Or CDbl(TextBoxSTnom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 12 And IsNumeric(TextBoxSWnom.Text) Then
                            If CDbl(TextBoxSWnom.Text) > TopLimit Or CDbl(TextBoxSWnom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 14 And IsNumeric(TextBoxSHmax.Text) Then
                            If CDbl(TextBoxSHmax.Text) > TopLimit Or CDbl(TextBoxSHmax.Text) < BottomLimit Then Exit Sub
                        End If
                    Else
                        ' SOJ and SOL share these checks, which differ from 2V at positions 8 and
                        ' 9 and by stopping at 13.
                        If n = 4 And IsNumeric(TextBoxJLPitch.Text) Then
                            BottomLimit = CDbl(MainForm1.ConvFactor_u2mm * Value - 0.005)
                            TopLimit = CDbl(MainForm1.ConvFactor_u2mm * Value + 0.005)
                            If CDbl(TextBoxJLPitch.Text) > TopLimit Or CDbl(TextBoxJLPitch.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 5 Then
                            'do nothing/skip  - this is type & not dimension
                        ElseIf n = 6 And IsNumeric(TextBoxJLLnom.Text) Then
                            If CDbl(TextBoxJLLnom.Text) > TopLimit Or CDbl(TextBoxJLLnom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 8 And IsNumeric(TextBoxJLTCnom.Text) Then
                            If CDbl(TextBoxJLTCnom.Text) > TopLimit Or CDbl(TextBoxJLTCnom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 9 And IsNumeric(TextBoxJLWnom.Text) Then
                            If CDbl(TextBoxJLWnom.Text) > TopLimit Or CDbl(TextBoxJLWnom.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 11 And IsNumeric(TextBoxJLAmax.Text) Then
                            If CDbl(TextBoxJLAmax.Text) > TopLimit Or CDbl(TextBoxJLAmax.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 12 And IsNumeric(TextBoxJLBmax.Text) Then
                            If CDbl(TextBoxJLBmax.Text) > TopLimit Or CDbl(TextBoxJLBmax.Text) < BottomLimit Then Exit Sub
                        ElseIf n = 13 And IsNumeric(TextBoxJLHmax.Text) Then
                            If CDbl(TextBoxJLHmax.Text) > TopLimit Or CDbl(TextBoxJLHmax.Text) < BottomLimit Then Exit Sub
                        End If
                    End If
                End If
            End While
            ' Reached only when the fields run out without any failed check.
            Found = True
        Catch exp As Exception
            ' Besides the message, the library choice is reset to index 0 and FatalError stops
            ' GoSearch.
            ModuleMessages.Messages.MessageErrDataStream(strComponent)
            Me.ComboBoxLibrary.SelectedIndex = 0
            FatalError = True
        End Try
    End Sub

#Region " Windows Form Designer generated code "

#End Region

End Class
