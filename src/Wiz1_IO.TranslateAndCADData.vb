Imports System.IO
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class Wiz1_IO
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    Public Delegate Sub OpenWizPrefEventHandler()

    ''' <summary>
    ''' Translate is Shared and reads only shared fields, so CfgFilename, Arguments, exeFile,
    ''' LibDirectory, sSecretKey, txtCFG and txtPartType must be set before calling it.
    ''' </summary>
    Shared Sub Translate()
        Dim fs As FileStream
        Dim sr As StreamWriter
        Dim szMsg As String
        Dim proc As Process
        Dim ExitCode As Integer

        ' In batch mode the part and decal files are not written here; they must already exist in
        ' WizPluginPath.
        If MainForm1.SaveBatch = False Then

            ' create the source part and decal files names
            Try
                PartFilename = Path.Combine(MainForm1.WizPluginPath, "part.p")
                fs = New FileStream(PartFilename, FileMode.Create)
                sr = New StreamWriter(fs)
                sr.Write(txtPartType)
                sr.Close()
                fs.Close()
            Catch ex As Exception
                MsgBox("Call Error 100" & vbCrLf & "Can't create source Part file:" & vbCrLf & PartFilename, MsgBoxStyle.OkOnly)
                Return
            End Try

            Try
                DecalFilename = Path.Combine(MainForm1.WizPluginPath, "decal.d")
                fs = New FileStream(DecalFilename, FileMode.Create)
                sr = New StreamWriter(fs)
                sr.Write(ModuleWizard.Wizard.txtDecal)
                sr.Close()
                fs.Close()
            Catch ex As Exception
                MsgBox("Call Error 101" & vbCrLf & "Can't create source Decal file:" & vbCrLf & DecalFilename, MsgBoxStyle.OkOnly)
                Return
            End Try

        Else
            ' part file created earlier
        End If

        ' make sure the TRANSLATE output dielibrary exists
        Try
            If Directory.Exists(LibDirectory) = False Then MkDir(LibDirectory)
        Catch ex As Exception
            MsgBox("Call Error 102" & vbCrLf & "Can't create destination directory:" & vbCrLf & LibDirectory, MsgBoxStyle.OkOnly)
            Return
        End Try

        ' create the PrivaRio run time arguments
        Randomize()
        ' Int(128000 * Rnd() + 1000) ranges from 1000 to 128999. With Rnd = 0.5 at noon,
        ' RandomNumber is "65000" and TmeOfDay is "43200000", so the first line becomes
        ' "'6500043200000".
        RandomNumber = (Int(128000 * Rnd() + 1000)).ToString("0")
        TmeOfDay = Now.TimeOfDay.TotalMilliseconds.ToString("0")
        ' Because the key and IV never change, this varying first line means two identical
        ' configurations still give different encrypted files.
        txtCFG = "'" & RandomNumber & TmeOfDay & vbCrLf & txtCFG

        ' save text into unencrypted Configuration file.
        Try
            fs = New FileStream(CStr(CfgFilename), FileMode.Create)
            sr = New StreamWriter(fs)
            sr.Write(txtCFG)
            sr.Close()
            fs.Close()
        Catch ex As Exception
            MsgBox("Call Error 103" & vbCrLf & "Can't create configuration file." & vbCrLf & CfgFilename & vbCrLf & txtCFG, MsgBoxStyle.OkOnly)
            Return
        End Try

        ' next encrypt Configuration file
        Try
            ' Open the stream and read it back.
            fs = New FileStream(CStr(CfgFilename), FileMode.Open, FileAccess.Read)

            ' The whole file is read into memory and closed before it is reopened below with
            ' FileMode.Create, which truncates it, so the encrypted bytes replace the plain text
            ' in the same file.
            Dim rawBytes(fs.Length - 1) As Byte
            fs.Read(rawBytes, 0, rawBytes.Length)
            fs.Close()

            ' ------------------ Modi 12/2/06: use own crypro key:
            Dim out As New FileStream(CStr(CfgFilename), FileMode.Create, FileAccess.Write)

            ' Create the DES crypto service provider.
            Dim des As New DESCryptoServiceProvider()

            ' Use GCHandle to store the password string in non-paged system memory.
            Dim passwordGC As GCHandle = GCHandle.Alloc(sSecretKey, GCHandleType.Pinned)
            ' DES needs exactly 8 bytes, so sSecretKey must encode to 8 ASCII bytes; any other
            ' length makes this assignment throw, and the user sees Call Error 104.
            des.Key = System.Text.ASCIIEncoding.ASCII.GetBytes(sSecretKey)
            des.IV = System.Text.ASCIIEncoding.ASCII.GetBytes(sSecretKey)

            Dim encryptor As ICryptoTransform = des.CreateEncryptor()

            Dim cryptStream As New CryptoStream(out, encryptor, CryptoStreamMode.Write)

            cryptStream.Write(rawBytes, 0, rawBytes.Length)
            ' Closing the CryptoStream writes the last padded block before the file closes, so the
            ' output is a multiple of 8 bytes; 20 bytes of configuration become 24.
            cryptStream.Close()
            out.Close()

            ' Reclaim the garbage collection handle previously allocated.
            passwordGC.Free()

        Catch ex As Exception
            MsgBox("Call Error 104" & vbCrLf & "Encryption failed.", MsgBoxStyle.OkOnly)
            Return
        End Try

        ' set the executable path and then run it
        proc = New Process
        Try
            ' The path is joined by plain concatenation, so WizPluginPath must end with a
            ' separator or exeFile must start with one.
            proc.StartInfo.FileName = (MainForm1.WizPluginPath & exeFile)
            proc.StartInfo.WorkingDirectory = MainForm1.WizPluginPath
            proc.StartInfo.Arguments = Arguments
            proc.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            proc.StartInfo.UseShellExecute = False
            proc.EnableRaisingEvents = True
            proc.Start()
            ' The wizard is blocked until the generator ends.
            proc.WaitForExit()
            ExitCode = proc.ExitCode
        Catch ex As Exception
            MsgBox("Call Error 105" & vbCrLf & "Failed to run executable:" & vbCrLf & proc.StartInfo.FileName, MsgBoxStyle.Critical)
            Return
        End Try

        ' All done with the configuration file delete it
        Try
            ' A failed delete is ignored. Every earlier Return leaves the configuration file where
            ' it is.
            Kill(CfgFilename)
        Catch ex As Exception
        End Try

        ' Display the translate exist code
        If UseRSI Then
            ' The exit code is shown only when UseRSI is set; otherwise it is not acted on.
            If (ExitCode = 0) Then
                szMsg = "Successful run "
            Else
                szMsg = "Translate Error " & CStr(ExitCode) & ".See 'Write.log'."
            End If
            MsgBox(szMsg)
        End If
    End Sub

    ''' <summary>
    ''' Every exit path closes the readers and writers it opened, except where an error is raised
    ''' after error handling is switched off.
    ''' </summary>
    Public Sub UpdatePFile()
        'Assumes data has been collected and that part and decal files
        '   exists. This is the final step. Enters data into .p file and
        '   then into Master File
        'Called only if user has choosen to edit from [Edit Data] 
        Dim fso = CreateObject("scripting.filesystemobject")

        Dim strData As String
        Dim strDir As String
        Dim strPadTabs As String
        Dim intLastPos As Integer
        Dim intLandPatternPos As Integer
        Dim index As Integer
        Dim strout As String
        Dim fsmaster As FileStream
        Dim srmaster As StreamReader
        Dim myStreamWriter As Object
        Dim line As String
        Dim answer As MsgBoxResult

        'data for the tempfile contains only ".Component data and .Value data
        'first entry is Part Name
        strNewColumnLabels = "Land Pattern"
        strNewColumnContents = TextBoxPartName.Text

        ' Component, Process and Land come first, then Land Pattern, then the prompt columns in
        ' list order; the component value is stored encrypted.
        If ModuleWizard.Wizard.ZENVEREXComponent <> "" Then
            strNewColumnLabels = ".Component" & vbTab & ".Process" & vbTab & ".Land" & vbTab & strNewColumnLabels
            strNewColumnContents = ModuleUtility.Utilities.EncryptComponent(ModuleWizard.Wizard.ZENVEREXComponent, ModuleUtility.Utilities.ComponentPW) & vbTab & ModuleWizard.Wizard.ZENVEREXProcess & vbTab & ModuleWizard.Wizard.ZENVEREXLand & vbTab & strNewColumnContents
        End If

        For index = 0 To ListView1.Items.Count - 1
            Dim lviTmp As ListViewItem
            lviTmp = ListView1.Items(index)
            ' These three are taken from the wizard fields above, so rows with the same names are
            ' skipped to avoid duplicate columns.
            If (lviTmp.Text.ToUpper <> "COMPONENT") And (lviTmp.Text.ToUpper <> "PROCESS") And (lviTmp.Text.ToUpper <> "LAND") Then
                If (lviTmp.SubItems.Count > 1) Then
                    strData = lviTmp.SubItems(1).Text.Trim                  'Data collected from Prompts
                    ' A prompt left empty adds no column at all.
                    If strData <> "" Then
                        strNewColumnLabels = strNewColumnLabels & vbTab & lviTmp.Text.Trim
                        strNewColumnContents = strNewColumnContents & vbTab & strData
                    End If
                End If
            End If
        Next index

        'assigns temp 
        If CheckBoxWizEmail.Checked Then
            On Error GoTo nomail
            emailCc = ""
            emailBcc = ""
            emailBody = ""
            emailAttach = Path.Combine(MainForm1.ProgramPath, TextBoxPartName.Text & ".qc")  'creates attchment to owner
            ' The send happens only if the dialog sets emailCancel to False; closing the dialog
            ' any other way counts as cancel.
            emailCancel = True
            WEMDLG.ShowDialog()

            If Not emailCancel Then  'sends email if the dialog was not cancelled
                'create attachment file for email

                myStreamWriter = fso.createtextfile(emailAttach, True)
                myStreamWriter.Writeline(ModuleWizard.Wizard.CADDataFileHeader4)
                myStreamWriter.Writeline(strNewColumnLabels)
                myStreamWriter.Writeline(strNewColumnContents)
                myStreamWriter.Close()

                ' Up to here a failure means the attachment could not be written; after this, a
                ' failure means Outlook could not be used.
                On Error GoTo mailerror
                Dim objApp As Outlook.Application
                objApp = CreateObject("Outlook.Application")
                Dim objns As Outlook.NameSpace
                objns = objApp.GetNamespace("MAPI")
                objns.Logon()
                Dim objNote As Outlook.MailItem
                objNote = objApp.CreateItem(Outlook.OlItemType.olMailItem)

                With objNote
                    .To = emailTo
                    .CC = emailCc
                    .BCC = emailBcc
                    .Subject = emailSubject
                    .Body = emailBody
                    .Attachments.Add(emailAttach)
                    .Send()      'Sends the email
                End With
                objns.Logoff()
                objns = Nothing
                objNote = Nothing
                objApp = Nothing
            End If
            GoTo skipmail
nomail:
            MsgBox("E-mail failed" & vbCrLf & "Unable to create attachment:" & vbCrLf & emailAttach, MsgBoxStyle.Information)
            GoTo skipmail
mailerror:
            MsgBox("E-mail failed.  Unable to open Outlook", MsgBoxStyle.Information)
        End If

skipmail:
        ' The attachment is deleted whether the mail was sent, cancelled or failed.
        If File.Exists(emailAttach) Then Kill(emailAttach)

        On Error GoTo errorlabel
        'Adds the data collected into the Master File
        CADFilename = TextBoxCADFile.Text
        If File.Exists(CADFilename) Then
            'Open existing CAD Data file in order to verify that it is PrivaRio data.
            '   Need to verify that correct data format was used
            fsmaster = New FileStream(TextBoxCADFile.Text, FileMode.Open)
            srmaster = New StreamReader(fsmaster)
            line = srmaster.ReadLine

            ' Older-format files are checked first so they get their own message; anything else
            ' that does not start with Header4 is refused.
            If line.StartsWith(ModuleWizard.Wizard.CADDataFileHeader3) Then    'Data is older format
                srmaster.Close()
                fsmaster.Close()
                MsgBox("Incompatable documentation version format for file:" & vbCrLf & TextBoxCADFile.Text & vbCrLf & line, MsgBoxStyle.Critical)
                Return
            ElseIf Not line.StartsWith(ModuleWizard.Wizard.CADDataFileHeader4) Then
                srmaster.Close()
                fsmaster.Close()
                MsgBox("Unrecognized documentation format for file:" & vbCrLf & TextBoxCADFile.Text, MsgBoxStyle.Critical)
                Return
            End If

            'verify path of tempfile location
            strDir = CADFilename
            intLastPos = strDir.LastIndexOf(Path.DirectorySeparatorChar)
            strDir = strDir.Remove(0, intLastPos + 1)     'name of file only

            strout = CADFilename
            strout = strout.Replace(strDir, "")
            Path.Combine(strout, "$TempFile$.txt")

            ' The temp file goes into the folder of the CAD file
            strout = Path.Combine(strout, "$TempFile$.txt")

            myStreamWriter = fso.createtextfile(strout, True)

            myStreamWriter.WriteLine(line)  ' Writes the format data/version from the already opened file to the tempfile

            'STEP  1 Read existing Master file and compare to temp output file.
            '               read columns into arraylist and compare. 
            '               delete duplicated columns from temp output file
            line = srmaster.ReadLine
            ' VB treats Nothing as "", so a file that holds only the header line also goes to
            ' errorline.
            If line = "" Then GoTo errorline

            Dim arrMasterC As ArrayList
            Dim arrTmpoutC As ArrayList
            Dim arrMasterV As ArrayList
            Dim sData() As String

            sData = strNewColumnLabels.Split(vbTab)     'Get column information from templfile
            Dim objc As IEnumerator = sData.GetEnumerator()
            arrMasterC = New ArrayList()
            While (objc.MoveNext())
                arrMasterC.Add(objc.Current)
            End While
            sData = strNewColumnContents.Split(vbTab)   'Gets values from tempfile
            objc = sData.GetEnumerator()
            arrMasterV = New ArrayList
            While (objc.MoveNext())
                arrMasterV.Add(objc.Current)
            End While

            ' arraylist for temp output file
            sData = line.Split(vbTab)
            objc = sData.GetEnumerator()
            arrTmpoutC = New ArrayList()
            While (objc.MoveNext())
                arrTmpoutC.Add(objc.Current)
            End While

            For index = 0 To arrMasterC.Count - 1
                If Not arrTmpoutC.Contains(arrMasterC(index)) Then
                    arrTmpoutC.Add(arrMasterC(index))
                    ' Each label missing from the existing header is added at its end, and one tab
                    ' per added column goes into strPadTabs. If two columns are added, every old row
                    ' gets two empty cells so it lines up with the new header.
                    strPadTabs = strPadTabs & vbTab
                End If
            Next index

            strNewColumnLabels = ""
            strNewColumnContents = ""

            'STEP  2 Build separate label and contents files to separate the INDEX 
            '       column from the rest of the LABELS and CONTENTS
            On Error GoTo 0
            'Build the OUTPUT line of labels.  This is placed from the existing file and the tempfile
            For index = 0 To arrTmpoutC.Count - 1                   'rebuilds the Labels string
                ' intLandPatternPos marks the Land Pattern column in the merged header and is used to
                ' find this part's existing row; if no such column exists it stays 0 and the first
                ' column is compared.
                strNewColumnLabels = strNewColumnLabels & ((arrTmpoutC(index)).ToString) & vbTab
                If ((arrTmpoutC(index)).ToString.ToUpper = "LAND PATTERN") Then
                    intLandPatternPos = index
                End If
                Dim blnMatch As Boolean = False
                Dim i As Integer                                'Loop thru the column data coming in
                For i = 0 To arrMasterC.Count - 1                       'Looping thru each column in the existing file
                    ' The compare ignores case, and i keeps the matching position after Exit For.
                    ' arrMasterV lines up with arrMasterC by position because both came from the
                    ' same label and content strings.
                    If ((arrTmpoutC(index)).ToString.ToUpper = arrMasterC(i).ToString.ToUpper) Then
                        blnMatch = True
                        Exit For
                    End If
                Next i
                If blnMatch Then
                    strNewColumnContents = strNewColumnContents & ((arrMasterV(i)).ToString) & vbTab
                Else
                    ' Columns that this part does not fill still get a tab so later values stay in
                    ' their columns.
                    strNewColumnContents = strNewColumnContents & vbTab
                End If

            Next index

            'Removes the last tab on each line
            strDir = strNewColumnContents
            intLastPos = strDir.LastIndexOf(Chr(9))
            strNewColumnContents = strDir.Remove(intLastPos, 1)
            strDir = strNewColumnLabels
            intLastPos = strDir.LastIndexOf(Chr(9))
            strDir = strDir.Remove(intLastPos, 1)

            myStreamWriter.WriteLine(strDir)              'writes the labels line to the file

            'Now ready to write lines to the temp file - contents
            line = srmaster.ReadLine                   'Gets the next line from the original file
            Dim blnWasReplaced As Boolean = False
            Do Until line Is Nothing
                sData = line.Split(vbTab)
                ' The part name is matched without regard to case. Every matching row asks again,
                ' and each row the user keeps is replaced by the new contents. A blank or shorter row
                ' matches nothing and is copied like the others.
                If sData.Length > intLandPatternPos AndAlso sData(intLandPatternPos).ToUpper = TextBoxPartName.Text.ToUpper Then
                    answer = MsgBox("Part exsists in CAD Data File...overwrite?", MsgBoxStyle.YesNo)
                    ' No leaves the CAD data file untouched and deletes only the temp file.
                    If answer = vbNo Then                                                                               'vbNo = cancel button is hit in messagebox
                        srmaster.Close()                                                                                'vbYes = yes button is hit also deletes the file.
                        fsmaster.Close()
                        myStreamWriter.Close()
                        Kill(strout)
                        Exit Sub
                    End If
                    strDir = strNewColumnContents                   'on the way to deleting the old line
                    blnWasReplaced = True
                Else
                    strDir = line & strPadTabs                           'writes the Master file in a line
                End If
                myStreamWriter.WriteLine(strDir)

                line = srmaster.ReadLine               'Gets the next line from the original file
            Loop

            ' A part that matched no row is added as the last line.
            If blnWasReplaced = False Then
                strDir = strNewColumnContents     'adds in the new part at the end of the data file after all other data
                myStreamWriter.WriteLine(strDir)
            End If

            srmaster.Close()
            fsmaster.Close()
            myStreamWriter.Close()
            'replace the CAD file with the temp file
            Kill(TextBoxCADFile.Text)

            Rename(strout, TextBoxCADFile.Text)
        Else
            ' Ensure that the test file path exists.
            strout = TextBoxCADFile.Text
            ' A new CAD file needs its folder; the file name is cut after the last backslash to
            ' get it.
            intLastPos = strout.LastIndexOf(Path.DirectorySeparatorChar)
            strDir = strout.Remove(0, intLastPos + 1)     'name of file only
            strout = strout.Replace(strDir, "")
            If Not IO.Directory.Exists(strout) Then
                IO.Directory.CreateDirectory(strout)
            End If

            myStreamWriter = fso.createtextfile(TextBoxCADFile.Text, True)

            ' A new file gets the current header and this part's labels and values unmerged.
            myStreamWriter.WriteLine(ModuleWizard.Wizard.CADDataFileHeader4)
            myStreamWriter.WriteLine(strNewColumnLabels)
            myStreamWriter.WriteLine(strNewColumnContents)

            myStreamWriter.Close()
        End If
        Exit Sub
errorlabel:
        MsgBox("Can't open file CAD file:" & vbCrLf & TextBoxCADFile.Text & vbCrLf & "File may be in use by another program.", MsgBoxStyle.Exclamation)
        Exit Sub
errorhandle:
        MsgBox("Error creating CAD file:" & vbCrLf & TextBoxCADFile.Text, MsgBoxStyle.Critical)
        Exit Sub
errorline:
        On Error Resume Next
        myStreamWriter.Close()
        srmaster.Close()
        fsmaster.Close()
        MsgBox("Can't save CAD data. Error reading file:" & vbCrLf & TextBoxCADFile.Text & " at line:" & vbCrLf & line, MsgBoxStyle.Critical)
    End Sub

    Shared Sub EncryptionFailed(ByVal Filename As String)
        ' An error occurred during encryption.  Let the user know.
        MsgBox("Failed to open file for enryption:" & vbCrLf & Filename, MsgBoxStyle.Exclamation)
    End Sub 'EncryptionFailed

    Sub DecryptFile()
        ' Decrypt the input file
        Dim Filename As String
        Dim in0 As FileStream
        Try
            in0 = New FileStream(Filename, FileMode.Open)
        Catch ex As Exception
            MsgBox("Failed to open file for decryption:" & vbCrLf & Filename, MsgBoxStyle.Exclamation)
            Return
        End Try

        ' Read the raw symbol
        Dim sr As New StreamReader(in0)
        Dim EncryptedText As String = sr.ReadToEnd()
        sr.Close()
        in0.Close()

        MsgBox("Encrypted text:" & vbCrLf & EncryptedText)

        ' Create the DES crypto service provider.
        Dim des As New DESCryptoServiceProvider()
        ' The key and IV are built the same way as in Translate, which is what lets this read back
        ' a file Translate wrote.
        des.Key = System.Text.ASCIIEncoding.ASCII.GetBytes(sSecretKey)
        des.IV = System.Text.ASCIIEncoding.ASCII.GetBytes(sSecretKey)

        ' Open the stream and read it back.
        Dim in1 As New FileStream(Filename, FileMode.Open, FileAccess.Read)
        Dim decryptor As ICryptoTransform = des.CreateDecryptor()

        Dim cs As New CryptoStream(in1, decryptor, CryptoStreamMode.Read)
        Dim sr1 As New StreamReader(cs)
        Dim DecryptedText As String = sr1.ReadToEnd
        MsgBox("Decrypted text:" & vbCrLf & DecryptedText)
        cs.Close()
    End Sub 'DecryptFile


End Class
