' Compares the component record held in strComponent against the dimensions typed on this form,
' and prints a two-page datasheet of the form's values beside drawings of the part. CompareQFP
' decrypts the record in place, splits it on semicolons and checks each token by its position. Any
' mismatch leaves the method early, and Found is set to True only when every check passes.
' Printing relies on shared state: PageNumber must be 0 when a print job starts, and PrintPage1
' must run before PrintPage2 because the second page reuses the DrawScale and WindowH that the
' first page sets.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports ELMEDEX.ModuleMessages.Messages
Imports ELMEDEX.ModuleUtility

Partial Public Class QFP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks whether the stored component record matches the form. The record is positional: the
    ''' first token is the package type, and later tokens hold pitch, pin counts and dimensions in a
    ''' fixed order, which the form boxes are compared against. Any single mismatch exits without
    ''' touching Found, so Found = True at the end means every applicable check passed. A form box
    ''' that is not numeric, for example an empty one, skips that check and acts as a wildcard. A
    ''' record token that cannot be converted raises an error, which is handled at ErrHandler.
    ''' </summary>
    Public Sub CompareQFP()
        Dim strTmp As String
        Dim dblTmp As Double
        Dim dblMaxTol As Double
        Dim dblMinTol As Double
        Dim intCounter As Integer

        On Error GoTo ErrHandler

        ' intCounter is the 1-based position of the current token and selects which field it is
        ' compared with.
        intCounter = 0

        ' Decrypt Component
        strComponent = Utilities.DecryptComponent(strComponent, Utilities.ComponentPW)

        ' An empty decrypted record cannot match anything, so the method returns without setting
        ' Found and without reporting an error.
        If strComponent = "" Then
            Exit Sub
        End If

        With strComponent
            ' Tokens are taken in order, so inserting or removing a field in the record shifts
            ' every later check by one position.
            For Each item As String In strComponent.Split(CType(";", Char()))
                intCounter = intCounter + 1
                strTmp = item.ToString()
                ' In the PLCC layout the first token is the type and the pitch is the third token.
                ' In the other layout, the pin-1 token sits third and pushes every later field one
                ' position further.
                If DrawPLC = True Then
                    Select Case intCounter
                        Case 1
                            ' Verify appropriate type of component
                            If strTmp <> "PLCC" Then
                                Exit Sub
                            End If
                        Case 3
                            ' Check PITCH
                            If IsNumeric(TextBoxPitch.Text) Then
                                ' Pitch uses a fixed band of ±0.005 after converting the stored
                                ' value. For example, a converted pitch of 0.65 accepts box values
                                ' from 0.645 up to 0.655, and 0.66 makes the method exit.
                                dblTmp = MainForm1.ConvFactor_u2mm * CDbl(strTmp)
                                dblMaxTol = dblTmp + 0.005
                                dblMinTol = dblTmp - 0.005
                                If CDbl(TextBoxPitch.Text) > dblMaxTol Or CDbl(TextBoxPitch.Text) < dblMinTol Then
                                    Exit Sub
                                End If
                            End If
                        Case 4
                            ' Check PinsA
                            If IsNumeric(TextBoxPinsA.Text) Then
                                ' Pin counts must match exactly after integer conversion, with no
                                ' tolerance.
                                If CInt(TextBoxPinsA.Text) <> CInt(strTmp) Then
                                    Exit Sub
                                End If
                            End If
                        Case 5
                            ' Check PinsB
                            If IsNumeric(TextBoxPinsB.Text) Then
                                If CInt(TextBoxPinsB.Text) <> CInt(strTmp) Then
                                    Exit Sub
                                End If
                            End If
                        Case 6
                            ' Check PinsTotal
                            If IsNumeric(TextBoxPinsTotal.Text) Then
                                If CInt(TextBoxPinsTotal.Text) <> CInt(strTmp) Then
                                    Exit Sub
                                End If
                            End If
                        Case Is > 6
                            ' The token is converted to a number before the box is looked at, so
                            ' every token from the seventh on must be numeric, including any that
                            ' follow the last checked field. The tolerance here is MatchTol on
                            ' both sides, not the fixed pitch band.
                            dblTmp = MainForm1.ConvFactor_u2mm * CDbl(strTmp)
                            dblMaxTol = dblTmp + MatchTol
                            dblMinTol = dblTmp - MatchTol
                            Select Case intCounter
                                Case 7
                                    ' Check L1min
                                    If IsNumeric(TextBoxL1min.Text) Then
                                        ' Or evaluates both comparisons. The value passes only
                                        ' when it lies inside the closed band [dblMinTol,
                                        ' dblMaxTol].
                                        If CDbl(TextBoxL1min.Text) > dblMaxTol Or CDbl(TextBoxL1min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 8
                                    ' Check L1max
                                    If IsNumeric(TextBoxL1max.Text) Then
                                        If CDbl(TextBoxL1max.Text) > dblMaxTol Or CDbl(TextBoxL1max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 9
                                    ' Check L2min
                                    If IsNumeric(TextBoxL2min.Text) Then
                                        If CDbl(TextBoxL2min.Text) > dblMaxTol Or CDbl(TextBoxL2min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 10
                                    ' Check L2max
                                    If IsNumeric(TextBoxL2max.Text) Then
                                        If CDbl(TextBoxL2max.Text) > dblMaxTol Or CDbl(TextBoxL2max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 11
                                    ' Check T1min
                                    If IsNumeric(TextBoxT1min.Text) Then
                                        If CDbl(TextBoxT1min.Text) > dblMaxTol Or CDbl(TextBoxT1min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 12
                                    ' Check T1max
                                    If IsNumeric(TextBoxT1max.Text) Then
                                        If CDbl(TextBoxT1max.Text) > dblMaxTol Or CDbl(TextBoxT1max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 13
                                    ' Check W1min
                                    If IsNumeric(TextBoxW1min.Text) Then
                                        If CDbl(TextBoxW1min.Text) > dblMaxTol Or CDbl(TextBoxW1min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 14
                                    ' Check W1max
                                    If IsNumeric(TextBoxW1max.Text) Then
                                        If CDbl(TextBoxW1max.Text) > dblMaxTol Or CDbl(TextBoxW1max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 15
                                    ' Check Amax
                                    If IsNumeric(TextBoxAmax.Text) Then
                                        If CDbl(TextBoxAmax.Text) > dblMaxTol Or CDbl(TextBoxAmax.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 16
                                    ' Check Bmax
                                    If IsNumeric(TextBoxBmax.Text) Then
                                        If CDbl(TextBoxBmax.Text) > dblMaxTol Or CDbl(TextBoxBmax.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 17
                                    ' Check Hmax
                                    If IsNumeric(TextBoxHmax.Text) Then
                                        If CDbl(TextBoxHmax.Text) > dblMaxTol Or CDbl(TextBoxHmax.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                            End Select
                    End Select
                Else
                    ' Non-PLCC layout: the same checks as above, each one position later, plus the
                    ' optional tab fields.
                    Select Case intCounter
                        Case 1
                            ' DrawCQFP chooses which type string the first token must equal. Any
                            ' other type, including a PLCC record, exits at once.
                            If DrawCQFP = True Then
                                ' Verify appropriate type of component
                                If strTmp <> "CQFP" Then
                                    Exit Sub
                                End If
                            Else
                                ' Verify appropriate type of component
                                If strTmp <> "QFP" Then
                                    Exit Sub
                                End If
                            End If
                        Case 3
                            ' Check PIN1
                            If RadioButtonPin1Top.Checked Then
                            ElseIf RadioButtonPin1Side.Checked Then
                            End If
                        Case 4
                            ' Check PITCH
                            If IsNumeric(TextBoxPitch.Text) Then
                                ' The same ±0.005 pitch band as the PLCC branch, applied to the
                                ' fourth token.
                                dblTmp = MainForm1.ConvFactor_u2mm * CDbl(strTmp)
                                dblMaxTol = dblTmp + 0.005
                                dblMinTol = dblTmp - 0.005
                                If CDbl(TextBoxPitch.Text) > dblMaxTol Or CDbl(TextBoxPitch.Text) < dblMinTol Then
                                    Exit Sub
                                End If
                            End If
                        Case 5
                            ' Check PinsA
                            If IsNumeric(TextBoxPinsA.Text) Then
                                If CInt(TextBoxPinsA.Text) <> CInt(strTmp) Then
                                    Exit Sub
                                End If
                            End If
                        Case 6
                            ' Check PinsB
                            If IsNumeric(TextBoxPinsB.Text) Then
                                If CInt(TextBoxPinsB.Text) <> CInt(strTmp) Then
                                    Exit Sub
                                End If
                            End If
                        Case 7
                            ' Check PinsTotal
                            If IsNumeric(TextBoxPinsTotal.Text) Then
                                If CInt(TextBoxPinsTotal.Text) <> CInt(strTmp) Then
                                    Exit Sub
                                End If
                            End If
                        Case Is > 7
                            ' Check everything else
                            dblTmp = MainForm1.ConvFactor_u2mm * CDbl(strTmp)
                            dblMaxTol = dblTmp + MatchTol
                            dblMinTol = dblTmp - MatchTol
                            Select Case intCounter
                                Case 8
                                    ' Check L1min
                                    If IsNumeric(TextBoxL1min.Text) Then
                                        If CDbl(TextBoxL1min.Text) > dblMaxTol Or CDbl(TextBoxL1min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 9
                                    ' Check L1max
                                    If IsNumeric(TextBoxL1max.Text) Then
                                        If CDbl(TextBoxL1max.Text) > dblMaxTol Or CDbl(TextBoxL1max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 10
                                    ' Check L2min
                                    If IsNumeric(TextBoxL2min.Text) Then
                                        If CDbl(TextBoxL2min.Text) > dblMaxTol Or CDbl(TextBoxL2min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 11
                                    ' Check L2max
                                    If IsNumeric(TextBoxL2max.Text) Then
                                        If CDbl(TextBoxL2max.Text) > dblMaxTol Or CDbl(TextBoxL2max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 12
                                    ' Check T1min
                                    If IsNumeric(TextBoxT1min.Text) Then
                                        If CDbl(TextBoxT1min.Text) > dblMaxTol Or CDbl(TextBoxT1min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 13
                                    ' Check T1max
                                    If IsNumeric(TextBoxT1max.Text) Then
                                        If CDbl(TextBoxT1max.Text) > dblMaxTol Or CDbl(TextBoxT1max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 14
                                    ' Check W1min
                                    If IsNumeric(TextBoxW1min.Text) Then
                                        If CDbl(TextBoxW1min.Text) > dblMaxTol Or CDbl(TextBoxW1min.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 15
                                    ' Check W1max
                                    If IsNumeric(TextBoxW1max.Text) Then
                                        If CDbl(TextBoxW1max.Text) > dblMaxTol Or CDbl(TextBoxW1max.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                ' Tab tokens follow the tab checkbox. When it is checked, each
                                ' stored tab value must be greater than 0 and, where its box is
                                ' numeric, within MatchTol. A zero stored value rejects the
                                ' record. When it is unchecked, any stored tab value above 0
                                ' rejects the record, so only records with zero or negative tab
                                ' values match a tab-less form.
                                Case 16 To 19
                                    ' Check Tab dimensions if present
                                    If CheckBoxTab.Checked = True Then
                                        ' If Tab dimensions are required
                                        If dblTmp > 0 Then
                                            Select Case intCounter
                                                Case 16
                                                    ' Check T2min
                                                    If IsNumeric(TextBoxT2min.Text) Then
                                                        ' Unlike the rule above it, this box check is
                                                        ' skipped when the box is not numeric, while the
                                                        ' stored value must still be positive.
                                                        If CDbl(TextBoxT2min.Text) > dblMaxTol Or CDbl(TextBoxT2min.Text) < dblMinTol Then
                                                            Exit Sub
                                                        End If
                                                    End If
                                                Case 17
                                                    ' Check T2max
                                                    If IsNumeric(TextBoxT2max.Text) Then
                                                        If CDbl(TextBoxT2max.Text) > dblMaxTol Or CDbl(TextBoxT2max.Text) < dblMinTol Then
                                                            Exit Sub
                                                        End If
                                                    End If
                                                Case 18
                                                    ' Check W2min
                                                    If IsNumeric(TextBoxW2min.Text) Then
                                                        If CDbl(TextBoxW2min.Text) > dblMaxTol Or CDbl(TextBoxW2min.Text) < dblMinTol Then
                                                            Exit Sub
                                                        End If
                                                    End If
                                                Case 19
                                                    ' Check W2max
                                                    If IsNumeric(TextBoxW2max.Text) Then
                                                        If CDbl(TextBoxW2max.Text) > dblMaxTol Or CDbl(TextBoxW2max.Text) < dblMinTol Then
                                                            Exit Sub
                                                        End If
                                                    End If
                                            End Select
                                        Else
                                            ' Require Tab dimensions to be input
                                            Exit Sub
                                        End If
                                    Else
                                        ' No Tab dimensions are allowed
                                        If dblTmp > 0 Then
                                            ' The form has no tab, but the record does, so this is
                                            ' not a match.
                                            Exit Sub
                                        End If
                                    End If
                                ' Amax, Bmax and Hmax come after the four tab tokens in this
                                ' layout, whether or not the form uses a tab.
                                Case 20
                                    ' Check Amax
                                    If IsNumeric(TextBoxAmax.Text) Then
                                        If CDbl(TextBoxAmax.Text) > dblMaxTol Or CDbl(TextBoxAmax.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 21
                                    ' Check Bmax
                                    If IsNumeric(TextBoxBmax.Text) Then
                                        If CDbl(TextBoxBmax.Text) > dblMaxTol Or CDbl(TextBoxBmax.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                                Case 22
                                    ' Check Hmax
                                    If IsNumeric(TextBoxHmax.Text) Then
                                        If CDbl(TextBoxHmax.Text) > dblMaxTol Or CDbl(TextBoxHmax.Text) < dblMinTol Then
                                            Exit Sub
                                        End If
                                    End If
                            End Select
                    End Select
                End If
            Next
        End With

        ' "found"
        Found = True

        ' Leaving here keeps a successful comparison from falling through into the error handler
        ' below.
        Exit Sub

' Reached when a conversion fails, for example on an empty or non-numeric token. Found is not set,
' the library selector is moved back to its first entry, and FatalError is raised so the caller
' can tell a broken record from a plain mismatch.
ErrHandler:
        ' There was an error in the data stream of the component
        ' Assume this component is not found
        MessageErrDataStream(strComponent)

        ' Redirect to First MenuItem
        ComboBoxLibrary.SelectedIndex = 0

        ' Error Handling
        FatalError = True

        ' Keeps any further error raised while the procedure is finishing from propagating.
        On Error Resume Next

    End Sub


    ''' <summary>
    ''' Runs once per printed page. PageNumber is incremented here and picks the page, so it must be
    ''' 0 when printing starts. Any count other than 1 prints page 2 and ends the job. Margins and
    ''' coordinates are in hundredths of an inch, as is the paper height.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Any exception shows a message box and leaves e.HasMorePages at its default of False, so
        ' the print job ends after this page.
        Try
            Dim GraphicsRectangle As Rectangle
            Dim PageSettingsMargins As Margins
            Dim PageSettingsPaperSize As PaperSize
            Dim PageWidthPrintable As Int32
            Dim PageHeightPrintable As Int32
            Dim LowerMargin As Int32
            Dim LeftMargin As Int32
            Dim RightMargin As Int32
            Dim UpperMargin As Int32
            Dim PrintableWidth As Int32
            Dim PrintableHeight As Int32
            ' Courier New is used for the value blocks so that the underscore leaders line up in a
            ' column. The underlined font is used only for the footer's second string.
            Dim DataSheetFont As New Font("Times New Roman", 10)
            Dim DataSheetFont2 As New Font("Courier New", 10)
            Dim DataSheetFont3 As New Font("Times New Roman", 10, FontStyle.Underline)
            Dim XCoordinate As Int32
            Dim YCoordinate As Int32
            Dim strPrint As String
            Dim strHN As String
            Dim stringFooter As String
            Dim intTextHeight As Int32

            'INTRODUCED ON VERSION 2_2_7_28
            ' Specify the size and margins properties for the output
            ' The values below are from the paper and underlying document
            ' Page size is the physical letter size 8.5" x 11" 
            ' The underlying margin of the printer is subtracted, and additional margin is selected to balance the page 
            With PrintDocument1.DefaultPageSettings
                ' Everything is read from DefaultPageSettings, not from e.PageSettings, so
                ' settings chosen for an individual page do not change the layout.
                PageSettingsPaperSize = .PaperSize
                PrintableWidth = PageSettingsPaperSize.Width
                PrintableHeight = PageSettingsPaperSize.Height
                PageSettingsMargins = .Margins
                LeftMargin = PageSettingsMargins.Left
                UpperMargin = PageSettingsMargins.Top
                RightMargin = PageSettingsMargins.Right
                LowerMargin = PageSettingsMargins.Bottom
            End With
            ' This value is overwritten below before it is used. The 24-unit gap reappears as the
            ' top of the image rectangle.
            YCoordinate = UpperMargin + 24
            ' The height comes from PaperSize. On an 11-inch page, margins of 100 each leave 876
            ' below the image's top.
            PageHeightPrintable = PrintableHeight - UpperMargin - LowerMargin - 24
            ' Fixed left edge of the drawing, 4.5 inches in. The text blocks to its left start at
            ' LeftMargin.
            PageWidthPrintable = 450

            XCoordinate = LeftMargin
            YCoordinate = UpperMargin
            intTextHeight = 0
            stringFooter = "(Dimensions are in millimeters)"

            'Create header and footer
            strHN = "PrivaRio, Inc.  -  " 'HEADER
            ' strPrint holds the footer text on every call because it is assigned before the page
            ' branch. That is why the page-2 footer, drawn before strPrint is reused, still shows
            ' it.
            strPrint = "www.PrivaRio.com" ' FOOTER

            ' Page 1 is printed only when the incremented count equals 1. Printing again without
            ' resetting PageNumber to 0 makes the first page come out as page 2 and ends the job.
            PageNumber = PageNumber + 1

            If (PageNumber = 1) Then

                'Drawing finished in PrintPage1() will be oriented on the page using e

                ' Place Header on top sheet
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text _
                    & " (1 of 2)" & vbCrLf & stringFooter, DataSheetFont, Brushes.Black, LeftMargin, UpperMargin)

                ' Place Footer
                YCoordinate = PrintableHeight - LowerMargin - DataSheetFont3.Height
                ' The footer baseline is the paper height minus the bottom margin minus the footer
                ' font's height, which keeps the line just above the bottom margin.
                e.Graphics.DrawString(strHN, DataSheetFont, Brushes.Black, LeftMargin, YCoordinate)
                e.Graphics.DrawString(strPrint, DataSheetFont3, Brushes.Black, LeftMargin + 128, YCoordinate)

                ' Place items at desired locations
                strPrint = "Component" & vbCrLf & vbCrLf
                ' Each row is a label padded with underscores to a fixed width, followed by the
                ' box text, so values align in the monospaced font.
                strPrint += "Pitch______________" & TextBoxPitch.Text & vbCrLf
                strPrint += "Pins Side 1________" & TextBoxPinsA.Text & vbCrLf
                strPrint += "Pins Side 2________" & TextBoxPinsB.Text & vbCrLf
                strPrint += "Total Pins_________" & txtPinsTotal.Text & vbCrLf
                strPrint += "L1min______________" & TextBoxL1min.Text & vbCrLf
                strPrint += "L1max______________" & TextBoxL1max.Text & vbCrLf
                strPrint += "L2min______________" & TextBoxL2min.Text & vbCrLf
                strPrint += "L2max______________" & TextBoxL2max.Text & vbCrLf
                strPrint += "S1min*_____________" & txtS1min.Text & vbCrLf
                strPrint += "S1max*_____________" & txtS1max.Text & vbCrLf
                strPrint += "S2min*_____________" & txtS2min.Text & vbCrLf
                strPrint += "S2max*_____________" & txtS2max.Text & vbCrLf
                strPrint += "T1min______________" & TextBoxT1min.Text & vbCrLf
                strPrint += "T1max______________" & TextBoxT1max.Text & vbCrLf
                strPrint += "W1min______________" & TextBoxW1min.Text & vbCrLf
                strPrint += "W1max______________" & TextBoxW1max.Text & vbCrLf
                ' intTextHeight counts printed lines and is multiplied by 20 below to place the
                ' next block. It is 17 plus 4 for the tab rows when the tab is used, plus 4 more
                ' for the trailing rows.
                intTextHeight = 17
                If CheckBoxTab.Checked = True Then
                    strPrint += "T2min______________" & TextBoxT2min.Text & vbCrLf
                    strPrint += "T2max______________" & TextBoxT2max.Text & vbCrLf
                    strPrint += "W2min______________" & TextBoxW2min.Text & vbCrLf
                    strPrint += "W2max______________" & TextBoxW2max.Text & vbCrLf
                    intTextHeight += 4
                End If
                strPrint += "Amax_______________" & TextBoxAmax.Text & vbCrLf
                strPrint += "Bmax_______________" & TextBoxBmax.Text & vbCrLf
                strPrint += "Hmax_______________" & TextBoxHmax.Text & vbCrLf
                strPrint += "*Calculated value"
                intTextHeight += 4
                ' The component block starts 48 units below the top margin, leaving room for the
                ' two header lines.
                YCoordinate = UpperMargin + 48
                e.Graphics.DrawString(strPrint, DataSheetFont2, Brushes.Black, XCoordinate, YCoordinate)

                ' Solder Joint Goals
                YCoordinate = UpperMargin + intTextHeight * 20
                ' The solder block sits at least 456 units down. Without a tab, 21 lines × 20 =
                ' 420 is raised to 456. With a tab, 25 × 20 = 500 is kept, so the block moves down
                ' to clear the longer list.
                If YCoordinate < UpperMargin + 456 Then
                    YCoordinate = UpperMargin + 456
                End If
                strPrint = "Solder Joint Goals" & vbCrLf
                strPrint += "Environment is " & ComboBoxEnvironment.SelectedItem & vbCrLf & vbCrLf
                strPrint += "Toe Goal___________" & txtOutSideGoal.Text & vbCrLf
                strPrint += "Toe min.___________" & txtOutsideMin.Text & vbCrLf
                strPrint += "Toe max.___________" & txtOutsideMax.Text & vbCrLf
                strPrint += "Heel Goal__________" & txtInsideGoal.Text & vbCrLf
                strPrint += "Heel Min.__________" & txtInsideMin.Text & vbCrLf
                strPrint += "Heel max.__________" & txtInsideMax.Text & vbCrLf
                strPrint += "Side Goal__________" & txtSideGoal.Text & vbCrLf
                strPrint += "Side Min.__________" & txtSideMin.Text & vbCrLf
                strPrint += "Side max.__________" & txtSideMax.Text & vbCrLf
                strPrint += "G1 Min.____________" & txtG1min.Text & vbCrLf
                strPrint += "Z1 Max.____________" & txtZ1max.Text & vbCrLf
                strPrint += "G2 Min.____________" & txtG2min.Text & vbCrLf
                strPrint += "Z2 Max.____________" & txtZ2max.Text & vbCrLf
                ' Recounted for this block: 13 lines, 1 more for the tab row, and 2 for the GX and
                ' GY rows.
                intTextHeight = 13
                If CheckBoxTab.Checked = True Then
                    strPrint += "G Min._____________" & txtGmin.Text & vbCrLf
                    intTextHeight += 1
                End If
                strPrint += "GX Min.____________" & txtGXmin.Text & vbCrLf
                strPrint += "GY Min.____________" & txtGYmin.Text
                intTextHeight += 2
                e.Graphics.DrawString(strPrint, DataSheetFont2, Brushes.Black, XCoordinate, YCoordinate)

                ' Land Pattern
                YCoordinate = YCoordinate + intTextHeight * 20
                ' The land-pattern block starts at least 792 units down. Without a tab, 456 + 15 ×
                ' 20 = 756 is raised to 792. With a tab, 500 + 16 × 20 = 820 is kept.
                If YCoordinate < UpperMargin + 792 Then
                    YCoordinate = UpperMargin + 792
                End If
                strPrint = "Land Pattern" & vbCrLf & vbCrLf
                strPrint += "Pitch E____________" & txtE.Text & vbCrLf
                strPrint += "C1_________________" & txtC1.Text & vbCrLf
                strPrint += "C2_________________" & txtC2.Text & vbCrLf
                strPrint += "Pad X______________" & txtX1.Text & vbCrLf
                strPrint += "Pad Y______________" & txtY1.Text & vbCrLf
                If CheckBoxTab.Checked = True Then
                    strPrint += "Pad X2_____________" & txtX2.Text & vbCrLf
                    strPrint += "Pad Y2_____________" & txtY2.Text & vbCrLf
                End If
                e.Graphics.DrawString(strPrint, DataSheetFont2, Brushes.Black, XCoordinate, YCoordinate)


                ' Draw PAGE1 Graphics here

                PrintPage1()
                ' GrPrint is the image drawn after PrintPage1 runs. Its height is scaled to
                ' PageHeightPrintable and its width scaled by the same factor to keep the aspect
                ' ratio. For example, with 876 available and a 600 × 1800 image, the factor is 876
                ' / 1800 ≈ 0.487, which gives a width of about 292.
                Dim imgPercentage As Double
                imgPercentage = PageHeightPrintable / GrPrint.Height
                ' PrintableWidth is reused to hold the scaled image width. The Double is narrowed
                ' to Int32 implicitly, which Option Strict Off allows.
                PrintableWidth = imgPercentage * GrPrint.Width
                GraphicsRectangle = New Rectangle(PageWidthPrintable, UpperMargin + 24, PrintableWidth, PageHeightPrintable)
                e.Graphics.DrawImage(GrPrint, GraphicsRectangle)
                ' Asks for another call, which increments PageNumber to 2 and takes the page-2
                ' branch.
                e.HasMorePages = True
            Else
                ' Place Header on bottom sheet
                e.Graphics.DrawString("Datasheet for: " & TextBoxlandName.Text & " (2 of 2)" & vbCrLf & stringFooter, _
                                      DataSheetFont, Brushes.Black, LeftMargin, UpperMargin)

                ' Place Footer
                YCoordinate = PrintableHeight - LowerMargin - DataSheetFont3.Height
                e.Graphics.DrawString(strHN, DataSheetFont, Brushes.Black, LeftMargin, YCoordinate)
                e.Graphics.DrawString(strPrint, DataSheetFont3, Brushes.Black, LeftMargin + 128, YCoordinate)

                'Print SilkScreen Data
                strPrint = "Silk Screen" & vbCrLf & vbCrLf
                ' R1 and R2 are printed only when DrawSilk is set. Otherwise a two-line note takes
                ' their place.
                If DrawSilk = True Then
                    strPrint += "R1_________________" & txtR1.Text & vbCrLf
                    strPrint += "R2_________________" & txtR2.Text
                Else
                    strPrint += "Land pattern is too" & vbCrLf & "small for silkscreen"
                End If
                ' Page 2 uses fixed rows of 72, 456 and 792 units because its blocks are short and
                ' do not vary in length.
                YCoordinate = UpperMargin + 72
                e.Graphics.DrawString(strPrint, DataSheetFont2, Brushes.Black, XCoordinate, YCoordinate)

                'Print Courtyard Data
                strPrint = "Courtyard" & vbCrLf & vbCrLf
                strPrint += "Courtyrd Excess____" & TextBoxCYExcess.Text & vbCrLf
                strPrint += "V1_________________" & txtV1.Text & vbCrLf
                strPrint += "V2_________________" & txtV2.Text
                YCoordinate = UpperMargin + 456
                e.Graphics.DrawString(strPrint, DataSheetFont2, Brushes.Black, XCoordinate, YCoordinate)

                'Print Assembly Data
                strPrint = "Assembly" & vbCrLf & vbCrLf
                strPrint += "Amax_______________" & TextBoxAmax.Text & vbCrLf
                strPrint += "Bmax_______________" & TextBoxBmax.Text
                YCoordinate = UpperMargin + 792
                e.Graphics.DrawString(strPrint, DataSheetFont2, Brushes.Black, XCoordinate, YCoordinate)

                ' Draw PAGE2 Graphics here

                PrintPage2()
                ' Same scaling as page 1, applied to the image after PrintPage2 has redrawn it.
                Dim imgPercentage As Double
                imgPercentage = PageHeightPrintable / GrPrint.Height
                PrintableWidth = imgPercentage * GrPrint.Width
                GraphicsRectangle = New Rectangle(PageWidthPrintable, UpperMargin + 24, PrintableWidth, PageHeightPrintable)
                e.Graphics.DrawImage(GrPrint, GraphicsRectangle)
                ' Ends the job after two pages. PageNumber is not reset here.
                e.HasMorePages = False
            End If
            ' Fonts are created on every call, so they are released on every call before
            ' returning.
            DataSheetFont.Dispose()
            DataSheetFont2.Dispose()
            DataSheetFont3.Dispose()

        Catch oException As Exception
            ' If any of the print commands creates an execption, catch it here.
            MsgBox("Print failed", MsgBoxStyle.Exclamation)

        End Try

    End Sub

    ' ***********************************************************************
    ' This routine transfers drawings from offscreen graphics buffer to Gr
    ' ***********************************************************************
    Sub PrintPage1()

        ' Sets the drawing scale and draws three views stacked vertically into the print graphics:
        ' the component, the calculated land with goals, and the land with pin numbers.
        Dim xRatio As Single
        Dim yRatio As Single

        ' The scale is computed against a fixed 600 × 600 window, independent of the form's size.
        WindowW = 600
        WindowH = 600

        ' The smaller of the two ratios is used so that an extent of MaxW by MaxH fits the window
        ' in both directions. For example, MaxW 20 and MaxH 15 give ratios of 30 and 40, so the
        ' scale is 30.
        xRatio = WindowW / MaxW
        yRatio = WindowH / MaxH

        If (xRatio < yRatio) Then
            DrawScaleInit = xRatio
        Else
            DrawScaleInit = yRatio
        End If
        ' PrintPage2 reuses DrawScale without recomputing it, so this method must run first.
        DrawScale = DrawScaleInit

        ' Initialize Back Color
        grBackcolor = ptrBackcolor

        ' Set Back Color of Drawing Area using Gr from GetPrintGraphicsObject()

        Gr = GetPrintGraphicsObject()
        ' Gr is replaced with the print graphics object, so the Draw routines called below paint
        ' there.
        Gr.Clear(grBackcolor)

        ' Scale the Drawing area as desired
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Set Home offset to display item on the screen
        OffsetW = OffsetWHome
        ' Only the vertical offset changes between views. OffsetW stays at its home value for all
        ' three.
        OffsetH = OffsetHHome

        ' Reset drawing commands to use new offets
        ResetPrintOrigin()
        ' The origins must be refreshed after each offset change and before drawing, or the next
        ' view is drawn at the previous position.
        SetObjectOrigins()

        ' Set graphics color to new item color
        grComponentLine = ptrPrimaryForecolor

        ' Draw component
        ComponentIsTop = True

        ' Draw component without silkscreen
        DrawCompStd()

        ' Move Position down for calculated land pattern and draw

        OffsetH = OffsetH + 1.1 * WindowH / DrawScale
        ' The second view is shifted down by 1.1 × WindowH / DrawScale. With a scale of 30 that is
        ' 22 units, which becomes 660 after the transform, leaving a gap of 60 below a 600-high
        ' view.
        ResetPrintOrigin()
        SetObjectOrigins()

        ' Set graphics color to new item color
        ' Draw the land pattern with the goals

        GoalIsTop = True
        ' Colors and the IsTop flags are assigned before each draw call that follows them.
        grComponentLine = ptrPrimaryForecolor
        grGoal = ptrPrimaryForecolor

        DrawCalculatedLand()
        DrawGoalsStd()

        ' Move Position down for calculated land pattern and draw
        OffsetH += 1 * WindowH / DrawScale
        ' The third view is shifted by exactly one window height, 600 after scaling, so it sits
        ' closer to the second view than the second does to the first.
        ResetPrintOrigin()
        SetObjectOrigins()

        LandIsTop = True
        DrawPinNumbers = True
        ' Same land drawing as the second view, but with DrawPinNumbers set to True just before
        ' and no goals drawn.
        DrawCalculatedLand()


    End Sub

    ' ***********************************************************************
    ' This routine transfers drawings from offscreen graphics buffer to Gr for
    ' the second page of the ouput
    ' ***********************************************************************
    Sub PrintPage2()

        ' Initialize Back Color
        grBackcolor = ptrBackcolor

        ' Set Back Color of Drawing Area using Gr from GetPrintGraphicsObject()

        Gr = GetPrintGraphicsObject()
        ' Page 2 resets only OffsetH. DrawScale, WindowH and OffsetW keep the values set by
        ' PrintPage1.
        Gr.Clear(grBackcolor)


        ' Scale the Drawing area as desired
        Gr.ScaleTransform(DrawScale, DrawScale)

        ' Set Home offset to display item on the screen
        OffsetH = OffsetHHome

        ' reset drawing commands to use new offets
        ResetPrintOrigin()

        ' update drawing Data object origins from the current offsets
        SetObjectOrigins()

        ' Draw calculated land and silk screen
        DrawCalculatedLand()

        ' The land is drawn first and the silkscreen over it, so both appear in the top view.
        SilkIsTop = True
        grSilk = ptrPrimaryForecolor
        grDot = ptrPrimaryForecolor

        DrawSilkStd()

        ' Move Position down for courtyard and draw
        OffsetH = OffsetH + 1.1 * WindowH / DrawScale
        ' Each of the two later views is moved down by the same 1.1-window step, unlike the
        ' single-window step used on page 1.
        ResetPrintOrigin()
        SetObjectOrigins()

        grCourtyard = ptrPrimaryForecolor
        ' The land is redrawn under the courtyard so the courtyard outline has a reference.
        DrawCalculatedLand()

        CourtyardIsTop = True
        DrawCYStd()

        ' Move Position down for assembly and drawing
        OffsetH = OffsetH + 1.1 * WindowH / DrawScale
        ResetPrintOrigin()
        SetObjectOrigins()

        AssemblyIsTop = True

        grAssembly = ptrPrimaryForecolor
        ' The assembly view is drawn without the land pattern.
        DrawAsyStd()

        ' Queues a repaint of the form, whose shared drawing variables were just changed for
        ' printing.
        Me.Invalidate()

    End Sub

End Class
