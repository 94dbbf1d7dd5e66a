' Connects the MDI main form to the events raised by its package calculator child forms and their
' preference dialogs, and holds the shared routines those handlers call. Each calculator asks the
' main form to show its preference dialog, the shared wizard, the shared lead-style dialog or a
' web link. Each preference dialog's save event is answered by writing the preference file with
' WriteDat. When a calculator fails to parse stored preferences, it is closed and ParseMessage
' restores a usable preference file. OpenCalculator closes any open calculator, opens the one
' named by UseCalculator and tracks it in frmOpenCalculator, which each calculator's Closed
' handler clears again.
Imports System.IO

Partial Public Class MainForm1
    Inherits System.Windows.Forms.Form

#Region " Project Variables "
#End Region

#Region " Calculator Form Variables "
#End Region

#Region " Dialog Form Variables "
  ''' <summary>
  ''' Declared WithEvents so the Handles clauses below bind to these dialogs' save events; assigning
  ''' a new instance to a field moves the binding to that instance.
  ''' </summary>
  Private WithEvents LCCPDLG As LCCPref, MLFPDLG As MLFPref, MLDPDLG As MldPref, OSCPDLG As OSCPref
  Private WithEvents PLCPDLG As PLCPref, QFNPDLG As QFNPref, QFPPDLG As QFPPref
  Private WithEvents SOICPDLG As SOICPref, SOJPDLG As SOJPref, SOTPDLG As SOTPref, TOPDLG As TOPref
  ''' <summary>
  ''' LDSDLG is one lead-style dialog shared by the QFP, SO, SOT23 and SOT223 calculators.
  ''' </summary>
  Private WithEvents SONPDLG As SONPref, LDSDLG As LeadStyle
#End Region

#Region " CHPA Event Handlers "

  ''' <summary>
  ''' Closes the calculator before recovering; every calculator's parse failure in this file is
  ''' handled by the same close-then-ParseMessage pair.
  ''' </summary>
  Private Sub CHPAPrefParseFail() Handles childformCHPA.CHPAParseFail
    childformCHPA.Close()
    ParseMessage()
  End Sub

  ''' <summary>
  ''' A change of the naming option is persisted at once with WriteDat, just like a preference save.
  ''' </summary>
  Private Sub CHPAChangeNameOption() Handles childformCHPA.CHPAChangeNameOption
    WriteDat()
  End Sub

  Private Sub CHPAPrefSave() Handles CHPAPDLG.CHPAPrefSave
    WriteDat()
  End Sub
#End Region

#Region " MELF/ MLF Event Handlers "

  ''' <summary>
  ''' The preference dialog is modal, so the calculator waits until it closes; its save event is
  ''' answered by MLFPrefSave below.
  ''' </summary>
  Private Sub OpenMLFPref() Handles childformMELF.OpenMLFPref
    MLFPDLG.ShowDialog()
  End Sub

  ''' <summary>
  ''' WIZDLG is a single wizard dialog shared by every calculator in this file.
  ''' </summary>
  Private Sub OpenMLFWizard() Handles childformMELF.OpenMLFWizard
    WIZDLG.ShowDialog()
  End Sub

  ''' <summary>
  ''' Opens whatever address dataLink holds at that moment; this handler does not set it.
  ''' </summary>
  Private Sub MLFWeb() Handles childformMELF.MLFWeb
    WebLink()
  End Sub

  Private Sub MLFClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformMELF.Closed
    ' Returns focus to the form recorded as the caller, then drops the open-calculator reference
    ' so no calculator is seen as open; every calculator's Closed handler below repeats these
    ' three steps.
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  ''' <summary>
  ''' Closing here raises the Closed event handled by MLFClose, which clears frmOpenCalculator
  ''' before ParseMessage runs.
  ''' </summary>
  Private Sub MLFPrefParseFail() Handles childformMELF.MLFParseFail
    childformMELF.Close()
    ParseMessage()
  End Sub

  Private Sub MLFPrefSave() Handles MLFPDLG.MLFPrefSave
    WriteDat()
  End Sub
#End Region

#Region " MLD Event Handlers "

  Private Sub OpenMLDPref() Handles childformMLD.OpenMLDPref
    MLDPDLG.ShowDialog()
  End Sub

  Private Sub OpenMLDWizard() Handles childformMLD.OpenMLDWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub MLDWeb() Handles childformMLD.MLDWeb
    WebLink()
  End Sub

  Private Sub MLDClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformMLD.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub MLDPrefParseFail() Handles childformMLD.MLDParseFail
    childformMLD.Close()
    ParseMessage()
  End Sub

  Private Sub MLDPrefSave() Handles MLDPDLG.MLDPrefSave
    WriteDat()
  End Sub
#End Region

#Region " LCC Event Handlers "

  Private Sub OpenLCCPref() Handles childformLCC.OpenLCCPref
    LCCPDLG.ShowDialog()
  End Sub

  Private Sub OpenLCCWizard() Handles childformLCC.OpenLCCWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub LCCWeb() Handles childformLCC.LCCWeb
    WebLink()
  End Sub

  Private Sub LCCClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformLCC.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub LCCPrefParseFail() Handles childformLCC.LCCParseFail
    childformLCC.Close()
    ParseMessage()
  End Sub

  Private Sub LCCPrefSave() Handles LCCPDLG.LCCPrefSave
    WriteDat()
  End Sub
#End Region

#Region " OSC Event Handlers "

  Private Sub OpenOSCPref() Handles childformOSC.OpenOSCPref
    OSCPDLG.ShowDialog()
  End Sub

  Private Sub OpenOSCWizard() Handles childformOSC.OpenOSCWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub OSCWeb() Handles childformOSC.OSCWeb
    WebLink()
  End Sub

  Private Sub OSCClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformOSC.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub OSCPrefParseFail() Handles childformOSC.OSCParseFail
    childformOSC.Close()
    ParseMessage()
  End Sub

  Private Sub OSCPrefSave() Handles OSCPDLG.OSCPrefSave
    WriteDat()
  End Sub
#End Region

#Region " QFN Event Handlers "

  Private Sub OpenQFNPref() Handles childformQFN.OpenQFNPref
    QFNPDLG.ShowDialog()
  End Sub

  Private Sub OpenQFNWizard() Handles childformQFN.OpenQFNWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub QFNWeb() Handles childformQFN.QFNWeb
    WebLink()
  End Sub

  Private Sub QFNClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformQFN.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub QFNPrefParseFail() Handles childformQFN.QFNParseFail
    childformQFN.Close()
    ParseMessage()
  End Sub

  Private Sub QFNPrefSave() Handles QFNPDLG.QFNPrefSave
    WriteDat()
  End Sub
#End Region

#Region " QFP Event Handlers "
  ''' <summary>
  ''' The QFP calculator raises a separate event for the PLCC preference dialog, and each dialog has
  ''' its own save handler below.
  ''' </summary>
  Private Sub OpenPLCPref() Handles childformQFP.OpenPLCPref
    PLCPDLG.ShowDialog()
  End Sub

  Private Sub OpenQFPPref() Handles childformQFP.OpenQFPPref
    QFPPDLG.ShowDialog()
  End Sub

  Private Sub OpenQFPWizard() Handles childformQFP.OpenQFPWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub QFPWeb() Handles childformQFP.QFPWeb
    WebLink()
  End Sub

  Private Sub QFPClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformQFP.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub QFPLeadStyle() Handles childformQFP.OpenQFPLeadStyle
    LDSDLG.ShowDialog()
  End Sub

  Private Sub QFPPrefParseFail() Handles childformQFP.QFPParseFail
    childformQFP.Close()
    ParseMessage()
  End Sub

  Private Sub PLCPrefSave() Handles PLCPDLG.PLCPrefSave
    WriteDat()
  End Sub

  Private Sub QFPPrefSave() Handles QFPPDLG.QFPPrefSave
    WriteDat()
  End Sub
#End Region

#Region " SO Event Handlers "

  Private Sub OpenSOJPref() Handles childformSO.OpenSOJPref
    SOJPDLG.ShowDialog()
  End Sub

  Private Sub OpenSOWizard() Handles childformSO.OpenSOWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub SOWeb() Handles childformSO.SOWeb
    WebLink()
  End Sub

  Private Sub SOClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformSO.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub SOLeadStyle() Handles childformSO.OpenSOLeadStyle
    LDSDLG.ShowDialog()
  End Sub

  Private Sub SOPrefParseFail() Handles childformSO.SOParseFail
    childformSO.Close()
    ParseMessage()
  End Sub

  ''' <summary>
  ''' The SO calculator opens either the SOIC or the SOJ preference dialog, and each is saved by its
  ''' own handler.
  ''' </summary>
  Private Sub OpenSOICPref() Handles childformSO.OpenSOICPref
    SOICPDLG.ShowDialog()
  End Sub

  Private Sub SOICPrefSave() Handles SOICPDLG.SOICPrefSave
    WriteDat()
  End Sub

  Private Sub SOJPrefSave() Handles SOJPDLG.SOJPrefSave
    WriteDat()
  End Sub
#End Region

#Region " SON Event Handlers "

  Private Sub OpenSONPref() Handles childformSON.OpenSONPref
    SONPDLG.ShowDialog()
  End Sub

  Private Sub OpenSONWizard() Handles childformSON.OpenSONWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub SONWeb() Handles childformSON.SONWeb
    WebLink()
  End Sub

  Private Sub SONClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformSON.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub SONPrefParseFail() Handles childformSON.SONParseFail
    childformSON.Close()
    ParseMessage()
  End Sub

  Private Sub SONPrefSave() Handles SONPDLG.SONPrefSave
    WriteDat()
  End Sub
#End Region

#Region " SOT Event Handlers "

  ''' <summary>
  ''' SOT23 and SOT223 share the SOTPDLG dialog, so the one SOTPrefSave handler covers saves from
  ''' both.
  ''' </summary>
  Private Sub OpenSOT23Pref() Handles childformSOT23.OpenSOTPref
    SOTPDLG.ShowDialog()
  End Sub

  Private Sub OpenSOT23Wizard() Handles childformSOT23.OpenSOTWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub OpenSOT223Pref() Handles childformSOT223.OpenSOTPref
    SOTPDLG.ShowDialog()
  End Sub

  Private Sub OpenSOT223Wizard() Handles childformSOT223.OpenSOTWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub SOTWeb() Handles childformSOT23.SOTWeb
    WebLink()
  End Sub

  Private Sub SOT223Web() Handles childformSOT223.SOT223Web
    WebLink()
  End Sub

  Private Sub SOT23Close(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformSOT23.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub SOT223Close(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childformSOT223.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub SOT23LeadStyle() Handles childformSOT23.OpenSOT23LeadStyle
    LDSDLG.ShowDialog()
  End Sub

  Private Sub SOT223LeadStyle() Handles childformSOT223.OpenSOT223LeadStyle
    LDSDLG.ShowDialog()
  End Sub

  Private Sub SOT23PrefParseFail() Handles childformSOT23.SOT23ParseFail
    childformSOT23.Close()
    ParseMessage()
  End Sub

  Private Sub SOT223PrefParseFail() Handles childformSOT223.SOT223ParseFail
    childformSOT223.Close()
    ParseMessage()
  End Sub

  Private Sub SOTPrefSave() Handles SOTPDLG.SOTPrefSave
    WriteDat()
  End Sub
#End Region

#Region " TO Event Handlers "

  Private Sub OpenTOPref() Handles childform_TO.OpenTOPref
    TOPDLG.ShowDialog()
  End Sub

  Private Sub OpenTOWizard() Handles childform_TO.OpenTOWizard
    WIZDLG.ShowDialog()
  End Sub

  Private Sub TOWeb() Handles childform_TO.TOWeb
    WebLink()
  End Sub

  Private Sub TOClose(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles childform_TO.Closed
    frmCallingCalculator.Activate()
    frmOpenCalculator = Nothing
    Me.Refresh()
  End Sub

  Private Sub TOPrefParseFail() Handles childform_TO.TOParseFail
    childform_TO.Close()
    ParseMessage()
  End Sub

  Private Sub TOPrefSave() Handles TOPDLG.TOPrefSave
    WriteDat()
  End Sub
#End Region

#Region " Version Control Event Handlers "

  ''' <summary>
  ''' Re-enables this tool's toolbar button once its window has closed.
  ''' </summary>
  Private Sub PTHCalcClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles childformPTHCalc.Closed
    ToolBarButtonPTHCalc.Enabled = True
  End Sub

  Private Sub ViaCalcClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles childformViaCalc.Closed
    ToolBarButtonViaCalc.Enabled = True
  End Sub
#End Region

#Region " Subs "

  ''' <summary>
  ''' Warns that the preference string in strParseError could not be parsed, then recovers: a
  ''' default-named file in the program folder is renamed aside and rewritten, while any other file
  ''' is abandoned for the program's default file.
  ''' </summary>
  Public Sub ParseMessage()
    Dim strDatName As String
    Dim strNewName As String
    Dim i As Integer
    strDatName = Path.Combine(DATPath, DatFile)
    MsgBox("The program has failed to parse user preference string: " & strParseError _
    & vbCrLf & "in file: " & Path.Combine(DATPath, DatFile) _
    & vbCrLf & "This file may be corrupted or incompatable with the current version of the program." _
    & vbCrLf & "Reloading program defaults", MsgBoxStyle.Exclamation)

    ' Both checks ignore case: the file must lie under ProgramPath and carry the default name for
    ' the rename path to run; otherwise the Else branch points back to the default file and calls
    ' WriteNewUser.
    If DATPath.ToUpper.StartsWith(ProgramPath.ToUpper) And DatFile.ToUpper = DfltDatName.ToUpper Then
      ' The base name is lowercased and stripped of .dat, so Default.DAT becomes default and
      ' backups are named default_0.dat through default_10.dat.
      DatFile = DatFile.ToLower
      DatFile = DatFile.Replace(".dat", "")
      ' Takes the first free suffix from 0 to 10; for example, if default_0.dat and default_1.dat
      ' exist, the file becomes default_2.dat. If all eleven exist, default_0.dat is deleted and
      ' reused.
      For i = 0 To 10
        strNewName = Path.Combine(DATPath, DatFile & "_" & i & ".dat")
        If Not File.Exists(strNewName) Then
          Exit For
        ElseIf i = 10 Then
          strNewName = Path.Combine(DATPath, DatFile & "_0.dat")
          File.Delete(strNewName)
        End If
      Next
      ' After the loop, strNewName names a file that no longer exists: the loop either exits on a
      ' missing file or deletes _0.dat at i = 10.
      Rename(strDatName, strNewName)
      MsgBox("A new 'default.dat' file will be created" & vbCrLf _
      & "The old 'default.dat' file has been renamed to:" & vbCrLf & strNewName, MsgBoxStyle.Information)
      SetStdDefaults()
      ' WriteDat runs after SetStdDefaults, so the new file is written from the state
      ' SetStdDefaults leaves.
      WriteDat()

    Else
      DATPath = ProgramPath
      DatFile = DfltDatName
      WriteNewUser()
    End If
  End Sub

  ''' <summary>
  ''' On Error Resume Next lets every Close run even when a calculator field is Nothing; any error
  ''' in the chosen branch below is skipped the same way.
  ''' </summary>
  Public Sub OpenCalculator()
    On Error Resume Next
    ' Closing an open calculator raises its Closed event, and the handlers in this file clear
    ' frmOpenCalculator, so the new form is assigned only after these closes.
    childformBGA.Close()
    childformCHPA.Close()
    childformOSC.Close()
    childform_TO.Close()
    childformCAE.Close()
    childformChip.Close()
    childformMELF.Close()
    childformMLD.Close()
    childformLCC.Close()
    childformQFN.Close()
    childformQFP.Close()
    childformSO.Close()
    childformSON.Close()
    childformSOT23.Close()
    childformSOT223.Close()
    ' Several codes share a form: CQFP, PLCC and QFP open QFP, and CFP, SOIC, SOD and SOJ open SO.
    ' An unmatched code opens nothing and leaves frmOpenCalculator as the closes left it.
    If UseCalculator = "BGA" Or UseCalculator = "LGA" Then
      childformBGA = New BGA
      childformBGA.MdiParent = Me
      frmOpenCalculator = childformBGA
      childformBGA.Show()
    ElseIf UseCalculator = "CHPA" Then
      childformCHPA = New CHPA
      childformCHPA.MdiParent = Me
      frmOpenCalculator = childformCHPA
      childformCHPA.Show()
    ElseIf UseCalculator = "OSC" Then
      childformOSC = New OSC
      childformOSC.MdiParent = Me
      frmOpenCalculator = childformOSC
      childformOSC.Show()
    ElseIf UseCalculator = "TO" Then
      childform_TO = New _TO
      childform_TO.MdiParent = Me
      frmOpenCalculator = childform_TO
      childform_TO.Show()
    ElseIf UseCalculator = "CAE" Then
      childformCAE = New CAE
      childformCAE.MdiParent = Me
      frmOpenCalculator = childformCAE
      childformCAE.Show()
    ElseIf UseCalculator = "CHP" Then
      childformChip = New Chip
      childformChip.MdiParent = Me
      frmOpenCalculator = childformChip
      childformChip.Show()
    ElseIf UseCalculator = "MELF" Then
      childformMELF = New MELF
      childformMELF.MdiParent = Me
      frmOpenCalculator = childformMELF
      childformMELF.Show()
    ElseIf UseCalculator = "MLD" Then
      childformMLD = New MLD
      childformMLD.MdiParent = Me
      frmOpenCalculator = childformMLD
      childformMLD.Show()
    ElseIf UseCalculator = "LCC" Then
      childformLCC = New LCC
      childformLCC.MdiParent = Me
      frmOpenCalculator = childformLCC
      childformLCC.Show()
    ElseIf UseCalculator = "QFN" Then
      childformQFN = New QFN
      childformQFN.MdiParent = Me
      frmOpenCalculator = childformQFN
      childformQFN.Show()
    ElseIf UseCalculator = "CQFP" Or UseCalculator = "PLCC" Or UseCalculator = "QFP" Then
      childformQFP = New QFP
      childformQFP.MdiParent = Me
      frmOpenCalculator = childformQFP
      childformQFP.Show()
    ElseIf UseCalculator = "CFP" Or UseCalculator = "SOIC" Or UseCalculator = "SOD" Or _
    UseCalculator = "SOJ" Then
      childformSO = New SO
      childformSO.MdiParent = Me
      frmOpenCalculator = childformSO
      childformSO.Show()
    ElseIf UseCalculator = "SON" Then
      childformSON = New SON
      childformSON.MdiParent = Me
      frmOpenCalculator = childformSON
      childformSON.Show()
    ElseIf UseCalculator = "SOT23" Then
      childformSOT23 = New SOT23
      childformSOT23.MdiParent = Me
      frmOpenCalculator = childformSOT23
      childformSOT23.Show()
    ElseIf UseCalculator = "SOT223" Then
      childformSOT223 = New SOT223
      childformSOT223.MdiParent = Me
      frmOpenCalculator = childformSOT223
      childformSOT223.Show()

    End If
  End Sub

  Private Sub PictureBoxZENVEREX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxZENVEREX.Click
    VisitUs()
  End Sub

  Private Sub PictureBoxIPC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxIPC.Click
    ' dataLink is a shared field read by WebLink, so it is set just before the call.
    dataLink = IPCWebHomeAddr
    WebLink()
  End Sub

  Public Shared Sub VisitUs()
    dataLink = ZENVEREXWebHomeAddr
    WebLink()
  End Sub

  ''' <summary>
  ''' Passes dataLink to Process.Start so the system opens it with its default handler; if starting
  ''' fails, a message is shown instead of an exception being raised.
  ''' </summary>
  Public Shared Sub WebLink()
    Dim StartEx As Exception
    Try
      Process.Start(dataLink)
    Catch StartEx
      MsgBox("Unable to open link to:" & vbCrLf & dataLink, MsgBoxStyle.Exclamation)
    End Try
  End Sub

  ''' <summary>
  ''' Fetches at most four bytes of version text from ChkVerWebAddr, compares it as a number with
  ''' the running version and shows WUPDDLG when the web value is higher. When the check fails or is
  ''' switched off, it falls back to a reminder every 60 days, based on the date stored in the
  ''' registry.
  ''' </summary>
  Public Sub CheckForUpdate()
    Dim ie As Int32
    Dim lgts As Int32
    Dim lastCheck As Date
    Dim iteration As Int32
    Dim WebConvert As Double
    Dim RegConvert As Double
    Dim decplace As String
    ' WshShell is a late-bound COM object, used here only for RegRead and RegWrite.
    WshShell = CreateObject("WScript.Shell")
    Dim ChkVerReq As Net.HttpWebRequest
    Dim ChkVerResp As Net.HttpWebResponse
    Dim strm As IO.Stream
    Dim result(3) As Byte
    Dim iBytesRead As Int32
    Try
      ' Throwing here skips the network request and jumps to the Catch block, so a disabled check
      ' still goes through the 60-day reminder logic.
      If DfltAutoChk.EndsWith("NO") Then Throw New ArgumentOutOfRangeException
      ChkVerReq = Net.WebRequest.Create(ChkVerWebAddr)
      ChkVerResp = ChkVerReq.GetResponse()
      strm = ChkVerResp.GetResponseStream   'Get the response data stream
      ' Read may return fewer bytes than asked for, so the loop advances the offset and shrinks
      ' the remaining count until the four-byte buffer is full or the stream ends.
      lgts = result.Length
      ie = 0
      While lgts > 0
        iBytesRead = strm.Read(result, ie, lgts)
        If iBytesRead = 0 Then Exit While
        ie += iBytesRead
        lgts -= iBytesRead
      End While
      strm.Close()
      ChkVerResp.Close()
      Dim m As System.Text.ASCIIEncoding
      m = New System.Text.ASCIIEncoding
      Dim web As String
      Dim Reg As String
      web = m.GetString(result)
      ' Bytes that a short response leaves unfilled stay zero and decode to null characters, which
      ' are removed before parsing.
      web = web.Replace(vbNullChar, "")
      ' Builds the running version from Version without its prefix, followed by Build; for
      ' example, Version 2.1 and Build 5 give 2.15, which compares numerically with a web value
      ' such as 2.16.
      Reg = Version.Replace("Version ", "") & Build
      ' Formats 0.5 in the current culture to learn the decimal separator; if it is a comma, both
      ' strings swap dots for commas so that CDbl, which parses by culture, reads them as
      ' decimals.
      decplace = (0.5).ToString
      If decplace.IndexOf(",") > 0 Then
        web = web.Replace(".", ",")
        Reg = Reg.Replace(".", ",")
      End If

      WebConvert = CDbl(web)
      RegConvert = CDbl(Reg)

      If WebConvert > RegConvert Then WUPDDLG.ShowDialog()

      ' The date of this successful check is stored as a string, which the Catch block later reads
      ' back with CDate.
      WshShell.RegWrite(RegKey + strRegChk4Updt, Now.ToShortDateString, "REG_SZ")
    Catch ex As Exception
      ' Only when auto-check is on does the user see the offline prompt; choosing OK switches it
      ' off, saves the setting with WriteDat and returns without touching the registry date.
      If DfltAutoChk.EndsWith("YES") Then
        ie = MsgBox("A connection to the internet was not found and this program can not check for the latest version." & vbCrLf & "If you do not wish to see this message in the future click 'Ok'." & vbCrLf & "If a connection is established you can reenable this reminder from the 'Product Information' toolbar button." _
        , MsgBoxStyle.OKCancel)
        If ie = MsgBoxResult.Ok Then
          DfltAutoChk = strAutoChk + "NO"
          WriteDat()
          Exit Sub
        End If
      End If
      Try
        ' A missing or unreadable date throws, the empty Catch swallows it, and control falls
        ' through to write today's date.
        lastCheck = CDate(WshShell.RegRead(RegKey + strRegChk4Updt))
        ' Counts whole days since the last recorded check; at 61 days or more the reminder is
        ' shown, otherwise the method returns without updating the date.
        iteration = DateDiff(DateInterval.Day, lastCheck, Now)
        If iteration > 60 Then
          UPRMDLG.ShowDialog()
        Else
          Exit Sub
        End If
      Catch rr As Exception
      End Try
    End Try
    Try
      ' Reached after a successful check, after the reminder or after a failed registry read, so
      ' the next reminder is counted from today.
      WshShell.RegWrite(RegKey + strRegChk4Updt, Now.ToShortDateString, "REG_SZ")
    Catch ss As Exception
    End Try
  End Sub


#End Region

End Class
