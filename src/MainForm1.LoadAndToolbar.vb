' Sets up the main MDI window when the program starts and routes toolbar clicks to child windows,
' dialogs, help and the web link. Load builds path globals from the working directory and starts
' in viewer mode. When still not a viewer, it picks a registry key suffix from the folder name,
' finds a license file and reads the user, company and serial values. RegisterUser, CreateKey and
' DecryptLicenseFile then decide RegisteredVersion, which leads to either SetLicenseOptions or
' RunAsViewer. It then fills the row letter table, merges user and default process strings and
' loads the default .dat file. The shared flags FatalError and EnablePanelOff are set in Load and
' read by Closing, SizeChanged and the toolbar handler.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports ELMEDEX.ModuleMessages
Imports ELMEDEX.ModuleRegistration
Imports ELMEDEX.ModulePublic
Imports ELMEDEX.MathFunctions
Imports ELMEDEX.LibraryFiles
Imports ELMEDEX.PASPanelize
Imports ELMEDEX.StringFunctions
Imports ELMEDEX.Calculators
Imports ELMEDEX.AttachedFiles
Imports ELMEDEX.WebPublish
Imports ELMEDEX.ZENVEREXWebCast
Imports ELMEDEX.Wizards
Imports ELMEDEX.WizFunctions
Imports ELMEDEX.Wizards.SolderPasteWizard
Imports ELMEDEX.ModuleParConvert
Imports System.Security.Cryptography
Imports System.IO
Imports System.text

Partial Public Class MainForm1
    Inherits System.Windows.Forms.Form

#Region " Menu Dialogs"
    ''' <summary>
    ''' These dialog references are declared WithEvents, so handlers in this class can bind to the
    ''' instances they hold with Handles clauses.
    ''' </summary>
    Dim WithEvents MLFDLG As MELF
        Dim WithEvents MLDDLG As MLD
        Dim WithEvents OSCDLG As OSC
        Dim WithEvents QFPDLG As QFP
        Dim WithEvents QFNDLG As QFN
        Dim WithEvents SODLG As SO
        Dim WithEvents SONDLG As SON
        Dim WithEvents SOT23DLG As SOT23
        Dim WithEvents SOT223DLG As SOT223
        Dim WithEvents TODLG As _TO
        Dim WithEvents VIADLG As ViaCalc   'vias
        Dim WithEvents PTHPadDLG As PTH_PAD         'pthpads
        Dim WithEvents SELDLG As SelType

    ''' <summary>
    ''' GetCurrentDirectory returns the process working directory, not the executable folder, so
    ''' every path built here follows whatever folder the program was started in.
    ''' </summary>
    Private Sub MainForm1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "PrivaRio IPC-735x LP " & Version & Build & Variation
        DfltDatFileHeader = strDatFileHeader & Version & Build

        'set program directory
        ProgramPath = System.IO.Directory.GetCurrentDirectory()

        DATPath = ProgramPath
        DfltDatPath = ProgramPath
        ' DefaultDatFile is stored as a key=value line, with the "DfltDat=" prefix followed by the
        ' full default .dat path.
        DefaultDatFile = "DfltDat=" & System.IO.Path.Combine(DfltDatPath, DfltDatName)

        ' The Plugins folder is created when it is missing, so the part.p and decal.d paths built
        ' below always point into an existing directory.
        WizPluginPath = ProgramPath & "\Plugins"     'Plugins source directory
        If Not System.IO.Directory.Exists(WizPluginPath) Then
            MkDir(WizPluginPath)
        End If
        WizPFileName = System.IO.Path.Combine(WizPluginPath, "part.p")
        WizDfileName = System.IO.Path.Combine(WizPluginPath, "decal.d")

        ' Path.Combine rebases ELMEDEX_Help onto the program folder; if ELMEDEX_Help already held
        ' a rooted path, Combine returns it unchanged.
        ELMEDEX_Help = System.IO.Path.Combine(ProgramPath, ELMEDEX_Help)
        LicenseFile = System.IO.Path.Combine(ProgramPath, "license.dat")

        'start up as viewer
        RunAsViewer()

        'show form
        Me.Show()

        ' This branch runs only when RunAsViewer left Viewer false; otherwise only the Eval folder
        ' check below runs.
        If Not Viewer Then
            'set machine id
            GetMachineID()

            'check for Edu version
            If ProgramPath.EndsWith("Edu") Then RegKey &= " Edu\" : AcademicVersion = True
            ' EndsWith here is case-sensitive, so a folder named "...edu" does not match. In every
            ' case RegKey ends with a backslash, so the value names appended in the registry reads
            ' form a full value path.
            If ProgramPath.EndsWith("Beta") Then RegKey &= " Beta\" : BetaVersion = True
            If Not ProgramPath.EndsWith("Beta") And Not ProgramPath.EndsWith("Edu") Then RegKey &= "\"

            'find license file
            If Not System.IO.File.Exists(LicenseFile) Then
                ' The fallback takes the first file in the program folder whose name ends with
                ' ").dat", in whatever order GetFiles returns them. If none matches, LicenseFile
                ' keeps the license.dat path and the File.Exists check below fails.
                Dim FileEntries As String() = System.IO.Directory.GetFiles(ProgramPath)
                Dim FileName As String
                For Each FileName In FileEntries
                    If FileName.EndsWith(").dat") Then LicenseFile = FileName : Exit For
                Next
            End If

            If File.Exists(LicenseFile) Then
                RegisteredVersion = True
                WshShell = CreateObject("WScript.Shell")
                ' FatalError stays true until the end of Load clears it, so a close during this
                ' stretch skips the help cleanup in MainForm1_Closing.
                FatalError = True 'set in case registry values are not found
                strSerialNumber = ""

                ' RegRead throws when a value is absent. The Catch leaves strSerialNumber as the
                ' "" set above, so any read failure sends the code into RegisterUser.
                Try 'try reading registry license info
                    strUserName = WshShell.RegRead(RegKey & "Name")
                    strCompanyName = WshShell.RegRead(RegKey & "Company")
                    strSerialNumber = WshShell.RegRead(RegKey & "Serial")
                    strUserName = strUserName.Trim()
                    strCompanyName = strCompanyName.Trim
                    strSerialNumber = strSerialNumber.Trim()

                Catch ex As Exception
                    '"Error reading license registry information."
                End Try

                ' Any serial whose trimmed length is not exactly 19 characters, empty included,
                ' triggers registration. RegisteredVersion then follows AbortRegistration.
                If strSerialNumber = "" Or Not strSerialNumber.Length = 19 Then
                    RegisterUser()
                    If Not AbortRegistration Then RegisteredVersion = True Else RegisteredVersion = False
                Else
                    ' CreateKey is expected to leave LicenseKey filled; an empty key means
                    ' unregistered without any prompt.
                    CreateKey()
                    If LicenseKey = "" Then
                        RegisteredVersion = False
                    Else
                        ' DecryptLicenseFile returns 1 for unregistered with no message and 2 when
                        ' the user details do not match, which prompts the user. Any other value
                        ' counts as registered.
                        Dim LicResult As Integer = DecryptLicenseFile()
                        If LicResult = 1 Then
                            RegisteredVersion = False
                        ElseIf LicResult = 2 Then
                            Dim Result As MsgBoxResult = MsgBox("The registered user information does not match your license" & vbCrLf & "Would you like to modify your user information?", MsgBoxStyle.YesNo)
                            If Result = MsgBoxResult.Yes Then
                                RegisterUser()
                                If Not AbortRegistration Then RegisteredVersion = True Else RegisteredVersion = False
                            Else
                                RegisteredVersion = False
                                MsgBox("Program will run in LP Viewer mode.", MsgBoxStyle.Information)
                            End If
                        Else
                            RegisteredVersion = True
                        End If
                    End If
                End If
            Else 'no license

                RegisteredVersion = False
            End If

            ' Registered users get their license options applied; everyone else drops back to
            ' viewer mode through RunAsViewer.
            If RegisteredVersion Then
                SetLicenseOptions()
            Else
                'unregistered version
                RunAsViewer()
            End If

        Else
            'check for eval version
            If ProgramPath.EndsWith("Eval") Then EvalVersion = True : Viewer = False : Me.PictureBoxIPCViewer.Visible = False : PictureBoxViewerOn.Visible = False : PictureBoxWizard.Visible = True : PictureBoxEvalVersion.Visible = True : LabelLicenseType.Text = "Evaluation License" : LabelLicenseType.Visible = True : LabelLicenseDescr.Text = "for product evaluation purposes ONLY." : LabelLicenseDescr.Visible = True
        End If

        'create rows
        RowNumber(0) = ""
        ' Index 0 is empty and indexes 1 to 20 map to row letters. The letters I, O, Q, S, X and Z
        ' are skipped, so row 9 is "J" and row 20 is "Y".
        RowNumber(1) = "A"
        RowNumber(2) = "B"
        RowNumber(3) = "C"
        RowNumber(4) = "D"
        RowNumber(5) = "E"
        RowNumber(6) = "F"
        RowNumber(7) = "G"
        RowNumber(8) = "H"
        RowNumber(9) = "J"
        RowNumber(10) = "K"
        RowNumber(11) = "L"
        RowNumber(12) = "M"
        RowNumber(13) = "N"
        RowNumber(14) = "P"
        RowNumber(15) = "R"
        RowNumber(16) = "T"
        RowNumber(17) = "U"
        RowNumber(18) = "V"
        RowNumber(19) = "W"
        RowNumber(20) = "Y"

        ' CombineProcessStrings runs after SetStdDefaults and before GetDefaultDat, so the
        ' combined strings reflect the usr and dflt values present at this point.
        SetStdDefaults()
        CombineProcessStrings()
        GetDefaultDat()
        CheckForUpdate()

        EnablePanelOff = True 'to be disabled immediately after first run of AxisFormsizechanged a
        'othewise next time the window is resized by the user the userControl will be disposed
        FatalError = False 'clear fatal error (used if registry info was not read)

    End Sub

    ''' <summary>
    ''' Each str entry is rebuilt as the user text, a semicolon, then the default text. For example,
    ''' an empty usrLCC with dfltLCC "X" gives ";X". Because values are assigned rather than
    ''' appended, calling this again after user codes change does not pile up duplicates.
    ''' </summary>
    Public Sub CombineProcessStrings()
        'fill out multiprocess variables
        'fill out contents of attribute strings for primary process with
        'user generated process code followed by default process code
        strBGA(1) = usrBGA(1) & ";" & dfltBGA60
        ' The indexed arrays are filled from index 1 upward; index 0 is not touched here.
        strBGA(2) = usrBGA(2) & ";" & dfltBGA40
        strBGA(3) = usrBGA(3) & ";" & dfltBGA30
        strBGA(4) = usrBGA(4) & ";" & dfltBGA20
        strBGA(5) = usrBGA(5) & ";" & dfltBGA0
        strCAE(1) = usrCAE(1) & ";" & dfltCAE1
        strCAE(2) = usrCAE(2) & ";" & dfltCAE10
        strCHP(1) = usrCHP(1) & ";" & dfltCHP1
        strCHP(2) = usrCHP(2) & ";" & dfltCHP2
        strCHPA(1) = usrCHPA(1) & ";" & dfltCHPA1
        strCHPA(2) = usrCHPA(2) & ";" & dfltCHPA2
        strLCC = usrLCC & ";" & dfltLCC
        strMLF = usrMLF & ";" & dfltMLF
        strMLD = usrMLD & ";" & dfltMLD
        strOSC(1) = usrOSC(1) & ";" & dfltOSCCV
        strOSC(2) = usrOSC(2) & ";" & dfltOSC2V
        strOSC(3) = usrOSC(3) & ";" & dfltOSCJ
        strOSC(4) = usrOSC(4) & ";" & dfltOSCL
        strPLC = usrPLC & ";" & dfltPLC
        strQFN(1) = usrQFN(1) & ";" & dfltQFN1
        strQFN(2) = usrQFN(2) & ";" & dfltQFN2
        strQFPGW(1) = usrQFPGW(1) & ";" & dfltQFPGW100
        strQFPGW(2) = usrQFPGW(2) & ";" & dfltQFPGW62
        strQFPGW(3) = usrQFPGW(3) & ";" & dfltQFPMGW100
        strQFPGW(4) = usrQFPGW(4) & ";" & dfltQFPMGW62
        strSOGW(1) = usrSOGW(1) & ";" & dfltSOGW100
        strSOGW(2) = usrSOGW(2) & ";" & dfltSOGW62
        strSOGW(3) = usrSOGW(3) & ";" & dfltSOMGW100
        strSOGW(4) = usrSOGW(4) & ";" & dfltSOMGW62
        strSOJ = usrSOJ & ";" & dfltSOJ
        strSON(1) = usrSON(1) & ";" & dfltSON1
        strSON(2) = usrSON(2) & ";" & dfltSON2
        strSOTGW(1) = usrSOTGW(1) & ";" & dfltSOTGW100
        strSOTGW(2) = usrSOTGW(2) & ";" & dfltSOTGW62
        strSOTGW(3) = usrSOTGW(3) & ";" & dfltSOTMGW100
        strSOTGW(4) = usrSOTGW(4) & ";" & dfltSOTMGW62
        strTO = usrTO & ";" & dfltTO

    End Sub

    ''' <summary>
    ''' When FatalError is set, closing does nothing extra.
    ''' </summary>
    Private Sub MainForm1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If FatalError Then
        Else
            'close help file
            Dim HelpProc As New Process
            HelpProc.StartInfo.FileName = System.IO.Path.Combine(ProgramPath, "ELMEDEX_V4.cnt")
            ' Any exception from Kill is swallowed, so the help step never stops the form from
            ' closing.
            Try
                HelpProc.Kill()
            Catch ex As Exception
                'Help not found/running
            End Try
        End If

    End Sub

    ''' <summary>
    ''' PanelStart is disposed once, on the first size change after Load sets EnablePanelOff; the
    ''' flag then stays false, so later resizes skip this.
    ''' </summary>
    Private Sub MainForm1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        'disables startup panel during run mode and when resizing the window
        If EnablePanelOff Then
            PanelStart.Dispose()
            EnablePanelOff = False
        End If
    End Sub

    ''' <summary>
    ''' A click is matched to its button index from 0 to 12. Timed licenses are checked before any
    ''' action. Each window-opening case scans MdiChildren, so it activates an existing instance
    ''' instead of opening a second one.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        'Determine which button on the toolbar was clicked
        If TimedVersion Then
            'makes sure that after the first run the Now date is still less than the
            'expiration date
            CheckTimedStatus()
            ' When CheckTimedStatus leaves FatalError set, the usage record becomes "EXPIRED" and
            ' the click is ignored. Otherwise today's short date, a semicolon and
            ' strExpirationDate are recorded.
            If FatalError Then
                UpdateTimedUse("EXPIRED")
                Exit Sub
            Else
                UpdateTimedUse(Now.ToShortDateString & ";" & strExpirationDate)
            End If
        End If

        If PanelStart.Visible Then
            '"bug approved" feature. Keeps user from using the pinned in start panel to resize themselves since there is no workaround at the moment
            WindowState = FormWindowState.Maximized
        End If

        ' MdiChildren returns an array, so this enumerator walks a snapshot of the child forms as
        ' they are at the time of the click.
        Dim MdiChildEnumerator As System.Collections.IEnumerator
        Dim Exists As Boolean
        'set mdiChildEnumeratorr equal to the collection of MDI children form objects
        MdiChildEnumerator = Me.MdiChildren.GetEnumerator
        ' Exists is a local reset on every click, so each case starts its own search from false.
        Exists = False

        'constant to return the type of button that's been clicked
        Select Case ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                Call Me.LayoutMdi(MdiLayout.Cascade)
                'View menu
            Case 1  'not implemented


            Case 2
                ' When the open calculator was launched from the Search window and is still an MDI
                ' child, it is brought forward and nothing else happens.
                If frmCallingCalculator Is childformSearch Then
                    While MdiChildEnumerator.MoveNext
                        If MdiChildEnumerator.Current Is frmOpenCalculator Then
                            frmOpenCalculator.Activate()
                            Exit Sub
                        End If
                    End While
                End If

                ' A fresh enumerator is needed because the calculator scan above may already have
                ' run the first one to its end.
                MdiChildEnumerator = Me.MdiChildren.GetEnumerator
                While MdiChildEnumerator.MoveNext
                    If MdiChildEnumerator.Current Is childformSearch Then
                        Exists = True
                        Exit While
                    End If
                End While

                ' A new Search window is created only when the stored reference is not among the
                ' current children, for example after the user closed it.
                If Not Exists Then
                    childformSearch = New Search
                    'Set plot.MdiParent to this instance of Form1
                    childformSearch.MdiParent = Me
                    childformSearch.Show()
                Else
                    childformSearch.Activate()
                End If

            Case 3
                'Edit PLB
                If frmCallingCalculator Is childformEditPLB Then
                    While MdiChildEnumerator.MoveNext
                        If MdiChildEnumerator.Current Is frmOpenCalculator Then
                            frmOpenCalculator.Activate()
                            Exit Sub
                        End If
                    End While
                End If

                MdiChildEnumerator = Me.MdiChildren.GetEnumerator
                While MdiChildEnumerator.MoveNext
                    If MdiChildEnumerator.Current Is childformEditPLB Then
                        Exists = True
                        Exit While
                    End If
                End While

                If Not Exists Then
                    childformEditPLB = New EditPLB
                    'Set plot.MdiParent to this instance of Form1
                    childformEditPLB.MdiParent = Me
                    childformEditPLB.Show()
                Else
                    childformEditPLB.Activate()
                End If


            ' CheckFileExists is turned off so the user can type the name of a profile that does
            ' not exist yet. Each early Exit Sub turns it back on first.
            Case 4
                'display Active Default dat selection
                OpenFileDialog1.FileName = System.IO.Path.Combine(DATPath, DatFile)
                OpenFileDialog1.Filter = "ZENVEREX User Profile (*.dat)|*.dat|All Files|*.*"
                OpenFileDialog1.CheckFileExists = False
                If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                    OpenFileDialog1.CheckFileExists = True
                    Exit Sub
                Else
                    If OpenFileDialog1.FileName = "" Then
                        OpenFileDialog1.CheckFileExists = True
                        Exit Sub
                    ElseIf Not System.IO.File.Exists(OpenFileDialog1.FileName) Then
                        Dim msg As String = Messages.MessageYN("File does not exist:" & vbCrLf & _
                                                               OpenFileDialog1.FileName & vbCrLf & _
                                                               "Create new file?")
                        If msg = "Y" Then
                            DatFile = OpenFileDialog1.FileName
                            Dim h As Integer = DatFile.LastIndexOf(IO.Path.DirectorySeparatorChar)
                            DatFile = DatFile.Remove(0, h + 1)
                            DATPath = OpenFileDialog1.FileName
                            DATPath = DATPath.Replace(DatFile, "")
                            ' WriteDat runs only after DatFile and DATPath point at the new name,
                            ' so the new file is written there.
                            WriteDat()
                        Else
                            OpenFileDialog1.CheckFileExists = True
                            Exit Sub
                        End If
                    Else
                        ' The current file name and header are kept so that declining the
                        ' compatibility prompt restores them unchanged.
                        Dim keepDatFile As String = DatFile
                        Dim keepDatFileHeader As String = DatFileHeader
                        DatFile = OpenFileDialog1.FileName
                        ' Only the header line is read here, and the stream is closed before
                        ' ReadDat opens the file again.
                        Dim fstreamRead As New FileStream(DatFile, FileMode.Open)
                        Dim sRead As New StreamReader(fstreamRead)

                        'save default dat file header
                        Dim dHead As String
                        dHead = sRead.ReadLine
                        If dHead Is Nothing Then dHead = "" ' an empty file has no first line
                        DatFileHeader = dHead 'save dat file header for file updates

                        sRead.Close()
                        fstreamRead.Close()

                        ' What remains should be a number, for example "4.2", which gives 4.2.
                        ' Val reads it with a period as the decimal separator; text that is no number gives 0.
                        dHead = dHead.Replace(strDatFileHeader & "Version ", "")
                        Dim fDatVersion As Double = Val(dHead)
                        ' A header that is not a number gives 0, so an empty or foreign file
                        ' always prompts whenever DatCompatibility is above 0.
                        If fDatVersion < DatCompatibility Then
                            Dim msg As String = Messages.MessageYN("Selected user .dat file: " & vbCrLf & _
                                                                   DatFile & vbCrLf & _
                                                                   "may not be compatable with the current software...continue?")
                            If msg <> "Y" Then
                                DatFile = keepDatFile
                                DatFileHeader = keepDatFileHeader
                                OpenFileDialog1.CheckFileExists = True
                                Exit Sub
                            End If
                        End If 'check dat file compatability

                        ' The path split is the same as in the create branch, and ReadDat then
                        ' loads from the new DatFile and DATPath.
                        Dim h As Integer = DatFile.LastIndexOf(IO.Path.DirectorySeparatorChar)
                        DatFile = DatFile.Remove(0, h + 1)
                        DATPath = OpenFileDialog1.FileName
                        DATPath = DATPath.Replace(DatFile, "")
                        ReadDat()
                    End If

                    ' This question follows both the create and the load paths. Answering Y calls
                    ' WriteNewUser and leaves the Select.
                    Dim msg1 As String = Messages.MessageYN("Make " & OpenFileDialog1.FileName & vbCrLf & _
                                                           "the new default?")
                    If msg1 = "Y" Then
                        WriteNewUser()
                        Exit Select
                    End If
                End If
                OpenFileDialog1.CheckFileExists = True
            Case 5
                'select process


            Case 6
                'calculators
                'check for calculators called from open pkgs

                If frmCallingCalculator Is childformSelType Then
                    ' A calculator opened from the type selector is activated and nothing else
                    ' happens; otherwise the single SelType window is reused or created.
                    While MdiChildEnumerator.MoveNext
                        If MdiChildEnumerator.Current Is frmOpenCalculator Then
                            frmOpenCalculator.Activate()
                            Exit Sub
                        End If
                    End While
                End If

                MdiChildEnumerator = Me.MdiChildren.GetEnumerator
                While MdiChildEnumerator.MoveNext
                    If MdiChildEnumerator.Current Is childformSelType Then
                        Exists = True
                        Exit While
                    End If
                End While

                If Not Exists Then
                    ' UseCalculator is cleared only when a new SelType window is created, not when
                    ' an existing one is activated.
                    UseCalculator = ""
                    childformSelType = New SelType
                    'Set plot.MdiParent to this instance of MainForm
                    childformSelType.MdiParent = Me
                    childformSelType.Show()
                Else
                    childformSelType.Activate()
                End If
            Case 7
                ' The PTH pad calculator has no calling-form check; it is simply kept to one
                ' instance.
                While MdiChildEnumerator.MoveNext
                    If MdiChildEnumerator.Current Is childformPTHCalc Then
                        Exists = True
                        Exit While
                    End If
                End While

                If Not Exists Then
                    childformPTHCalc = New PTH_PAD
                    'Set plot.MdiParent to this instance of MainForm
                    childformPTHCalc.MdiParent = Me
                    childformPTHCalc.Show()
                Else
                    childformPTHCalc.Activate()
                End If

            Case 8
                ' The via calculator uses the same single-instance pattern as case 7.
                While MdiChildEnumerator.MoveNext
                    If MdiChildEnumerator.Current Is childformViaCalc Then
                        Exists = True
                        Exit While
                    End If
                End While

                If Not Exists Then
                    childformViaCalc = New ViaCalc
                    'set plot.mdiParent to this instance of Form1
                    childformViaCalc.MdiParent = Me
                    childformViaCalc.Show()
                Else
                    childformViaCalc.Activate()
                End If

            Case 9
                'File sub menu
                'reads the .dat file submenu

            Case 10
                'abt
                If RegisteredVersion Then
                    ' tmp keeps the value from before the dialog, so WriteDat runs only when the
                    ' About dialog actually changed DfltAutoChk.
                    Dim tmp As String = DfltAutoChk
                    ABTDLG.ShowDialog()
                    If tmp <> DfltAutoChk Then
                        tmp = DfltAutoChk
                        WriteDat()
                    End If
                Else
                    'registered users can set autocreate using the ABTDLG box
                    MsgBox("Unregistered version", MsgBoxStyle.Information)
                End If
            Case 11
                'open PrivaRio webcast
                dataLink = ZENVEREXWebcast 'sets the path to the webcast html
                WebLink()

            Case 12
                'launch program help
                Dim HelpProc As New Process
                ' The .hlp file is started through its file association. A missing file or missing
                ' handler raises an exception, which shows the message instead.
                HelpProc.StartInfo.FileName = System.IO.Path.Combine(ProgramPath, "ELMEDEX_V4.hlp")
                Try
                    HelpProc.Start()
                Catch ex As Exception
                    MsgBox("Help not found.", MsgBoxStyle.Exclamation)
                End Try
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' strComputerName and strMACAddress are cleared, then WMI fills strProcID and strDriveSN.
    ''' Those two are not cleared first, so they keep their earlier values if a query fails.
    ''' </summary>
    Sub GetMachineID()

        'retrieves the cpu id
        'However, CPU ID is physical hardware information and can be
        'changed without changing the MB.  Also, if the BIOS does not
        'support it, it will be the same for every PC using the same
        'type/brand of CPU.  Therefore this is not a good option to tie
        'the software to.  However, MAC address is always unique and
        'physical.  Unless the NIC card is changed, it will never change
        strComputerName = ""
        strMACAddress = ""
        Try
            Dim driveManagementClass As New _
            System.Management.ManagementClass("Win32_Processor")
            Dim driveManagementCollection As Management.ManagementObjectCollection = driveManagementClass.GetInstances()
            Dim driveManagementInstance As _
                System.Management.ManagementObject
            ' When several processors are reported, each instance overwrites strProcID, so the
            ' last one wins.
            For Each driveManagementInstance In driveManagementCollection

                strProcID = driveManagementInstance.Item("ProcessorID").ToString.Trim
            Next
            'use win_physical media to find the Hd Serial NUmber
            driveManagementClass = New System.Management.ManagementClass("Win32_PhysicalMedia")
            driveManagementCollection = driveManagementClass.GetInstances()
            For Each driveManagementInstance In driveManagementCollection
                ' Null serial numbers are skipped because calling ToString on Nothing would throw.
                ' That exception would land in the Catch below and stop the loop, so strDriveSN
                ' ends up as the last non-null serial.
                If Not driveManagementInstance.Item("SerialNumber") Is Nothing Then
                    strDriveSN = driveManagementInstance.Item("SerialNumber").ToString.Trim
                End If
            Next

        Catch ex As Exception
        End Try

    End Sub

#End Region


End Class
