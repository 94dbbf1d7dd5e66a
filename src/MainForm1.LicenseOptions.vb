Imports ELMEDEX.ModuleUtility.Utilities
Partial Public Class MainForm1
    Inherits System.Windows.Forms.Form

#Region " Variables"
    Public Shared ZENVEREXVersion As Object
#End Region

#Region " Form Designer "
#End Region

    Sub SetLicenseOptions()
        'Evalutates the expiration date and sets the version options accordingly  (Clculator, Librarian and/or CAD specific Wizards).
        Dim Today As Date = Now                                     'Initialize the current date as default for the most recent date used.
        Dim LicenseDate As Date
        Dim intResult As Integer                                    'Positive result is in Cal Version date.
        Dim intStep As Integer                                      'Tracks the position of the extraction effort.
        Dim ExpDate As Date
        Dim objLine As Object
        Dim strLine As String
        Dim intIndex As Integer
        Dim strValue As String                                      'Value to be assigned to a license variable.
        Dim strSegment As String
        Dim Lines As System.Collections.ArrayList
        Dim Modules As System.Collections.ArrayList
        Dim strLicenseConfigNotice As String
        Dim strExpiredLP As String
        Dim strAuditString As String
        Dim intCheckSum As Long
        Dim strMessage As String

        Try
            'Set the option variables that will be tested when providing the user with program options.
            AllegroLicense = False
            BoardStationLicense = False
            CadstarLicense = False
            ExpeditionLicense = False
            OrcadLicense = False
            PADSLicense = False
            PadsAsciiLicense = False
            PantheonLicense = False
            PCadLicense = False
            ProtelLicense = False
            PulsonixLicense = False

            'Set the type of license used and provide a message to the user.
            If AcademicVersion Then
                Me.LabelLicenseType.Text = "Academic License"   'This is a special license that is issued to academic users.  The user names specific classes and the names of the students.
                Me.LabelLicenseType.Visible = True
                strLicenseConfigNotice = "for educational development purposes ONLY."
                Me.LabelLicenseDescr.Visible = True
                Me.LabelUserName.Visible = True
                TimedVersion = True
            ElseIf BetaVersion Then
                Me.LabelLicenseType.Text = "Beta Software License"   'This is a timed license that gives the software for a limited time without cost.
                Me.LabelLicenseType.Visible = True
                strLicenseConfigNotice = "for product development purposes ONLY."
                Me.LabelLicenseDescr.Visible = True
                Me.LabelUserName.Visible = True
                TimedVersion = True
            End If

            'Develop a string based on the names of the library tools and licensed CAD platforms that will be used to indicate to the user if his maintenance agreement is in effect.

            'Parse the contents of the license key extracting the values used to set the options and track the version uniqueness.
            For Each objLine In txtLicense.Split(CChar(vbCrLf))
                intStep = 10
                strLine = objLine.trim                              'We have to remove any extra characters in the line before we use it.
                intIndex = strLine.IndexOf(":")
                If intIndex > -1 Then                               'We are going to extract the value of the variable from the license key. The variable will be matched by its label.
                    strValue = strLine.Remove(0, intIndex + 1)      'Extract the value assigned to the variable in the license key.
                    strValue = strValue.Trim
                Else
                    strValue = ""                                   'There is no value for the variable in the license key.
                End If
                If strLine.StartsWith("License_Type:") Then         'Set the license type to the one used in the license key.
                    intStep = 20                                    'Set up a step control for error isolation.
                    Select Case strValue
                        Case "single"
                            intStep = 21
                            Me.LabelLicenseType.Text = "Single User License"   'This is a single user version for just one computer.  The user names the computer and is NOT required to list the performing individual.
                            Me.LabelLicenseType.Visible = True
                            strLicenseConfigNotice = "Usable on one personal or company computer."
                            Me.LabelLicenseDescr.Visible = True
                            Me.LabelUserName.Visible = True
                        Case "site"
                            intStep = 22
                            Me.LabelLicenseType.Text = "Site License"   'This is a version that can be used by an unlimited number of user computers at one site.  A site refers to a building or campus-type location within a restricted geographic area.
                            Me.LabelLicenseType.Visible = True
                            strLicenseConfigNotice = "Usable on unlimited company computers at one site."
                            Me.LabelLicenseDescr.Visible = True
                            Me.LabelUserName.Visible = True
                        Case "academic"
                            intStep = 23
                            If Not AcademicVersion Then Throw New System.ArgumentOutOfRangeException
                        Case "beta"
                            intStep = 24
                            If Not BetaVersion Then Throw New System.ArgumentOutOfRangeException
                    End Select

                ElseIf strLine.StartsWith("Timed_Days:") Then     'Set the number of extension days available in this Timed Version License.
                    intStep = 26
                    TimedDays = CInt(strValue)
                ElseIf strLine.StartsWith("Today:") Then            'Set the date detected by the program version extractor.
                    intStep = 27
                    LicenseDate = String2Date(strValue)

                ElseIf strLine.StartsWith("LP_Type:") Then          'Evaluate the current "Today date" associated with one or more modules.
                    intStep = 30
                    CreateLineArray(strValue, ";")                  'Convert the values assigned to a series of license modules into an array.

                    If LineItems(0) = "calculator" Then             'Evaluate the current "Today date" associated with the LP Calculator.
                        intStep = 31
                        If LineItems.Count - 1 > 0 Then             'The library tool was defined by an expiration date
                            ExpDate = String2Date(CStr(LineItems(1)))
                            strCalcExpDate = ExpDate.ToShortDateString
                            intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                            If intResult > 0 Then               'The library tool license is still in effect.
                                OptionCalculator = True
                            Else                                'The library tool has expired.
                                strExpiredLP = strExpiredLP & "LP Calculator" & vbCrLf
                            End If
                        Else                                    'The software has no extension option therefore never expires.
                            OptionCalculator = True

                        End If
                    ElseIf LineItems(0) = "librarian" Then          'Evaluate the current "Today date" associated with the LP Librarian
                        intStep = 32
                        If LineItems.Count - 1 > 0 Then             'The library tool was defined by an expiration date
                            ExpDate = String2Date(CStr(LineItems(1)))
                            strLibExpDate = ExpDate.ToShortDateString
                            intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                            If intResult > 0 Then               'The library tool license is still in effect.
                                OptionLibrarian = True
                            Else                                'The library tool has expired.
                                strExpiredLP = strExpiredLP & "LP Librarian" & vbCrLf
                            End If
                        Else                                    'The software has no extension option therefore never expires.
                            OptionLibrarian = True
                        End If

                    ElseIf LineItems(0) = "wizard" Then             'This line item contains one or more Wizard line items.
                        intStep = 33
                        Lines = New System.Collections.ArrayList
                        'Move all of the CAD Wizard items from the first line item to an array with a single item per row.
                        For intIndex = 1 To LineItems.Count - 1
                            Lines.Add(LineItems(intIndex))
                        Next
                        For intIndex = 0 To Lines.Count - 1     'Separate each Wizard line item into an array with one CAD specific Wizard per row.
                            intStep = 34
                            CreateLineArray(CStr(Lines(intIndex)), ",")
                            If LineItems(0) = "allegro" Then    'Evaluate the current "Today date" associated with the Allegro Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strAllegroExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        AllegroLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Allegro Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    AllegroLicense = True
                                    OptionWizard = True
                                End If
                            ElseIf LineItems(0) = "boardstation" Then  'Evaluate the current "Today date" associated with the Boardstation Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strBoardstaExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        BoardStationLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Boardstation Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    BoardStationLicense = True
                                    OptionWizard = True
                                End If
                            ElseIf LineItems(0) = "cadstar" Then  'Evaluate the current "Today date" associated with the Cadstar Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strCadstarExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        CadstarLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Cadstar Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    CadstarLicense = True
                                    OptionWizard = True
                                End If

                            ElseIf LineItems(0) = "expedition" Then  'Evaluate the current "Today date" associated with the Expedition Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strExpExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        ExpeditionLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Expedition Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    ExpeditionLicense = True
                                    OptionWizard = True
                                End If

                            ElseIf LineItems(0) = "orcad" Then  'Evaluate the current "Today date" associated with the Orcad Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strOrcadExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        OrcadLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Orcad Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    OrcadLicense = True
                                    OptionWizard = True
                                End If
                            ElseIf LineItems(0) = "pads" Then  'Evaluate the current "Today date" associated with the Pads Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strPadsExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        PADSLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "PADS Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    PADSLicense = True
                                    OptionWizard = True
                                End If
                            ElseIf LineItems(0) = "padsascii" Then  'Evaluate the current "Today date" associated with the PadsAscii Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strPadsAExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        PadsAsciiLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "PADS ASCII Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    PadsAsciiLicense = True
                                    OptionWizard = True
                                End If

                            ElseIf LineItems(0) = "pantheon" Then  'Evaluate the current "Today date" associated with the Pantheon Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strPanExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        PantheonLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Pantheon Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    PantheonLicense = True
                                    OptionWizard = True
                                End If
                            ElseIf LineItems(0) = "pcad" Then  'Evaluate the current "Today date" associated with the Pcad Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strPcadExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        PCadLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Pcad Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    PCadLicense = True
                                    OptionWizard = True
                                End If
                            ElseIf LineItems(0) = "protel" Then  'Evaluate the current "Today date" associated with the Protel Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strProtelExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        ProtelLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Protel Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    ProtelLicense = True
                                    OptionWizard = True
                                End If
                            ElseIf LineItems(0) = "pulsonix" Then  'Evaluate the current "Today date" associated with the Pulsonix Wizard.
                                If LineItems.Count - 1 > 0 Then  'The associated wizard was defined by an expiration date.
                                    ExpDate = String2Date(CStr(LineItems(1)))
                                    strPulsExpDate = ExpDate.ToShortDateString
                                    intResult = DateDiff(DateInterval.Day, ProgramVersionDate, ExpDate) + TimedDays         'This is the duration included in the license.
                                    If intResult > 0 Then       'The Wizard license is still in effect.
                                        PulsonixLicense = True
                                        OptionWizard = True
                                    Else                        'The associated Wizard has expired.
                                        strExpiredLP = strExpiredLP & "Pulsonix Wizard" & vbCrLf
                                    End If
                                Else                            'The software has no extension option therefore never expires.
                                    PulsonixLicense = True
                                    OptionWizard = True
                                End If

                            End If
                        Next
                    End If
                    intStep = 40                                'Set the most recent date as the current date minus the time used before the last extraction effort.
                    intResult = CInt(DateDiff(DateInterval.Day, Today, ExpDate))
                    If intResult > 0 Then Today = ExpDate
                ElseIf strLine.StartsWith("LP_Option:") Then        'Evaluate the current options available to the user.
                    intStep = 41
                    CreateLineArray(strValue, ";")
                    Modules = New System.Collections.ArrayList
                    For intIndex = 0 To LineItems.Count - 1
                        Modules.Add(LineItems(intIndex))
                    Next
                    For intIndex = 0 To Modules.Count - 1
                        If Modules(intIndex) = "multipart" Then     'This program is an IPC presentation editor
                            intStep = 42
                            ZENVEREXVersion = True
                        End If
                    Next
                ElseIf strLine.StartsWith("Lock:") Then             'Evaluate the locking information
                    intStep = 50
                    CreateLineArray(strValue, ";")
                    intStep = 51
                    If Not LineItems(0) = strProcID Then Throw New System.ArgumentOutOfRangeException
                    intStep = 52
                    If Not LineItems(1) = strDriveSN Then Throw New System.ArgumentOutOfRangeException
                End If
            Next
            Try                                                     'Evaluate the adjudicated change in the license key calculated from its original value at the first authorized modification by the programmer. 
                intResult = CInt(DateDiff(DateInterval.Day, NewLicReqdDate, Today))
                If intResult > 0 Then                               'The event has occured requiring a license key modification.
                    'Adjudicate the interim space used so far.

                    intIndex = txtLicense.LastIndexOf(CChar(vbCrLf))
                    strAuditString = txtLicense.Remove(0, intIndex + 1)
                    strSegment = txtLicense.Replace(strAuditString, "")
                    strSegment = strSegment.Trim(CChar(vbCrLf))
                    strAuditString = DecryptString(strAuditString, LicenseKey)

                    For intIndex = 1 To strSegment.Length
                        intCheckSum = intCheckSum + Asc(Mid(strSegment, intIndex))
                    Next
                    If IsNumeric(strAuditString) Then
                        If Not (intCheckSum = CType(strAuditString, Integer)) Then Throw New System.ArgumentOutOfRangeException
                    Else
                        Throw New System.ArgumentOutOfRangeException
                    End If

                End If

            Catch ex As Exception
                intStep = 60
                Throw New System.ArgumentOutOfRangeException
            End Try

            'Notify the user of the current Library Advantage version selection.
            Me.LabelLicenseDescr.Text = strLicenseConfigNotice         'Write the version description to the established notice.
            If Not strCompanyName = "" Then                         'There is a company name.
                Me.LabelLicenseDescr.Text = Me.LabelLicenseDescr.Text & "at:"
            ElseIf Not strRegName = "" Then                         'There is an individual user's registry key.
                Me.LabelLicenseDescr.Text = Me.LabelLicenseDescr.Text & "by:"
            Else
                Me.LabelLicenseDescr.Text = Me.LabelLicenseDescr.Text & ":"
            End If

            If TimedVersion Then
                If Not strExpiredLP = "" Then UpdateTimedUse("EXPIRED")
                CheckTimedStatus()
                ' Make sure the time-limited usage status is OK to run; if not, run as viewer.
                If FatalError Then
                    RunAsViewer()
                    Exit Sub
                Else
                    ' Label timed versions so users know.
                    Me.LabelTimed.Visible = True
                End If
            Else
                If Not strExpiredLP = "" Then MsgBox("Software maintenance does not extend to the current version " & vbCrLf & _
               "of the program. The following option(s) are disabled:" & vbCrLf & strExpiredLP & _
                 "To renew maintenance contact: support@vendor.example", MsgBoxStyle.Information)
            End If
            strLicenseType = Me.LabelLicenseType.Text
        Catch ex As Exception
            RunAsViewer()

            If intStep = 23 Then
                strMessage = "Program must be installed to directory: PrivaRio LP Edu"

            ElseIf intStep = 24 Then
                strMessage = "Program must be installed to directory: PrivaRio LP Beta"
            ElseIf intStep = 50 Or intStep = 51 Or intStep = 52 Then
                strMessage = "This software is locked to another machine."
            ElseIf intStep = 60 Or intStep = 52 Then
                strMessage = "License file is incompatable with this program version."
            Else
                strMessage = "License extraction process failed"
            End If
            MsgBox(strMessage & vbCrLf & _
               "Contact: support@vendor.example for assistance" & vbCrLf & _
               "Program will run in LP Viewer mode.  " & _
               "Error Code = " & CStr(intStep), MsgBoxStyle.Critical)
            Exit Sub
        End Try
        'Owner specific instructions
        If OptionWizard Then
            PictureBoxWizard.Visible = True
            PictureBoxIPCViewer.Visible = False
            PictureBoxIPCViewer.Visible = False
            PictureBoxLeadFreeIPC.Visible = False
            PictureBoxLeadFree.Visible = True
            OptionLibrarian = True                  'Set OptionLibrarian since it is a subset of the Wizard option.
            OptionCalculator = True                 'Set the OptionCalculator because both the Wizard and Librarian version has a built-in version of the calculator.
            Me.ToolBarButtonEditPLB.Enabled = True
            Me.ToolBarButtonUserProfile.Enabled = True
            Me.ToolBarButtonViaCalc.Enabled = True
            Me.ToolBarButtonPTHCalc.Enabled = True
            Me.PictureBoxWizardOn.Visible = True

        ElseIf OptionLibrarian Then                                 'The user has a version of the LP Librarian
            PictureBoxIPCViewer.Visible = False
            PictureBoxIPCViewer.Visible = False
            PictureBoxLeadFreeIPC.Visible = False
            PictureBoxLeadFree.Visible = True
            OptionCalculator = True                 'Set the OptionCalculator because both the Wizard and Librarian version has a built-in version of the calculator.
            Me.ToolBarButtonEditPLB.Enabled = True
            Me.ToolBarButtonUserProfile.Enabled = True
            Me.ToolBarButtonViaCalc.Enabled = True
            Me.ToolBarButtonPTHCalc.Enabled = True
            Me.PictureBoxLibrarian.Visible = True

            Me.PictureBoxLibrarianOn.Visible = True

        ElseIf OptionCalculator Then                            'The user has a version of the LP Calculator.
            PictureBoxIPCViewer.Visible = False
            PictureBoxIPCViewer.Visible = False
            PictureBoxLeadFreeIPC.Visible = False
            PictureBoxLeadFree.Visible = True
            Me.ToolBarButtonUserProfile.Enabled = True
            Me.ToolBarButtonViaCalc.Enabled = True
            Me.ToolBarButtonPTHCalc.Enabled = True
            Me.PictureBoxCalculator.Visible = True
            Me.PictureBoxCalculatorOn.Visible = True
        Else
            RunAsViewer()                                            'The user has no valid tool option.
            Exit Sub
        End If

        'Evaluate where and how to list the user name(s) associated with the named library tool version.
        If PictureBoxIPCViewer.Visible Then                          'No user name is required when only the LP IPC Viewer is chosen.
            Me.LabelUserName.Visible = False
            Me.LabelLicenseType.Visible = False
            Me.LabelLicenseDescr.Visible = False
        Else
            If strCompanyName = "" Then
                Me.LabelUserName.Text = strUserName
            Else
                Me.LabelUserName.Text = strCompanyName
            End If
        End If

    End Sub
    Sub CreateLineArray(ByVal txtLine As String, ByVal strDelimiter As String)
        'Parses the license key information line by line.
        Dim strItem As String

        LineItems = New System.Collections.ArrayList

        For Each strItem In txtLine.Split(CChar(strDelimiter))
            If strItem = "" Then Continue For
            LineItems.Add(strItem)
        Next

    End Sub

    Sub CreateBlacklistArray()
        'This is a list of bad serial numbers that can no longer be issued a license key.
        Me.Blacklist = New System.Collections.ArrayList
        Blacklist.Add("qNIWpItprNklVUIk7hzKIavh05P4FbY5")

    End Sub
    Sub CreateKey()
        Dim Tag As String
        Dim NewTag As String
        Dim intIndex As Integer
        LicenseKey = ""                                         'Sanitize the licensekey
        Call CreateBlacklistArray()
        'Test the Serial Number to see if it has been previously cancelled
        If Blacklist.Count > 0 Then
            For intIndex = 0 To Blacklist.Count - 1
                If strSerialNumber = DecryptString(CStr(Me.Blacklist(intIndex)), RegistryKey) Then
                    MsgBox("PrivaRio Registration Failure." & vbCrLf & _
                    "Please contact TechSupport@vendor.example for assistance." & vbCrLf & _
                    "Program will run in Viewer mode.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Next
        End If

        Tag = strUserName & strCompanyName & strSerialNumber
        ' The licensekey here has no purpose other than providing a modifier to Tag to
        ' create the group check key. This string is transient and finally gets overwritten
        ' by the group check key.
        Do Until Tag.Length <= 7
            Tag = Tag.Remove(0, 8)
        Loop
        intIndex = 8 - Tag.Length
        Tag = strUserName & strCompanyName & strSerialNumber
        Do Until intIndex <= 0
            Tag = Tag & intIndex.ToString("0")
            intIndex = intIndex - 1
        Loop
        LicenseKey = Tag.Substring(0, 8)
        Tag = Tag.Remove(0, 8)
        Do While Tag.Length > 7
            For intIndex = 1 To 8
                NewTag = CStr(Chr(Asc(Mid(Tag, intIndex, 1)) Xor Asc(Mid(LicenseKey, intIndex, 1))))
                Mid(LicenseKey, intIndex, 1) = NewTag
            Next
            Tag = Tag.Remove(0, 8)
        Loop

    End Sub

End Class
