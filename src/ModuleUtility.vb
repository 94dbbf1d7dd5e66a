Option Explicit On 

Imports System.Math
Imports System.Windows.Forms
Imports System.IO

Module ModuleUtility

    Public Class Utilities

        Public Shared ComponentPW As String = "<component-key>"

        ''' <summary>
        ''' Results of the last CalculateS call, shared by every caller; each call overwrites them,
        ''' so read them before the next call.
        ''' </summary>
        Public Shared Lnom As Double
        Public Shared Lrange As Double
        Public Shared Smin As Double
        Public Shared Smax As Double
        Public Shared Snom As Double
        Public Shared Srange As Double
        Public Shared Tnom As Double
        Public Shared Trange As Double
        Public Shared RMSTol As Double
        ''' <summary>
        ''' Set by CalculateXsideTol and read by CalculateGmin, CalculateZmax and CalculateXref, so
        ''' it must be computed first for the current component.
        ''' </summary>
        Public Shared xSideTol As Double
        ''' <summary>
        ''' Subitem index used by both sorters; set it before sorting, since an index past an item's
        ''' subitems makes each comparison report the pair as equal.
        ''' </summary>
        Public Shared ListViewColumn As Integer

        ''' <summary>
        ''' Snom works out to Lnom minus twice Tnom, and the spread is half the root-sum-square of
        ''' Lrange and two Trange terms. Example: Lmin 1.0, Lmax 1.2, Tmin 0.2 and Tmax 0.3 give
        ''' RMSTol = sqrt(0.04 + 0.02) / 2 ≈ 0.1225 and Snom 0.6, so Smin is 0.48 and Smax 0.72.
        ''' Only Snom is returned; the other results stay in the shared fields.
        ''' </summary>
        Public Shared Function CalculateS(ByVal Lmin As Double, ByVal Lmax As Double, _
                                           ByVal Tmin As Double, ByVal Tmax As Double) As Double

            Lnom = (Lmin + Lmax) / 2
            Lrange = Lmax - Lmin
            Tnom = (Tmin + Tmax) / 2
            Trange = Tmax - Tmin
            RMSTol = Sqrt(Lrange ^ 2 + 2 * Trange ^ 2)

            RMSTol = RMSTol / 2

            Snom = (Lmax - 2 * Tmin + (Lmin - 2 * Tmax)) / 2


            ' Only the bounds are rounded to two decimals; Snom keeps full precision, so Srange
            ' (0.24 in the example) can differ slightly from twice RMSTol (about 0.245).
            Smin = Math.Round(Snom - RMSTol, 2)
            Smax = Math.Round(Snom + RMSTol, 2)
            Srange = Smax - Smin
            Return Snom

        End Function

        ''' <summary>
        ''' Root-sum-square of the range and twice each tolerance. For example, Range 0.2 with both
        ''' tolerances 0.05 gives sqrt(0.04 + 0.01 + 0.01) ≈ 0.245. The value is also kept in
        ''' xSideTol for the functions below.
        ''' </summary>
        Public Shared Function CalculateXsideTol(ByVal Range As Double, ByVal FabTol As Double, ByVal AsyTol As Double) As Double
            xSideTol = Sqrt(Range ^ 2 + (2 * FabTol) ^ 2 + (2 * AsyTol) ^ 2)
            CalculateXsideTol = xSideTol
        End Function

        ''' <summary>
        ''' The Smax parameter hides the shared field of the same name, so the caller's argument is
        ''' used rather than the value from CalculateS. Example: Smax 0.72, Goal 0.1 and xSideTol
        ''' 0.245 give 0.275.
        ''' </summary>
        Public Shared Function CalculateGmin(ByVal Smax As Double, ByVal Goal As Double) As Double
            Return Smax - (2 * Goal) - xSideTol
        End Function

        ''' <summary>
        ''' Works like CalculateGmin in the other direction: twice the goal and the shared tolerance
        ''' are added instead of subtracted.
        ''' </summary>
        Public Shared Function CalculateZmax(ByVal Lmin As Double, ByVal Goal As Double) As Double
            Return Lmin + (2 * Goal) + xSideTol
        End Function

        Public Shared Function CalculateXref(ByVal Wmin As Double, ByVal Goal As Double, ByVal Xrnd As Double) As Double
            Dim pad As Double = Wmin + (2 * Goal) + xSideTol
            ' This Round is the class's own increment-based one, not Math.Round, so Xrnd is a step
            ' size. For example, pad 0.6449 with Xrnd 0.05 gives 0.65.
            Return Round(pad, Xrnd)
        End Function

        Public Shared Function RoundDown(ByVal ValueToRound As Double, ByVal RoundTo As Double) As Double
            Return Roundoff(ValueToRound, RoundTo, -1)
        End Function

        Public Shared Function Round(ByVal ValueToRound As Double, ByVal RoundTo As Double) As Double
            Return Roundoff(ValueToRound, RoundTo, 0)
        End Function

        Public Shared Function RoundUp(ByVal ValueToRound As Double, ByVal RoundTo As Double) As Double
            Return Roundoff(ValueToRound, RoundTo, 1)
        End Function

        ''' <summary>
        ''' Returns rv rounded to a multiple of rt: an i of -1 picks the multiple at or below, 1 the
        ''' one at or above, and any other value the nearest. rt must be positive; zero makes every
        ''' result NaN.
        ''' </summary>
        Public Shared Function Roundoff(ByVal rv As Double, ByVal rt As Double, ByVal i As Integer) As Double
            ' Rounding rv to four decimals first strips floating-point noise, so a value already
            ' on a multiple is not pushed to the next step.
            rv = Math.Round(rv, 4)
            Dim multi As Double = 1 / rt
            ' decPlace becomes the fewest decimals that can show a multiple of rt, capped at
            ' three: 0.5 gives 1, 0.05 and 0.01 give 2, and 0.001 or smaller gives 3.
            Dim decPlace As Integer = 0
            Dim Result(2) As Double

            'decimal places
            While 10 ^ decPlace < multi
                decPlace += 1
                If decPlace > 3 Then  '.001
                    decPlace = 3
                    Exit While
                End If
            End While

            ' Math.Round sends a midpoint to the even step, so 0.625 with rt 0.05 lands on 0.6
            ' (12.5 becomes 12); RoundUp still returns 0.65 because rv lies above that value.
            Dim isRound As Double = Math.Round(rv * multi, 0) / multi
            Result(1) = Math.Round(isRound, decPlace)

            ' Example rv 0.62, rt 0.05: the nearest multiple is 0.6; rv is above it, so the upper
            ' result is 0.6 + 0.05 = 0.65 and the lower stays 0.6. When rv sits exactly on a
            ' multiple, all three results are equal.
            If rv > Result(1) Then
                Result(2) = Math.Round(Result(1) + rt, decPlace)
            Else
                Result(2) = Result(1)
            End If

            If rv < Result(1) Then
                Result(0) = Math.Round(Result(1) - rt, decPlace)
            Else
                Result(0) = Result(1)
            End If

            If i = -1 Then
                Return Result(0)
            ElseIf i = 1 Then
                Return Result(2)
            Else
                Return Result(1)
            End If
        End Function

        ''' <summary>
        ''' Splits on both ';' and '=', so "a=1;b=2" yields a, 1, b, 2 in one flat list with keys
        ''' and values alternating, and a line with no separator gives one element. Any failure,
        ''' such as a Nothing argument, is swallowed and an empty list is returned.
        ''' </summary>
        Public Shared Function ExtractArray(ByVal DfltLine As String) As ArrayList
            Dim Separator() As Char = {";", "="}
            Dim Source As String() 'Parse variable 
            Dim Temp As New ArrayList
            Try
                Source = DfltLine.Split(Separator)
                Dim Current As String
                For Each Current In Source
                    Temp.Add(Current)
                Next
            Catch ex As Exception
            End Try
            Return Temp
        End Function

        Public Shared Function MakeDate() As String
            ' Month and day carry no leading zero, and the order is always month/day/year whatever
            ' the current culture.
            Dim strDate As String = Now.Month.ToString("0") & _
                "/" & Now.Day.ToString & _
                "/" & Now.Year.ToString
            Return strDate
        End Function

        ''' <summary>
        ''' Expects the parts of strDate in month, day, year order and rebuilds them in the order of
        ''' the current culture's short date pattern before converting. For a pattern such as
        ''' dd.MM.yyyy the result is # day . month . year #. Fewer than three parts in either the
        ''' input or the pattern makes the indexing throw.
        ''' </summary>
        Public Shared Function String2Date(ByVal strDate As String) As Date

            'cut date into parts and analyze parts order
            Dim Separator() As Char = {" "c, "-"c, "."c, "/"c} 'space . - / are the date separators
            Dim DateParts() As String = strDate.Split(Separator)

            Dim mDTFi As System.Globalization.DateTimeFormatInfo = _
                      New System.Globalization.CultureInfo("", False).DateTimeFormat

            Dim strPattern As String = System.Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern.ToString

            Dim Index As Integer = strPattern.IndexOfAny(Separator)

            ' Cutting the pattern at the first separator and then keeping one character leaves
            ' just that separator, e.g. "." for dd.MM.yyyy; it is then used between every rebuilt
            ' part.
            Dim sYearSeparator As String = strPattern.Remove(0, Index)
            Index = sYearSeparator.Length - 1
            sYearSeparator = sYearSeparator.Remove(1, Index)

            Dim strDateParts() As String = strPattern.Split(Separator)
            strDate = "#"
            For i As Integer = 0 To 2
                ' Each pattern part is matched by its letter: M takes the first input part, D the
                ' second and Y the third.
                If strDateParts(i).ToUpper.IndexOf("M") > -1 Then
                    strDate = strDate & DateParts(0)
                ElseIf strDateParts(i).ToUpper.IndexOf("D") > -1 Then
                    strDate = strDate & DateParts(1)
                ElseIf strDateParts(i).ToUpper.IndexOf("Y") > -1 Then
                    strDate = strDate & DateParts(2)
                End If

                If i < 2 Then
                    strDate = strDate & sYearSeparator
                End If
            Next
            strDate = strDate & "#"

            'now put the 'Date parts' we have to CDate function, this will convert the string to DateTime
            String2Date = CDate(strDate)

        End Function

        ''' <summary>
        ''' Returns 0 when the file's UTC last-write time equals LastDateTime, 1 when it differs and
        ''' -1 when the lookup throws, so LastDateTime must be a UTC time taken the same way.
        ''' </summary>
        Public Shared Function CheckFileStatus(ByVal LastDateTime As Date, ByVal Filename As String) As Integer
            Try
                If LastDateTime = System.IO.File.GetLastWriteTimeUtc(Filename) Then
                    CheckFileStatus = 0
                Else
                    CheckFileStatus = 1
                End If
            Catch ex As Exception
                CheckFileStatus = -1
            End Try

        End Function

        ''' <summary>
        ''' Reverses the text, then XORs each character code with a character of pw, stepping from
        ''' its last character toward its first and wrapping round; for pw "abc" the sequence is c,
        ''' b, a, c, b, a. DecryptComponent applies the same sequence before reversing, which undoes
        ''' this.
        ''' </summary>
        Public Shared Function EncryptComponent(ByVal strEncrypt As String, ByVal pw As String) As String

            'reverse the string
            Dim CipherText As String = StrReverse(strEncrypt)
            Dim j As Integer
            Dim lSingleText As String
            Dim pwLength As Integer = 0

            strEncrypt = CipherText

            For j = 1 To Len(CipherText)

                'Make the character for singleLetterText
                pwLength = pwLength - 1
                If pwLength < 1 Then pwLength = Len(pw)

                ' The XORed code replaces character j through the Mid statement below, so the
                ' string length never changes.
                lSingleText = Chr(Asc(Microsoft.VisualBasic.Mid(CipherText, j, 1)) Xor _
                                Asc(Microsoft.VisualBasic.Mid(pw, pwLength, 1)))

                'Append that to the string
                Mid(strEncrypt, j, 1) = lSingleText
            Next

            Return strEncrypt

        End Function

        ''' <summary>
        ''' The key character used at each position depends only on j, so XOR with the same pw
        ''' restores the reversed text and the final reverse restores the original order.
        ''' </summary>
        Public Shared Function DecryptComponent(ByVal strDecrypt As String, ByVal pw As String) As String

            Dim CipherText As String = strDecrypt
            Dim j As Integer
            Dim lSingleText As String
            Dim ClearText As String
            Dim pwLength As Integer = 0

            ClearText = CipherText

            For j = 1 To Len(ClearText)

                'Make the character for singleLetterText
                pwLength = pwLength - 1
                If pwLength < 1 Then pwLength = Len(pw)
                lSingleText = Chr(Asc(Microsoft.VisualBasic.Mid(CipherText, j, 1)) Xor _
                                Asc(Microsoft.VisualBasic.Mid(pw, pwLength, 1)))

                'Append that to the string
                Mid(ClearText, j, 1) = lSingleText
            Next

            strDecrypt = StrReverse(ClearText)

            Return strDecrypt

        End Function

        ''' <summary>
        ''' Orders ListView items by the uppercased text of subitem ListViewColumn, so letter case
        ''' is ignored.
        ''' </summary>
        Public Class ListSorter
            Implements System.Collections.IComparer

            Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements System.Collections.IComparer.Compare
                Dim li1 As ListViewItem
                Dim li2 As ListViewItem
                Dim strI1c0 As String
                Dim strI2c0 As String
                ' Any exception, such as a non-ListViewItem or a missing subitem, is swallowed and
                ' the function ends with its default 0, treating the pair as equal.
                Try
                    li1 = CType(o1, ListViewItem)
                    li2 = CType(o2, ListViewItem)
                    strI1c0 = li1.SubItems(ListViewColumn).Text.ToUpper
                    strI2c0 = li2.SubItems(ListViewColumn).Text.ToUpper
                    'compare items
                    If strI1c0 > strI2c0 Then
                        Return (1)
                    ElseIf strI1c0 < strI2c0 Then
                        Return (-1)
                    Else
                        Return (0)
                    End If
                Catch ex As Exception
                End Try
            End Function

        End Class
        ''' <summary>
        ''' Orders entries numerically when both items start with BGA, or both with LGA, after the
        ''' brace; all other pairs, including BGA against LGA, use whole-text order.
        ''' </summary>
        Public Class LandPatternSorter
            Implements System.Collections.IComparer

            Public Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer Implements System.Collections.IComparer.Compare

                Dim Separator() As Char = {"-", "C", "N", "P"}

                Dim li1 As ListViewItem
                Dim li2 As ListViewItem
                Dim strI1c0 As String
                Dim strI2c0 As String
                Dim strT1 As String
                Dim strT2 As String
                Dim I As Integer
                Try
                    li1 = CType(o1, ListViewItem)
                    li2 = CType(o2, ListViewItem)
                    strI1c0 = li1.SubItems(ListViewColumn).Text.ToUpper
                    strI2c0 = li2.SubItems(ListViewColumn).Text.ToUpper
                    strT1 = strI1c0
                    strT2 = strI2c0

                    ' Only text after the first "{" is inspected; with no brace IndexOf gives -1
                    ' and nothing is removed.
                    I = strT1.IndexOf("{")
                    strT1 = strT1.Remove(0, I + 1)
                    I = strT2.IndexOf("{")
                    strT2 = strT2.Remove(0, I + 1)
                    If (strT1.StartsWith("BGA") And strT2.StartsWith("BGA")) Or _
                       (strT1.StartsWith("LGA") And strT2.StartsWith("LGA")) Then
                        strT1 = strT1.Remove(0, 3)
                        strT2 = strT2.Remove(0, 3)
                        strT1 = strT1.Replace("}", "")
                        strT2 = strT2.Replace("}", "")
                        ' After the three-letter prefix and "}" are dropped, the text is split on
                        ' -, C, N and P; e.g. "256C100P16X16" yields 256, 100 and "16X16". The
                        ' first two are compared as integers, so 96 sorts before 256, and the
                        ' third is compared as text.
                        Dim strP1() As String = strT1.Split(Separator)
                        Dim strP2() As String = strT2.Split(Separator)

                        Dim n11, n12, n21, n22 As Integer
                        n11 = CInt(strP1(0))
                        n21 = CInt(strP2(0))
                        ' X is stripped from the second part only, so that part can still be
                        ' converted with CInt.
                        strP1(1) = strP1(1).Replace("X", "")
                        strP2(1) = strP2(1).Replace("X", "")
                        n12 = CInt(strP1(1))
                        n22 = CInt(strP2(1))

                        If n11 > n21 Then
                            Return (1)
                        ElseIf n11 < n21 Then
                            Return (-1)


                        ElseIf n12 > n22 Then
                            Return (1)
                        ElseIf n12 < n22 Then
                            Return (-1)

                        ElseIf strP1(2) > strP2(2) Then
                            Return (1)
                        ElseIf strP1(2) < strP2(2) Then
                            Return (-1)
                        Else
                            Return (0)
                        End If

                    Else

                        'compare items
                        If strI1c0 > strI2c0 Then
                            Return (1)
                        ElseIf strI1c0 < strI2c0 Then
                            Return (-1)
                        Else
                            Return (0)
                        End If
                    End If
                Catch ex As Exception
                    ' A part that cannot be converted, or fewer than three parts, lands here and
                    ' the pair counts as equal.
                    Return (0)
                End Try

            End Function

        End Class

    End Class


End Module
