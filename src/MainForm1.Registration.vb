' Manages the form's license state through three paths: a viewer-only fallback, a timed evaluation
' record kept in the registry, and interactive registration. CheckTimedStatus reads the encrypted
' value at RegKey & strRegInfo and splits it on ';'. On first use it seeds the record through
' UpdateTimedUse; otherwise it computes the days left. Any failure shows a message and falls back
' to RunAsViewer. UpdateTimedUse encrypts with RegistryKey, so the reader must decrypt with the
' same key. RegisterUser loops over the registration dialog, uses thrown exceptions as the single
' exit for every abort, and writes user details only after the license file checks out.
Partial Public Class MainForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the editing tools and license labels, clears every option and version flag, and sets a
    ''' fixed mix of per-format license flags; CheckTimedStatus calls it whenever the timed check
    ''' fails.
    ''' </summary>
    Sub RunAsViewer()

        'Usually called when no license key is found.
        'Program executes with Viewer option and all editing option is disabled.
        PictureBoxWizard.Visible = False
        PictureBoxLibrarian.Visible = False
        PictureBoxCalculator.Visible = False
        PictureBoxLeadFree.Visible = False
        PictureBoxLeadFreeIPC.Visible = True
        ' The viewer badge appears only when Viewer is already True; nothing here sets or clears
        ' Viewer.
        If Viewer = True Then PictureBoxIPCViewer.Visible = True
        PictureBoxEvalVersion.Visible = False
        PictureBoxWizardOn.Visible = False
        PictureBoxLibrarianOn.Visible = False
        PictureBoxCalculatorOn.Visible = False
        ToolBarButtonEditPLB.Enabled = False
        ToolBarButtonUserProfile.Enabled = False
        ToolBarButtonViaCalc.Enabled = False
        ToolBarButtonPTHCalc.Enabled = False
        LabelTimed.Visible = False
        LabelUserName.Visible = False
        LabelLicenseType.Visible = False
        LabelLicenseDescr.Visible = False

        OptionCalculator = False
        OptionLibrarian = False
        OptionWizard = False

        EvalVersion = False

        AcademicVersion = False
        BetaVersion = False
        ZENVEREXVersion = False
        TimedVersion = False
        RegisteredVersion = False

        AllegroLicense = True
        BoardStationLicense = True
        CadstarLicense = True
        ExpeditionLicense = True
        OrcadLicense = False
        PADSLicense = True
        PadsAsciiLicense = True
        PantheonLicense = True
        PCadLicense = True
        ProtelLicense = False
        PulsonixLicense = False

    End Sub

    ''' <summary>
    ''' Callers pass 'lastUsed;expiration' as plain dates. The random number from 0 to 127999
    ''' appended as a third field makes the stored plaintext vary between calls, and
    ''' CheckTimedStatus reads only the first two fields, so the padding is ignored there. A failed
    ''' write is reported only through FatalError, not by throwing.
    ''' </summary>
    Sub UpdateTimedUse(ByVal strEncrypted As String)

        Dim DummyVar As Long
        Dim strDummyPadding As String

        WshShell = CreateObject("WScript.Shell")
        Randomize()
        DummyVar = CLng(Int(128000 * Rnd()).ToString("0"))
        strDummyPadding = CStr(DummyVar)
        strEncrypted = strEncrypted & ";" & strDummyPadding
        strEncrypted = EncryptString(strEncrypted, RegistryKey)

        Try
            WshShell.RegWrite(RegKey & strRegInfo, strEncrypted, "REG_SZ")
            FatalError = False
        Catch excep As Exception
            FatalError = True
        End Try

    End Sub

    Sub CheckTimedStatus()

        'Calculates days left on timed license based on last usage date

        Dim registryValue As String
        Dim TimedValues() As String
        Dim strErrorMsg As String
        Dim LastUsedDate As Date
        Dim ElapsedDays As Integer
        Dim ExpirationDate As Date

        WshShell = CreateObject("WScript.Shell")
        strErrorMsg = "Error reading license registration status." & vbCrLf
        ' strErrorMsg is overwritten before each check so the single Catch reports the latest
        ' reason; any exception, including a missing value or a bad date, ends in viewer mode.
        Try
            registryValue = WshShell.Regread(RegKey & strRegInfo)
            registryValue = DecryptString(registryValue, RegistryKey)
            TimedValues = registryValue.Split(";")
            ' INITIALIZE in the first field marks first run: today's date and today plus TimedDays
            ' are written back, and the full TimedDays count is shown without further checks.
            If TimedValues(0) = "INITIALIZE" Then
                strErrorMsg = "Failed to initialize evaluation license." & vbCrLf
                strLastUsedDate = Now.ToShortDateString
                strExpirationDate = Now.AddDays(TimedDays).ToShortDateString
                UpdateTimedUse(strLastUsedDate & ";" & strExpirationDate)
                LabelTimed.Text = CStr(TimedDays) & " days left on timed license."
                Exit Sub
            End If
            If TimedValues(0) = "EXPIRED" Then
                strErrorMsg = "Evaluation license has expired" & vbCrLf
                Throw New System.ArgumentOutOfRangeException
            End If
            ' The first field is wrapped in # and converted with CDate; a malformed or missing
            ' field throws here and lands in the Catch.
            LastUsedDate = CDate("#" & TimedValues(0) & "#")
            ElapsedDays = DateDiff(DateInterval.Day, LastUsedDate, Now)
            ' A last-used date later than the current clock gives a negative count and is treated
            ' as a registration error.
            If ElapsedDays < 0 Then
                strErrorMsg = "System registration error." & vbCrLf
                Throw New System.ArgumentOutOfRangeException
            End If
            strExpirationDate = TimedValues(1)
            ExpirationDate = CDate("#" & strExpirationDate & "#")
            ' The +1 counts the expiration day itself: an expiration exactly 3 whole days after
            ' Now gives DateDiff 3 and shows 4 days left.
            TimedDaysLeft = (DateDiff(DateInterval.Day, Now, ExpirationDate) + 1)
            If TimedDaysLeft < 0 Then
                strErrorMsg = "Evaluation license has expired" & vbCrLf
                Throw New System.ArgumentOutOfRangeException
            End If
            FatalError = False
            LabelTimed.Text = CStr(TimedDaysLeft) & " days left on timed license."
        Catch excep As Exception
            FatalError = True
            MsgBox(strErrorMsg & "Program will run in LP Viewer mode.", MsgBoxStyle.Information, Nothing)
            Me.RunAsViewer()
        End Try
        Exit Sub

    End Sub

    Sub RegisterUser()

        Dim RegistrationStatus As Boolean
        Dim MsgBoxResult As MsgBoxResult
        Dim DecryptStatus As Integer

        RegistrationStatus = False
        Try

            WshShell = CreateObject("WScript.Shell") 'Instaniate the Windows Registry Editor

            ' The dialog repeats until registration succeeds; answering No to the abort prompt or
            ' choosing Retry on a mismatch returns here.
            While RegistrationStatus = False

                'Invoke the Registration Form
                REGDLG.ShowDialog()

                ' An empty serial means the dialog closed without one; answering No redisplays the
                ' dialog.
                If strSerialNumber = "" Then
                    MsgBoxResult = MsgBox("Abort registration?", MsgBoxStyle.YesNo, Nothing)
                    If MsgBoxResult = MsgBoxResult.Yes Then
                        Throw New System.ArgumentOutOfRangeException
                    End If
                Else

                    'Define the unique program object name to be added to the windows registry
                    Call CreateKey()

                    'Registration FAILURE cases
                    'Program will run as a Viewer only
                    If LicenseKey = "" Then
                        Throw New System.ArgumentOutOfRangeException
                    End If

                    'Decrypt license key file and evaluate file contents
                    DecryptStatus = DecryptLicenseFile()

                    'License file is corrupted or has been tampered with
                    If DecryptStatus = 1 Then
                        Throw New System.ArgumentOutOfRangeException
                    ElseIf DecryptStatus = 2 Then
                        'Registration completed but registration information does not match license information
                        MsgBoxResult = MsgBox("The registration information you entered does not match your license" & vbCrLf & _
                        "Click 'Retry' to try again or 'Cancel' to abort registration", MsgBoxStyle.RetryCancel, Nothing)
                        If MsgBoxResult = MsgBoxResult.Cancel Then
                            Throw New System.ArgumentOutOfRangeException
                        End If
                    Else

                        ' These four values are written only on success; the last stores the
                        ' program version date.
                        WshShell.RegWrite(RegKey & strRegSerial, strSerialNumber, "REG_SZ")
                        WshShell.RegWrite(RegKey & strRegName, strUserName, "REG_SZ")
                        WshShell.RegWrite(RegKey & strRegCompany, strCompanyName, "REG_SZ")
                        WshShell.RegWrite(RegKey & strRegChk4Updt, ProgramVersionDate.ToShortDateString, "REG_SZ")

                        'All TRUE registration cases
                        RegistrationStatus = True

                    End If

                End If

            End While

            ' Reached only after a successful registration ends the loop; every throw above, and
            ' any registry or dialog failure, sets AbortRegistration to True instead.
            AbortRegistration = False

        Catch excep As Exception
            AbortRegistration = True
        End Try

    End Sub

End Class
