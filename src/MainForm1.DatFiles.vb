Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class MainForm1
	Inherits System.Windows.Forms.Form
	
	
	
	''' <summary>
	''' Returns 0 when LicenseFile decrypts to text that begins with the license header, leaving
	''' that text in txtLicense for SetLicenseOptions to split and check. It returns 1 when the file
	''' cannot be opened or is a plain-text file with the other header, and 2 when decryption fails
	''' or the decrypted header does not match. The initial value 1 is always replaced by status at
	''' the end.
	''' </summary>
	Function DecryptLicenseFile() As Integer
		Dim file As System.IO.FileStream
		Dim reader As System.IO.StreamReader
		Dim status As Integer
		Dim txt As String
		
		DecryptLicenseFile = 1
		status = 0
		
		
		' The first pass reads the file as plain text. A readable plain-text header means the user
		' chose an unencrypted file, so the message is shown and the throw turns it into status 1
		' without attempting decryption.
		Try
			
			file = System.IO.File.OpenRead(LicenseFile)
			reader = New System.IO.StreamReader(file)
			
			' read from the file
			txt = reader.ReadToEnd
			
			If txt.StartsWith("PCB Libraries") Then
				MsgBox("File:" & LicenseFile & vbCrLf & "Is not a license file!" & vbCrLf & vbCrLf & "Please use the license file that was e-mailed to" & vbCrLf & "your company for use with this installation:" & vbCrLf & "Name: " & strUserName & vbCrLf & "Company: " & strCompanyName & vbCrLf & "Serial Number: " & strSerialNumber & vbCrLf & vbCrLf & "Program will run as Viewer", MsgBoxStyle.Exclamation)
				Throw New ArgumentOutOfRangeException
			End If
			
			
		Catch ex As Exception
			' Any failure here, including a missing file or a plain-text file, sets status 1, and
			' the decryption block below is skipped.
			status = 1
		End Try
		' If OpenRead failed, reader and file are still Nothing and Close raises. The catch
		' absorbs that and keeps status at 1.
		Try
			reader.Close()
			file.Close()
		Catch ex As Exception
			status = 1
		End Try
		
		Dim cryptStream As System.Security.Cryptography.CryptoStream
		Dim fsIn As System.IO.FileStream
		If status = 0 Then
			Try
				
				Dim DES As New System.Security.Cryptography.DESCryptoServiceProvider
				Dim encryptor As System.Security.Cryptography.ICryptoTransform
				
				' DES needs an 8-byte key and IV, and CreateKey builds LicenseKey as 8 characters,
				' giving 8 ASCII bytes for both. Any other length makes the setter throw, which
				' lands in the catch as status 2. Key and IV use the same bytes, as in
				' EncryptString and DecryptString.
				DES.Key = System.Text.ASCIIEncoding.ASCII.GetBytes(LicenseKey)
				DES.IV = System.Text.ASCIIEncoding.ASCII.GetBytes(LicenseKey)
				
				' The file is reopened for the decrypting pass because the plain-text streams
				' above were already closed.
				fsIn = New System.IO.FileStream(LicenseFile, IO.FileMode.Open, IO.FileAccess.Read)
				encryptor = DES.CreateDecryptor
				cryptStream = New System.Security.Cryptography.CryptoStream(fsIn, encryptor, Security.Cryptography.CryptoStreamMode.Read)
				
				' ReadToEnd pulls the whole file through the decryptor. A wrong key or corrupt
				' data normally fails at the final padding check, and a result that still decrypts
				' is caught by the header test below.
				txtLicense = New System.IO.StreamReader(cryptStream).ReadToEnd
				If Not txtLicense.StartsWith("PCB Libraries License File") Then
					Throw New ArgumentOutOfRangeException
				End If
				
				
				
			Catch ex As Exception
				status = 2
			End Try
			
			' If decryption failed before cryptStream was created, Close on Nothing raises and is
			' ignored here, so status keeps its value.
			Try
				
				fsIn.Close()
				cryptStream.Close()
				
			Catch ex As Exception
			End Try
		End If
		
		DecryptLicenseFile = status
	End Function
	
    ''' <summary>
    ''' Produces Base64 text of DES-CBC ciphertext. PKCS7 always adds padding, so the ciphertext is
    ''' a multiple of 8 bytes: a 5-byte UTF-8 input pads to 8 bytes and 12 Base64 characters, while
    ''' an 8-byte input gains a full padding block, giving 16 bytes and 24 characters. pw must be 8
    ''' ASCII characters or the key setter throws, and this method does not catch it.
    ''' </summary>
    Public Shared Function EncryptString(ByVal str2encrypt As String, ByVal pw As String) As String
        '*****************************************************
        '*  Encrypt string using:
        '*  DES (Data Encryption Standard) where
        '*      Cipher Block Mode = CBC (Cipher Block Chaining)
        '*      Padding = PKCS7 (Determines the padding based on the padding value)
        '*****************************************************
        Dim str2encrypt_Byts() As Byte = System.Text.Encoding.UTF8.GetBytes(str2encrypt)
        Dim memMsgIN As New System.IO.MemoryStream(str2encrypt_Byts)
        Dim memMsgEN As New System.IO.MemoryStream()
        Dim cryptStream As System.Security.Cryptography.CryptoStream
        Dim DES As New System.Security.Cryptography.DESCryptoServiceProvider()
        Dim encryptor As System.Security.Cryptography.ICryptoTransform
        Dim bytesEnc() As Byte

        DES.Key = System.Text.ASCIIEncoding.ASCII.GetBytes(pw)
        DES.IV = System.Text.ASCIIEncoding.ASCII.GetBytes(pw)
        encryptor = DES.CreateEncryptor

        cryptStream = New System.Security.Cryptography.CryptoStream(memMsgEN, encryptor, Security.Cryptography.CryptoStreamMode.Write)
        ' The input bytes are copied back out of memMsgIN into bytesEnc, and the same variable is
        ' later reused for the ciphertext.
        ReDim bytesEnc(memMsgIN.Length - 1)
        memMsgIN.Read(bytesEnc, 0, bytesEnc.Length)
        memMsgIN.Close()
        cryptStream.Write(bytesEnc, 0, bytesEnc.Length)
        ' Closing the CryptoStream writes the final padded block into memMsgEN. Reading memMsgEN
        ' before this would miss the last block.
        cryptStream.Close()

        ' memMsgEN was closed along with cryptStream, but MemoryStream.ToArray still returns its
        ' contents after closing.
        bytesEnc = memMsgEN.ToArray

        Dim temp As String = System.Convert.ToBase64String(bytesEnc)

        memMsgEN.Close()

        Return temp
    End Function

    ''' <summary>
    ''' Reverses EncryptString with the same key and IV derivation. Any failure, such as invalid
    ''' Base64, a pw that is not 8 bytes, or a wrong key that breaks padding, returns the marker
    ''' ":(" instead of throwing. SetLicenseOptions relies on this because ":(" is not numeric and
    ''' so fails its checksum test, and CreateKey simply finds no serial match.
    ''' </summary>
    Public Shared Function DecryptString(ByVal str2decrypt As String, ByVal pw As String) As String
        '*****************************************************
        '*  Decrypt string using:
        '*  DES (Data Encryption Standard) where
        '*      Cipher Block Mode = CBC (Cipher Block Chaining)
        '*      Padding = PKCS7 (Determines the padding based on the padding value)
        '*****************************************************
        Try

            Dim DES As New System.Security.Cryptography.DESCryptoServiceProvider()
            Dim cryptStream As System.Security.Cryptography.CryptoStream
            Dim decryptor As System.Security.Cryptography.ICryptoTransform

            DES.Key = System.Text.ASCIIEncoding.ASCII.GetBytes(pw)
            DES.IV = System.Text.ASCIIEncoding.ASCII.GetBytes(pw)

            Dim bytesDesc() As Byte = Convert.FromBase64String(str2decrypt)
            Dim memMsgIN As New System.IO.MemoryStream(bytesDesc)
            decryptor = DES.CreateDecryptor
            cryptStream = New System.Security.Cryptography.CryptoStream(memMsgIN, decryptor, Security.Cryptography.CryptoStreamMode.Read)
            ' StreamReader decodes the plaintext as UTF-8 by default, matching the encoding
            ' EncryptString uses.
            Dim temp As String = New System.IO.StreamReader(cryptStream).ReadToEnd

            cryptStream.Close()
            memMsgIN.Close()

            Return temp

        Catch err As Exception
            Return (":(")
        End Try

    End Function

    ''' <summary>
    ''' Chooses which .dat settings file to load: the default file's DfltDat= line may point to a
    ''' user file, which is loaded instead if it exists and is compatible. Every failure, and every
    ''' user choice to fall back, is routed by a throw into the catch, which points DATPath and
    ''' DatFile at the default file and writes it afresh with WriteDat from the settings held in
    ''' memory.
    ''' </summary>
    Public Sub GetDefaultDat()
        Dim fs As System.IO.FileStream
        Dim sr As System.IO.StreamReader
        Dim str As String
        Dim DefaultFile As String
        Dim mbstr As String
        Dim datver As Double
        Dim DfltFile As String

        DfltFile = IO.Path.Combine(DfltDatPath, DfltDatName)
        Try

            If Not System.IO.File.Exists(DfltFile) Then
                Throw New ArgumentOutOfRangeException
            End If

            fs = New System.IO.FileStream(DfltFile, IO.FileMode.Open)
            sr = New System.IO.StreamReader(fs)

            str = sr.ReadLine
            DatFileHeader = str

            ' Stripping the known prefix leaves just the version number, which Option Strict Off
            ' converts to Double. For example, a remaining "3.1" gives 3.1, and against a
            ' DatCompatibility of 4.0 the prompt appears. A header that leaves non-numeric text
            ' makes the conversion throw, so the default file is rebuilt.
            str = str.Replace(strDatFileHeader & "Version ", "")
            datver = str

            If datver < DatCompatibility Then
                mbstr = ModuleMessages.Messages.MessageYN("Default data file: " & vbCrLf & DfltFile & vbCrLf & "may not be compatable with the current software." & vbCrLf & "Would you like to create a new default data file?")
                ' Answering Y rebuilds with the default header; any other answer keeps reading the
                ' old file as it is.
                If mbstr = "Y" Then
                    DatFileHeader = DfltDatFileHeader
                    Throw New ArgumentOutOfRangeException
                End If

            End If

            str = sr.ReadLine

            ' Only the first DfltDat= line counts. DefaultFile gets the bare path, while
            ' DefaultDatFile keeps the full line because WriteDat writes it verbatim into the
            ' default file. With no such line, DefaultFile stays Nothing, compares unequal to
            ' DfltFile, and File.Exists returns False for it, so the catch rebuilds the default.
            Do While Not (str Is Nothing)
                If str.StartsWith("DfltDat=") Then
                    DefaultFile = str.Replace("DfltDat=", "")
                    DefaultDatFile = str
                    Exit Do
                End If
                str = sr.ReadLine
            Loop

            sr.Close()
            fs.Close()

            ' When the pointer names the default file itself, its header was already checked above
            ' and no second file is opened.
            If Not DefaultFile = DfltFile Then
                If Not System.IO.File.Exists(DefaultFile) Then
                    MsgBox("Prefered user .dat file " & DefaultFile & " not found." & vbCrLf & "Loading default.dat file", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                    DatFileHeader = DfltDatFileHeader
                    Throw New ArgumentOutOfRangeException
                End If

                fs = New System.IO.FileStream(DefaultFile, IO.FileMode.Open)
                sr = New System.IO.StreamReader(fs)

                ' The user file's header replaces DatFileHeader so that saving it later preserves
                ' its version line.
                str = sr.ReadLine
                DatFileHeader = str
                sr.Close()
                fs.Close()

                str = str.Replace(strDatFileHeader & "Version ", "")
                datver = str

                If datver < DatCompatibility Then
                    mbstr = ModuleMessages.Messages.MessageYN("Prefered user .dat file: " & vbCrLf & DefaultFile & vbCrLf & "may not be compatable with the current software." & vbCrLf & "Would you like to load the default data file?")
                    ' Here Y means fall back to the default file. Any other answer keeps the older
                    ' user file and loads it despite the warning.
                    If mbstr = "Y" Then
                        Throw New ArgumentOutOfRangeException
                    End If
                End If

            End If

            Dim len As Integer
            len = DefaultFile.LastIndexOf(IO.Path.DirectorySeparatorChar)
            DatFile = DefaultFile.Remove(0, len + 1)
            DATPath = DefaultFile.Replace(DatFile, "")
            ReadDat()
        Catch ex As Exception
            ' Either stream may already be closed or still Nothing. Errors from closing are
            ' ignored so that the reset below always runs.
            Try
                sr.Close()
                fs.Close()
            Catch ex2 As Exception
            End Try
            DATPath = DfltDatPath
            DatFile = DfltDatName
            DefaultDatFile = "DfltDat=" & IO.Path.Combine(DfltDatPath, DfltDatName)
            DatFileHeader = DfltDatFileHeader
            WriteDat()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the numeric process tables from the process strings, then writes every setting to
    ''' DATPath plus DatFile in a fixed line order, overwriting the file. The parse runs outside the
    ''' Try, so a malformed process string throws to the caller before anything is written. Only
    ''' file errors are caught and reported.
    ''' </summary>
    Public Sub WriteDat()
        Dim fs As System.IO.FileStream
        Dim sw As System.IO.StreamWriter
        Dim str As String
        Dim str2 As String
        Dim sep(1) As Char
        sep(0) = ";"
        sep(1) = "="
        Dim str1() As String
        Dim i As Integer
        Dim j As Integer
        Dim datFileName As String

        ' WizCADDir holds the usrWizCADDir value without its key prefix; usrWizCADDir itself is
        ' written below with the prefix.
        WizCADDir = usrWizCADDir.Replace("WizCADDir=", "")
        ' Runs before the parse loops, which read strBGA through strTO.
        CombineProcessStrings()

        'Process 1 line data in to multi Variable process array
        For i = 1 To 5
            ' Each string is split on both ';' and '=', so element 0 is the key name and fields
            ' start at index 1. A BGA string needs at least 14 elements or indexing throws. Field
            ' 1 is kept as an integer, and fields 2 to 13 are scaled by ConvFactor_u2mm and
            ' rounded to 3 decimals: with a factor of 0.001, a field "250" would become 0.25.
            str = strBGA(i)
            str1 = str.Split(sep)

            For j = 1 To 13

                If j > 1 Then
                    ' CInt rounds to the nearest integer, ties to even, before scaling, so "12.5"
                    ' becomes 12, and an empty or non-numeric field throws InvalidCastException.
                    refBGAProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refBGAProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        ' CAE, CHP, CHPA, OSC, MELF, MLD and TO keep their first two fields unscaled; LCC, PLC,
        ' QFN, QFP, SO, SOJ, SON and SOT keep three. Each loop bound must not exceed the number of
        ' fields its string holds.
        For i = 1 To 2
            str = strCAE(i)
            str1 = str.Split(sep)

            For j = 1 To 28

                If j > 2 Then
                    refCAEProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refCAEProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 2
            str = strCHP(i)
            str1 = str.Split(sep)

            For j = 1 To 28
                If j > 2 Then
                    refChipProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refChipProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 2
            str = strCAE(i)
            str1 = str.Split(sep)

            For j = 1 To 28

                If j > 2 Then
                    refCAEProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refCAEProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 2
            str = strCHP(i)
            str1 = str.Split(sep)

            For j = 1 To 28
                If j > 2 Then
                    refChipProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refChipProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 2
            str = strCHPA(i)
            str1 = str.Split(sep)

            For j = 1 To 32
                If j > 2 Then
                    refCHPAProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refCHPAProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 4
            str = strOSC(i)
            str1 = str.Split(sep)

            For j = 1 To 30
                If j > 2 Then
                    refOSCProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refOSCProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        ' Single-row families fill one-dimensional arrays indexed by field only.
        str = strLCC
        str1 = str.Split(sep)

        For j = 1 To 33
            If j > 3 Then
                refLCCProc(j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
            Else
                refLCCProc(j) = CInt(str1(j))
            End If
        Next

        str = strMLF
        str1 = str.Split(sep)

        For j = 1 To 28
            If j > 2 Then
                refMELFProc(j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
            Else
                refMELFProc(j) = CInt(str1(j))
            End If
        Next

        str = strMLD
        str1 = str.Split(sep)

        For j = 1 To 28
            If j > 2 Then
                refMLDProc(j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
            Else
                refMLDProc(j) = CInt(str1(j))
            End If
        Next

        str = strPLC
        str1 = str.Split(sep)

        ' PLC fields are converted implicitly rather than through CInt, so decimals survive:
        ' "12.6" stays 12.6 here, where CInt would give 13.
        For j = 1 To 35
            If j > 3 Then
                refPLCProc(j) = Math.Round(ConvFactor_u2mm * str1(j), 3)
            Else
                refPLCProc(j) = str1(j)
            End If
        Next

        For i = 1 To 2
            str = strQFN(i)
            str1 = str.Split(sep)

            For j = 1 To 33
                If j > 3 Then
                    refQFNProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refQFNProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 4
            str = strQFPGW(i)
            str1 = str.Split(sep)

            For j = 1 To 35
                If j > 3 Then
                    refQFPProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refQFPProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 4
            str = strSOGW(i)
            str1 = str.Split(sep)

            For j = 1 To 33
                If j > 3 Then
                    refSOProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refSOProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        str = strSOJ
        str1 = str.Split(sep)

        ' As with PLC, SOJ fields skip CInt and keep their decimals.
        For j = 1 To 33
            If j > 3 Then
                refSOJProc(j) = Math.Round(ConvFactor_u2mm * str1(j), 3)
            Else
                refSOJProc(j) = str1(j)
            End If
        Next

        For i = 1 To 2
            str = strSON(i)
            str1 = str.Split(sep)

            For j = 1 To 31
                If j > 3 Then
                    refSONProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refSONProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        For i = 1 To 4
            str = strSOTGW(i)
            str1 = str.Split(sep)

            For j = 1 To 33
                If j > 3 Then
                    refSOTProc(i, j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
                Else
                    refSOTProc(i, j) = CInt(str1(j))
                End If
            Next
        Next

        str = strTO
        str1 = str.Split(sep)

        For j = 1 To 30
            If j > 2 Then
                refTOProc(j) = Math.Round(ConvFactor_u2mm * CInt(str1(j)), 3)
            Else
                refTOProc(j) = CInt(str1(j))
            End If
        Next


        ' GenVar is saved as one "GenVar=a;b" line. A second value of "X" selects the local
        ' environment label; anything else selects the global one.
        strGenVar = "GenVar=" & GenVar(1) & ";" & GenVar(2)

        If GenVar(2) <> "X" Then
            strEnvironment = "Environment (is global)"
        Else
            strEnvironment = "Environment (is local)"
        End If

        Try
            datFileName = IO.Path.Combine(DATPath, DatFile)
            ' FileMode.Create truncates an existing file, so the whole file is rewritten from
            ' memory each time.
            fs = New System.IO.FileStream(datFileName, IO.FileMode.Create)
            sw = New System.IO.StreamWriter(fs)

            sw.Write(DatFileHeader & vbCrLf)
            ' Only a file named like the default gets the DfltDat= pointer line. The comparison is
            ' on the file name alone, not the folder.
            If DatFile = DfltDatName Then
                sw.Write(DefaultDatFile & vbCrLf)
            End If
            sw.Write(usrNameSuffix & vbCrLf)
            sw.Write(DfltAutoChk & vbCrLf)

            ' SessionLibFiles is reset to the saved list unless it already begins with it, so a
            ' session value that extends the saved list is kept.
            If Not SessionLibFiles.StartsWith(usrLibFiles) Then
                SessionLibFiles = usrLibFiles
            End If

            ' Each ';' becomes a line break plus a new LibFile= key, so a value "A;B" is written
            ' as a line "A" followed by "LibFile=B". Xref and WizAttrib lists below are expanded
            ' the same way.
            If usrLibFiles.IndexOf(";") > -1 Then
                str2 = usrLibFiles.Replace(";", vbCrLf & "LibFile=")
            Else
                str2 = usrLibFiles
            End If

            sw.Write(str2 & vbCrLf)

            ' An empty xref list writes no line at all, unlike the library list.
            If Not usrXrefFiles = "" Then
                If usrXrefFiles.IndexOf(";") > -1 Then
                    str2 = usrXrefFiles.Replace(";", vbCrLf & "XrefFile=")
                Else
                    str2 = usrXrefFiles
                End If

                sw.Write(str2 & vbCrLf)

            End If


            ' From here the order of lines is the file layout: each family's user lines are
            ' followed by its library line, and LGA has only a library line.
            For i = 1 To 5
                sw.Write(usrBGA(i) & vbCrLf)
            Next
            sw.Write(BGAlib & vbCrLf)

            sw.Write(usrCAE(1) & vbCrLf)
            sw.Write(usrCAE(2) & vbCrLf)
            sw.Write(CAElib & vbCrLf)

            sw.Write(usrCHP(1) & vbCrLf)
            sw.Write(usrCHP(2) & vbCrLf)
            sw.Write(CHPlib & vbCrLf)

            sw.Write(usrCHPA(1) & vbCrLf)
            sw.Write(usrCHPA(2) & vbCrLf)
            sw.Write(CHPAlib & vbCrLf)

            sw.Write(usrLCC & vbCrLf)
            sw.Write(LCClib & vbCrLf)

            sw.Write(LGAlib & vbCrLf)

            sw.Write(usrMLF & vbCrLf)
            sw.Write(MLFlib & vbCrLf)

            sw.Write(usrMLD & vbCrLf)
            sw.Write(MLDlib & vbCrLf)

            For i = 1 To 4
                sw.Write(usrOSC(i) & vbCrLf)
            Next
            sw.Write(OSClib & vbCrLf)

            sw.Write(usrPLC & vbCrLf)
            sw.Write(PLClib & vbCrLf)

            sw.Write(usrQFN(1) & vbCrLf)
            sw.Write(usrQFN(2) & vbCrLf)
            sw.Write(QFNlib & vbCrLf)

            For i = 1 To 4
                sw.Write(usrQFPGW(i) & vbCrLf)
            Next
            sw.Write(QFPlib & vbCrLf)

            For i = 1 To 4
                sw.Write(usrSOGW(i) & vbCrLf)
            Next
            sw.Write(SOlib & vbCrLf)

            sw.Write(usrSOJ & vbCrLf)
            sw.Write(SOJlib & vbCrLf)

            sw.Write(usrSON(1) & vbCrLf)
            sw.Write(usrSON(2) & vbCrLf)
            sw.Write(SONlib & vbCrLf)

            For i = 1 To 4
                sw.Write(usrSOTGW(i) & vbCrLf)
            Next
            sw.Write(SOTlib & vbCrLf)

            sw.Write(usrTO & vbCrLf)
            sw.Write(TOlib & vbCrLf)

            sw.Write(strGenVar & vbCrLf)

            ' WizAttrib is expanded unconditionally, so an empty value still writes one blank
            ' line.
            str2 = usrWizAttrib.Replace(";", vbCrLf & "WizAttrib=")
            sw.Write(str2 & vbCrLf)


            sw.Write(usrWizSetting & vbCrLf)

            sw.Write(usrWizLibDir & vbCrLf)
            sw.Write(usrWizLibName & vbCrLf)
            sw.Write(usrWizCADDir & vbCrLf)
            sw.Write(usrWizCADName & vbCrLf)
            sw.Write(usrWizCADType & vbCrLf)
            sw.Write(usrWizAllegro & vbCrLf)
            sw.Write(usrWizBoardSta & vbCrLf)
            sw.Write(usrWizPADS & vbCrLf)
            sw.Write(usrWizPantheon & vbCrLf)
            sw.Write(usrWizDraw & vbCrLf)

            sw.Close()

            fs.Close()
        Catch ex As Exception
            ' Either writer may be Nothing if creating the FileStream failed; the checks skip
            ' closing it. The in-memory tables updated above are kept even though the file was not
            ' saved.
            Try
                If Not sw Is Nothing Then sw.Close()
            Catch ex2 As Exception
            End Try
            Try
                If Not fs Is Nothing Then fs.Close()
            Catch ex2 As Exception
            End Try
            MsgBox("'Dat' file not file saved.  Disc or file may be protected", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Points the default .dat file at the current user file by rewriting its DfltDat= lines to
    ''' DATPath plus DatFile, keeping all other lines. If the default file is missing or unreadable,
    ''' or its header differs from DfltDatFileHeader, it is renamed to .old and a fresh default is
    ''' written from standard settings.
    ''' </summary>
    Public Sub WriteNewUser()
        Dim fs As System.IO.FileStream
        Dim sr As System.IO.StreamReader
        Dim str As String
        Dim str2 As String
        Dim DefaultFile As String

        DefaultFile = IO.Path.Combine(DfltDatPath, DfltDatName)

        Dim DATFile1 As String
        DATFile1 = IO.Path.Combine(DATPath, DatFile)

        Try
            fs = New System.IO.FileStream(DefaultFile, IO.FileMode.Open)
            sr = New System.IO.StreamReader(fs)

            str = sr.ReadLine
            ' The header must match the current default header exactly; any other version is
            ' treated as incompatible and rebuilt.
            If Not str = DfltDatFileHeader Then
                Throw New ArgumentOutOfRangeException
            End If
            str2 = str & vbCrLf

            str = sr.ReadLine
            ' Every DfltDat= line is replaced, not just the first. All other lines are copied
            ' verbatim with CRLF endings.
            Do While Not (str Is Nothing)
                If str.StartsWith("DfltDat=") Then
                    str2 = str2 & "DfltDat=" & DATFile1 & vbCrLf
                Else
                    str2 = str2 & str & vbCrLf
                End If
                str = sr.ReadLine
            Loop
            sr.Close()
            fs.Close()

            Dim sw As System.IO.StreamWriter
            ' The file is reopened with Create, truncating it, only after the read streams are
            ' closed.
            fs = New System.IO.FileStream(DefaultFile, IO.FileMode.Create)
            sw = New System.IO.StreamWriter(fs)

            sw.Write(str2)
            sw.Close()
            fs.Close()

        Catch ex As Exception
            Try
                sr.Close()
                fs.Close()
            Catch ex2 As Exception
            End Try
            MsgBox("Incompatable or corrupted default .dat file." & vbCrLf & "Creating new default.dat file", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            ' ".dat" is swapped for ".old", and if the name contains no ".dat" the two paths are
            ' equal and the rename is skipped. An existing .old file is deleted first because
            ' Rename fails when the target already exists.
            Dim OldFile As String = DefaultFile.Replace(".dat", ".old")
            If System.IO.File.Exists(DefaultFile) AndAlso OldFile <> DefaultFile Then
                If System.IO.File.Exists(OldFile) Then System.IO.File.Delete(OldFile)
                Rename(DefaultFile, OldFile)
            End If
            ' With DatFile set to DfltDatName, WriteDat includes the DfltDat= line. SetStdDefaults
            ' runs first so the new file holds the values it sets.
            DATPath = ProgramPath
            DatFile = DfltDatName
            SetStdDefaults()
            WriteDat()
        End Try

    End Sub


End Class
