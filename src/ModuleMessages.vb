Imports System
Imports System.Windows.Forms

''' <summary>
''' Shows the program's modal message boxes and builds the text of its land-pattern comparison
''' reports, all through shared functions on one nested class, so callers need no instance. Question
''' prompts go through MessageYNC and MessageYN, which turn the button pressed into the one-letter
''' codes "Y", "N" or "C"; the save and default prompts pass these codes straight back. The notice
''' functions only show a box with a fixed or filename-bearing text and a matching icon.
''' MessageSetupDiff, MessageLandDifference and the two verify functions return text instead of
''' showing it, each ending in a newline so a caller can append several results into one message.
''' </summary>
Module ModuleMessages

    Public Class Messages

        Public Shared Function MessageInvalidInput(ByVal Input As String) As String
            MsgBox("Invalid entry for " & Input & ".", MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageInvalidRoundoff(ByVal Input As String) As String
            ' Reports the allowed range without testing any value; the comparison itself is left
            ' to the caller.
            MsgBox("Roundoff for " & Input & " must be between 0.01 and 0.5", MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageSaveToAudit()

            ' Returns "Y", "N" or "C", so a caller can tell cancelling apart from declining to
            ' save.
            MessageSaveToAudit = MessageYNC("Save data to Audit?")

        End Function

        Public Shared Function MessageSaveChanges()

            MessageSaveChanges = MessageYNC("Save changes?")

        End Function

        Public Shared Function MessageWizBatch()
            ' Only an OK button is offered, so the box informs the user but gives no way to
            ' decline.
            MsgBox("New parts will be created using current preferences." & vbNewLine & _
                "Use this tool to rebuild a library in a different environment." & vbNewLine & vbNewLine & _
                "NOTE!  IF YOU CHOOSE TO SAVE 'PLB' CAD DATA" & vbNewLine & _
                "THE EXISTING FILE WILL BE OVERWRITTEN!", MsgBoxStyle.Exclamation)
        End Function

        Public Shared Function MessageErrCompParse(ByVal strPart As String, ByVal strData As String) As String
            ' The raw data string follows on its own line so the failing text can be read in full.
            MsgBox("Error parsing component data string  for " & strPart & ":" & vbNewLine & strData, MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageErrProcParse(ByVal strPart As String, ByVal strData As String) As String
            MsgBox("Error parsing process data string  for " & strPart & ":" & vbNewLine & strData, MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageEvalLimit(ByVal strLimit As String) As String
            ' The limit text is shown as the caller passes it; nothing here enforces the limit.
            MsgBox("Component size has exceeded EVALUATION SOFTWARE limits: " & strLimit & vbNewLine & _
                   "To purchase unlimited version goto WWW.TOOLVENDOR.EXAMPLE", MsgBoxStyle.Information)
        End Function

        Public Shared Function MessageErrDataXfer()
            MsgBox("Data transfer error.  Unable to view selection.", MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageFileNotFound(ByVal Filename As String) As String
            MsgBox("File not found:" & Filename, MsgBoxStyle.Exclamation)
        End Function

        Public Shared Function MessageErrorFileSave()
            MsgBox("Error saving data", MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageUnrFileFormat()
            MsgBox("Unrecognized format", MsgBoxStyle.Exclamation)
        End Function

        Public Shared Function MessageErrFileOpen(ByVal Filename As String) As String
            ' The text points to a sharing conflict as the likely cause, unlike
            ' MessageFileNotFound, which reports a missing path.
            MsgBox("Error opening file:" & Filename & "." & vbNewLine & "File may be in use by another program.", MsgBoxStyle.Exclamation)
        End Function

        Public Shared Function MessageErrFileRead()
            MsgBox("Error reading file", MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageNoMatch()
            MsgBox("No siimilar or matching items found.")
        End Function

        Public Shared Function MessageErrDataStream(ByVal strData As String) As String
            MsgBox("Error reading data stream: " & vbNewLine & strData, MsgBoxStyle.Critical)
        End Function

        Public Shared Function MessageYNC(ByVal txtMessage As String) As String
            ' MsgBox returns a MsgBoxResult, which is compared against the vbYes and vbNo
            ' constants; anything else, including Cancel or closing the box, falls through to "C".
            Dim intResult As MessageBoxOptions = MsgBox(txtMessage, MsgBoxStyle.YesNoCancel)
            If intResult = vbYes Then
                MessageYNC = "Y"
            ElseIf intResult = vbNo Then
                MessageYNC = "N"
            Else
                MessageYNC = "C"    'cancel
            End If

        End Function

        Public Shared Function MessageYN(ByVal txtMessage As String) As String
            ' With only Yes and No offered, every answer other than Yes maps to "N".
            Dim intResult As MessageBoxOptions = MsgBox(txtMessage, MsgBoxStyle.YesNo)
            If intResult = vbYes Then
                MessageYN = "Y"
            Else
                MessageYN = "N"
            End If
        End Function


        ''' <summary>
        ''' Both values are rounded to three decimals before comparing, so differences smaller than
        ''' that produce no line. Example: goal "X" with 0.45 and 0.5 gives "Original X = 0.45 ;
        ''' Current X = 0.5" plus a newline, while 0.4567 and 0.457 both round to 0.457 and give an
        ''' empty string.
        ''' </summary>
        Public Shared Function MessageSetupDiff(ByVal txtGoal As String, ByVal Original As Double, ByVal Current As Double) As String
            txtGoal = " " & txtGoal & " = "
            Original = Math.Round(Original, 3)
            Current = Math.Round(Current, 3)
            MessageSetupDiff = ""
            If Original <> Current Then
                MessageSetupDiff = MessageSetupDiff & _
                    "Original" & txtGoal & Original.ToString("0.###") & _
                    " ; Current" & txtGoal & Current.ToString("0.###") & vbNewLine
            End If
        End Function

        Public Shared Function MessageLandDifference(ByVal Version As String, _
                                                     ByVal BuildDate As String, _
                                                     ByVal Difference As String) As String
            Dim strResult As String = "Land Pattern"
            ' An empty Version leaves the header as plain "Land Pattern" and skips the build
            ' details.
            If Version <> "" Then
                Try
                    ' The date text is wrapped in # and converted; any conversion failure is
                    ' caught and replaced by a placeholder, so the report is still produced.
                    BuildDate = CDate("#" & BuildDate & "#").ToShortDateString
                Catch ex As Exception
                    BuildDate = "[missing date]"
                End Try
                strResult = "Land Pattern" & " built with LP Calulator version " & _
                                Version & " on " & BuildDate
            End If
            strResult = strResult & " doesn't match current calculation:" & vbNewLine & _
                        Difference & vbNewLine
            Return strResult
        End Function
 
        Public Shared Function MessageMakeDefault()
            ' Returns only "Y" or "N"; this prompt has no cancel.
            MessageMakeDefault = MessageYN("Would you like to make this the default environment for all component families?")
        End Function

        Public Shared Function MessageVerifyCorruptedLand() As String
            Return "Corrupted or incompatable reference land pattern data" & vbNewLine
        End Function

        Public Shared Function MessageVerifyMissingLand() As String
            Return "No reference land pattern data" & vbNewLine
        End Function

    End Class

End Module
