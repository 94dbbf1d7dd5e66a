' Loads the user's profile (.dat) settings into MainForm1's shared fields, supplies built-in
' defaults for the same fields, and handles events raised by child calculator, search, edit and
' preference forms. ReadDat reads the file one line at a time and stores each recognised line as a
' whole "Key=values" string, or appends it to a list. SetStdDefaults assigns the same fields in
' that same text form. When SetStdDefaults runs before ReadDat, file values replace the defaults
' key by key. Every preference-save event ends in WriteDat. Calculators are opened only after
' frmCallingCalculator is recorded, because the calculators' Closed handlers reactivate that form.
Option Strict Off
Option Explicit On 
Imports System.Management
Imports System.IO

Imports ELMEDEX.ModuleUtility.Utilities

#Region " MainForm Class"
Partial Public Class MainForm1
    Inherits System.Windows.Forms.Form

#Region " Variables "
    ' This subroutine reads the data specified in the User's .dat file
    ' If the .dat file does not exist, it creates a new one.
    Public Sub ReadDat()
        Dim DatFileNameUsedforData As String
        Dim CompFields() As String
        Dim GenVarChk() As String
        Dim GenLine As String
        ' Single "=" separator used to split each line into key and values.
        Dim CompParam() As Char = {CType("=", Char)}
        Dim LibAddrUser As String
        Dim XrefAddrUser As String
        Dim WizAddrUser As String
        Dim OldDatFileName As String
        Dim fs As FileStream
        Dim sr As StreamReader
        Dim i As Integer

        ' DATPath and DatFile must already be set; SetStdDefaults sets them to ProgramPath and
        ' DfltDatName.
        DatFileNameUsedforData = Path.Combine(DATPath, DatFile)

        'Determine the parameters for the User and read them in.
        Found = True
        ' These accumulators start as the bare key, and a ";" plus a value is appended for each
        ' matching line. The leading "Key=;" is collapsed after the loop.
        LibAddrUser = "LibFile="
        XrefAddrUser = "XrefFile="
        WizAddrUser = "WizAttrib="

        Try
            ' OpenOrCreate creates an empty file when none exists. ReadLine then returns Nothing,
            ' the loop never runs, and every field keeps its prior value except usrWizAttrib,
            ' which becomes "WizAttrib=".
            fs = New FileStream(DatFileNameUsedforData, FileMode.OpenOrCreate)
            sr = New StreamReader(fs)
            ' The first line is read and discarded, so any setting placed on the file's first line
            ' is never applied.
            GenLine = sr.ReadLine
            GenLine = sr.ReadLine
            Do Until GenLine Is Nothing
                ' CompFields(0) is the text before the first "="; a line with no "=" yields the
                ' whole line and matches none of the exact keys.
                CompFields = GenLine.Split(CompParam)
                ' Prefix tests run before the exact-key tests, so any key beginning with DfltDat,
                ' User, AutoChk, Lib or Xref is taken by those branches first.
                If GenLine.StartsWith("DfltDat") Then
                    DefaultDatFile = GenLine

                ElseIf GenLine.StartsWith("User") Then
                    usrNameSuffix = GenLine
                ElseIf GenLine.StartsWith("AutoChk") Then
                    DfltAutoChk = GenLine
                ElseIf GenLine.StartsWith("Lib") Then
                    ' Splitting with a count of 2 keeps any later "=" inside the value. Lines
                    ' "LibFile=C:\a.plb" and "LibFile=C:\b.plb" build
                    ' "LibFile=;C:\a.plb;C:\b.plb". A Lib line without "=" throws here and falls
                    ' to the Catch.
                    LibAddrUser = LibAddrUser & ";" & GenLine.Split(CompParam, 2)(1)
                ElseIf GenLine.StartsWith("Xref") Then
                    XrefAddrUser = XrefAddrUser & ";" & GenLine.Split(CompParam, 2)(1)
                    'BGA

                ElseIf CompFields(0) = "BGA60" Then
                    usrBGA(1) = GenLine
                ElseIf CompFields(0) = "BGA40" Then
                    usrBGA(2) = GenLine
                ElseIf CompFields(0) = "BGA30" Then
                    usrBGA(3) = GenLine
                ElseIf CompFields(0) = "BGA20" Then
                    usrBGA(4) = GenLine
                ElseIf CompFields(0) = "BGA0" Then
                    usrBGA(5) = GenLine
                ElseIf CompFields(0) = "BGALib" Then
                    BGAlib = GenLine

                    'CAE
                ElseIf CompFields(0) = "CAE" Then
                    usrCAE(1) = GenLine
                ElseIf CompFields(0) = "CAE10" Then
                    usrCAE(2) = GenLine
                ElseIf CompFields(0) = "CAELib" Then
                    CAElib = GenLine

                    'CHP
                ElseIf CompFields(0) = "CHP1" Then
                    usrCHP(1) = GenLine
                ElseIf CompFields(0) = "CHP2" Then
                    usrCHP(2) = GenLine
                ElseIf CompFields(0) = "CHPLib" Then
                    CHPlib = GenLine

                    'CHP Array
                ElseIf CompFields(0) = "CHPA1" Then
                    usrCHPA(1) = GenLine
                ElseIf CompFields(0) = "CHPA2" Then
                    usrCHPA(2) = GenLine
                ElseIf CompFields(0) = "CHPALib" Then
                    CHPAlib = GenLine

                    'LCC
                ElseIf CompFields(0) = "LCC" Then
                    usrLCC = GenLine
                ElseIf CompFields(0) = "LCCLib" Then
                    LCClib = GenLine
                    'LGA
                ElseIf CompFields(0) = "LGALib" Then
                    LGAlib = GenLine
                    'MELF
                ElseIf CompFields(0) = "MELF" Then
                    usrMLF = GenLine
                ElseIf CompFields(0) = "MLFLib" Then
                    MLFlib = GenLine

                    'MOLD
                ElseIf CompFields(0) = "MLD" Then
                    usrMLD = GenLine
                ElseIf CompFields(0) = "MLDLib" Then
                    MLDlib = GenLine

                    'OSC
                ElseIf CompFields(0) = "OSCCV" Then
                    usrOSC(1) = GenLine
                ElseIf CompFields(0) = "OSC2V" Then
                    usrOSC(2) = GenLine
                ElseIf CompFields(0) = "OSCJ" Then
                    usrOSC(3) = GenLine
                ElseIf CompFields(0) = "OSCL" Then
                    usrOSC(4) = GenLine
                ElseIf CompFields(0) = "OSCLib" Then
                    OSClib = GenLine

                    'PLC
                ElseIf CompFields(0) = "PLC127" Then
                    usrPLC = GenLine
                ElseIf CompFields(0) = "PLCLib" Then
                    PLClib = GenLine

                    'QFN
                ElseIf CompFields(0) = "QFN1" Then
                    usrQFN(1) = GenLine
                ElseIf CompFields(0) = "QFN2" Then
                    usrQFN(2) = GenLine
                ElseIf CompFields(0) = "QFNLib" Then
                    QFNlib = GenLine

                    'QFP
                ElseIf CompFields(0) = "QFPGW100" Then
                    usrQFPGW(1) = GenLine
                ElseIf CompFields(0) = "QFPGW62" Then
                    usrQFPGW(2) = GenLine
                ElseIf CompFields(0) = "QFPMGW100" Then
                    usrQFPGW(3) = GenLine
                ElseIf CompFields(0) = "QFPMGW62" Then
                    usrQFPGW(4) = GenLine
                ElseIf CompFields(0) = "QFPLib" Then
                    QFPlib = GenLine

                    'SO
                ElseIf CompFields(0) = "SOGW100" Then
                    usrSOGW(1) = GenLine
                ElseIf CompFields(0) = "SOGW62" Then
                    usrSOGW(2) = GenLine
                ElseIf CompFields(0) = "SOMGW100" Then
                    usrSOGW(3) = GenLine
                ElseIf CompFields(0) = "SOMGW62" Then
                    usrSOGW(4) = GenLine
                ElseIf CompFields(0) = "SOLib" Then
                    SOlib = GenLine

                    'SOJ
                ElseIf CompFields(0) = "SOJ127" Then
                    usrSOJ = GenLine
                ElseIf CompFields(0) = "SOJLib" Then
                    SOJlib = GenLine

                    'SON
                ElseIf CompFields(0) = "SON1" Then
                    usrSON(1) = GenLine
                ElseIf CompFields(0) = "SON2" Then
                    usrSON(2) = GenLine
                ElseIf CompFields(0) = "SONLib" Then
                    SONlib = GenLine

                    'SOT
                ElseIf CompFields(0) = "SOTGW100" Then
                    usrSOTGW(1) = GenLine
                ElseIf CompFields(0) = "SOTGW62" Then
                    usrSOTGW(2) = GenLine
                ElseIf CompFields(0) = "SOTMGW100" Then
                    usrSOTGW(3) = GenLine
                ElseIf CompFields(0) = "SOTMGW62" Then
                    usrSOTGW(4) = GenLine
                ElseIf CompFields(0) = "SOTLib" Then
                    SOTlib = GenLine

                    'TO
                ElseIf CompFields(0) = "TOLib" Then
                    ' "TOLib" is tested before the StartsWith("TO") branch below, because
                    ' otherwise the library line would be taken as the TO settings.
                    TOlib = GenLine
                ElseIf GenLine.StartsWith("TO") Then
                    usrTO = GenLine

                ElseIf GenLine.StartsWith("GenVar") Then
                    strGenVar = GenLine
                    ' The split uses both ";" and "=": "GenVar=T;X" gives {"GenVar","T","X"}, so
                    ' GenVar(1)="T" and GenVar(2)="X". With fewer than two values the index throws
                    ' and the Catch rebuilds the file.
                    GenVarChk = strGenVar.Split(CType(";", Char), CType("=", Char))

                    For i = 1 To 2
                        GenVar(i) = GenVarChk(i)
                    Next

                ElseIf CompFields(0) = "WizAttrib" Then
                    'This does not dimension for Comoponent, Procees or Land
                    If Not CompFields(1).ToUpper.EndsWith("COMPONENT") And _
                        Not CompFields(1).ToUpper.EndsWith("PROCESS") And _
                        Not CompFields(1).ToUpper.EndsWith("LAND") And _
                        Not CompFields(1).ToUpper.EndsWith("HEIGHT") Then
                        ' Names ending in COMPONENT, PROCESS, LAND or HEIGHT, in any case, are
                        ' dropped. "WizAttrib=Manufacturer" is appended, while "WizAttrib=Pad
                        ' Land" is skipped. A WizAttrib line with no "=" throws and reaches the
                        ' Catch.
                        WizAddrUser = WizAddrUser & ";" & CompFields(1)
                    End If
                ElseIf CompFields(0) = "WizSetg" Then
                    usrWizSetting = GenLine
                ElseIf CompFields(0) = "WizLibDir" Then
                    usrWizLibDir = GenLine
                ElseIf CompFields(0) = "WizLibNam" Then
                    usrWizLibName = GenLine
                ElseIf CompFields(0) = "WizCADDir" Then
                    usrWizCADDir = GenLine
                ElseIf CompFields(0) = "WizCADNam" Then
                    usrWizCADName = GenLine
                ElseIf CompFields(0) = "WizCADType" Then
                    usrWizCADType = GenLine
                ElseIf CompFields(0) = "WizALL" Then
                    usrWizAllegro = GenLine
                ElseIf CompFields(0) = "WizBRDSTA" Then
                    usrWizBoardSta = GenLine
                ElseIf CompFields(0) = "WizPADS" Then
                    usrWizPADS = GenLine
                ElseIf CompFields(0) = "WizPNTHN" Then
                    usrWizPantheon = GenLine
                ElseIf CompFields(0) = "WizDraw" Then
                    usrWizDraw = GenLine

                End If
                GenLine = sr.ReadLine
            Loop

            ' When no Lib line was read the accumulator still equals "LibFile=", and usrLibFiles
            ' keeps whatever value it already had.
            If (LibAddrUser = "LibFile=") = False Then
                ' Collapses the leading separator: "LibFile=;C:\a.plb;C:\b.plb" becomes
                ' "LibFile=C:\a.plb;C:\b.plb".
                usrLibFiles = LibAddrUser.Replace("LibFile=;", "LibFile=")
            End If
            If (XrefAddrUser = "XrefFile=") = False Then
                usrXrefFiles = XrefAddrUser.Replace("XrefFile=;", "XrefFile=")
            End If

            ' The session list starts equal to the user's saved list.
            SessionLibFiles = usrLibFiles

            ' Unlike the Lib and Xref lists, this is assigned even when no WizAttrib line was
            ' found, leaving "WizAttrib=".
            usrWizAttrib = WizAddrUser.Replace("WizAttrib=;", "WizAttrib=")
            sr.Close()
            fs.Close()

            ' WriteDat is called only after the reader and stream are closed, so this method no
            ' longer holds the file open.
            WriteDat() 'In case of addition by update
        Catch generate As Exception
            ' Reached for any exception from opening, reading or indexing a line's fields.
            sr.Close()
            fs.Close()
            MsgBox("Incompatable or corrupted .dat file." & ControlChars.CrLf & "Creating New .dat File", MsgBoxStyle.Information)
            ' The backup name swaps ".dat" for ".old", e.g. "USR.dat" becomes "USR.old".
            OldDatFileName = DatFileNameUsedforData.Replace(".dat", ".old")
            ' An existing backup is removed first because the VB Rename function cannot overwrite
            ' an existing file.
            If File.Exists(OldDatFileName) Then Kill(OldDatFileName)
            Rename(DatFileNameUsedforData, DatFileNameUsedforData.Replace(".dat", ".old"))
            ' With the unreadable file moved aside, WriteNewUser produces the replacement profile.
            WriteNewUser()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the profile path, library lists, per-family settings and wizard settings to built-in
    ''' values, all stored as "Key=values" strings matching the keys ReadDat recognises.
    ''' </summary>
    Public Sub SetStdDefaults()
        Dim b As Single
        Dim dfltdat As String

        'Standard initialization variables
        DATPath = ProgramPath
        DatFile = DfltDatName
        ' DefaultDatFile holds the full line text, e.g. "DfltDat=" followed by ProgramPath
        ' combined with DfltDatName.
        DefaultDatFile = "DfltDat=" & Path.Combine(ProgramPath, DfltDatName)
        usrNameSuffix = "User=USR"
        DfltAutoChk = strAutoChk & "YES"

        ' When OptionCalculator is False only four libraries are listed and usrXrefFiles is not
        ' assigned, so it keeps its previous value. Otherwise eleven libraries and eleven
        ' cross-reference files are listed.
        If OptionCalculator = False Then
            usrLibFiles = "LibFile=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb;") & Path.Combine(ProgramPath & "\CAD Data", "BGA7351A.plb;") & Path.Combine(ProgramPath & "\CAD Data", "SMN782.plb;") & Path.Combine(ProgramPath & "\CAD Data", "BGA782.plb")
            'LCD & Optoelectronic are merged into SMN or TH module
        Else
            '..Solder paste, adhesive, and fluxs are now a part of CP-LP
            usrLibFiles = "LibFile=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb;") & Path.Combine(ProgramPath & "\CAD Data", "BGA7351A.plb;") & Path.Combine(ProgramPath & "\CAD Data", "SMN782.plb;") & Path.Combine(ProgramPath & "\CAD Data", "BGA782.plb;") & Path.Combine(ProgramPath & "\CAD Data", "SM_MFR.plb;") & Path.Combine(ProgramPath & "\CAD Data", "TH.plb;") & Path.Combine(ProgramPath & "\CAD Data", "CONNECTORS.plb;") & Path.Combine(ProgramPath & "\CAD Data", "AMP.plb;") & Path.Combine(ProgramPath & "\CAD Data", "MOLEX.plb;") & Path.Combine(ProgramPath & "\CAD Data", "SAMTEC.plb;") & Path.Combine(ProgramPath & "\CAD Data", "Wizard.plb")
            'Xref
            usrXrefFiles = "XrefFile=" & Path.Combine(ProgramPath & "\CAD Data", "Altera.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Dallas.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Discretes & Misc.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Fairchild.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Freescale.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Linear.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Maxim.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "National Semi.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Samsung.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "TI.xrf;") & Path.Combine(ProgramPath & "\CAD Data", "Xilinx.xrf")
        End If

        ' The session library list starts from the defaults just built.
        SessionLibFiles = usrLibFiles

        'BGA~~~
        usrBGA60 = "BGA60=0;-250;150;50;50;50;200"
        ' Each family string is the key, "=", then semicolon-separated values whose count varies
        ' by family: seven for BGA and eleven for CAE. ReadDat replaces a string only when a file
        ' line carries the same key.
        usrBGA40 = "BGA40=0;-200;100;50;50;50;200"
        usrBGA30 = "BGA30=0;-200;100;50;25;50;200"
        usrBGA20 = "BGA20=0;-150;50;20;15;25;200"
        usrBGA0 = "BGA0=0;-150;50;20;10;25;200"
        ' The BGA and LGA library entries point at BGA7351A.plb; every other family library points
        ' at SMN7351A.plb.
        BGAlib = "BGALib=" & Path.Combine(ProgramPath & "\CAD Data", "BGA7351A.plb")

        'CAE~~~
        usrCAE1 = "CAE=0;1;500;-100;400;500;50;50;100;200;200"
        usrCAE10 = "CAE10=0;1;700;-50;500;500;50;50;100;200;200"
        CAElib = "CAELib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'CHP~~~
        usrCHP2 = "CHP2=0;1;350;0;0;250;50;50;50;100;200"
        usrCHP1 = "CHP1=0;1;100;0;0;150;50;50;50;100;200"
        CHPlib = "CHPLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'CHP Array~~~
        usrCHPA1 = "CHPA1=0;1;450;-70;-70;250;50;50;50;100;200;200;200"
        usrCHPA2 = "CHPA2=0;1;300;-70;-70;250;50;50;50;100;200;200;200"
        CHPAlib = "CHPALib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'LCC~~~
        usrLCC = "LCC=0;1;1;550;-150;-140;250;50;50;50;100;200;200;200"
        LCClib = "LCCLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'LGA~~~
        LGAlib = "LGALib=" & Path.Combine(ProgramPath & "\CAD Data", "BGA7351A.plb")

        'MELF~~~
        usrMLF = "MELF=0;1;400;100;50;250;50;50;50;100;200"
        MLFlib = "MLFLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'MOLD~~~
        usrMLD = "MLD=0;1;500;150;-50;250;50;50;50;100;200"
        MLDlib = "MLDLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'OSC~~~
        usrOSCCV = "OSCCV=0;1;0;0;300;250;50;50;50;100;200;0"
        usrOSC2V = "OSC2V=0;1;450;-70;0;250;50;50;50;100;200;200"
        usrOSCJ = "OSCJ=0;1;600;0;200;250;50;50;50;100;200;200"
        usrOSCL = "OSCL=0;1;600;0;200;250;50;50;50;100;200;200"
        OSClib = "OSCLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'PLC~~~
        usrPLC = "PLC127=0;1;0;350;0;30;250;100;50;50;100;200;200;200"
        PLClib = "PLCLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'QFN~~~
        usrQFN1 = "QFN1=0;1;0;300;0;-40;250;50;50;50;100;200;200;200"
        usrQFN2 = "QFN2=0;1;0;300;0;-40;250;50;50;50;100;200;200;200"
        QFNlib = "QFNLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'QFP~~~
        usrQFPGW100 = "QFPGW100=0;1;0;350;350;30;250;50;50;50;100;200;200;200"
        usrQFPGW62 = "QFPGW62=0;1;0;350;350;-20;250;50;50;50;100;200;200;200"
        usrQFPMGW100 = "QFPMGW100=0;1;0;350;350;30;250;50;50;50;100;200;200;200"
        usrQFPMGW62 = "QFPMGW62=0;1;0;350;350;-20;250;50;50;50;100;200;200;200"
        QFPlib = "QFPLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'SO~~~
        usrSOGW100 = "SOGW100=0;1;0;350;350;30;250;50;50;50;100;200;200"
        usrSOGW62 = "SOGW62=0;1;0;350;350;-20;250;50;50;50;100;200;200"
        usrSOMGW100 = "SOMGW100=0;1;0;350;350;30;250;50;50;50;100;200;200"
        usrSOMGW62 = "SOMGW62=0;1;0;350;350;-20;250;50;50;50;100;200;200"
        SOlib = "SOLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'SOJ~~~
        usrSOJ = "SOJ127=0;1;0;350;0;30;250;100;50;50;100;200;200"
        SOJlib = "SOJLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'SON~~~
        usrSON1 = "SON1=0;1;0;300;0;-40;250;50;50;50;100;200;200"
        usrSON2 = "SON2=0;1;0;300;0;-40;250;50;50;50;100;200;200"
        SONlib = "SONLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        'SOT~~~
        usrSOTGW100 = "SOTGW100=0;1;0;350;350;30;250;50;50;50;100;200;200"
        usrSOTGW62 = "SOTGW62=0;1;0;350;350;-20;250;50;50;50;100;200;200"
        usrSOTMGW100 = "SOTMGW100=0;1;0;350;350;30;250;50;50;50;100;200;200"
        usrSOTMGW62 = "SOTMGW62=0;1;0;350;350;-20;250;50;50;50;100;200;200"
        SOTlib = "SOTLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")
        'TO~~~
        usrTO = "TO=0;1;350;350;30;250;50;50;50;100;200;200"
        TOlib = "TOLib=" & Path.Combine(ProgramPath & "\CAD Data", "SMN7351A.plb")

        ' These are the two values ReadDat extracts from a "GenVar=T;X" line.
        GenVar(1) = "T"
        GenVar(2) = "X"

        'Wizard Variables
        usrWizAttrib = "WizAttrib=Description;Standard Name;Also Known As;Manufacturer;Mfr Part Number;On-Line-Link"
        usrWizSetting = "WizSetg=Y;N;Y"

        'Wizard Library and CAD to null as they are not set
        usrWizLibDir = "WizLibDir="
        ' usrWizCADDir first holds the bare directory so that usrWizCADName can be built from it
        ' and from the bare library name. The "WizCADDir=" and "WizLibNam=" prefixes are added
        ' only afterwards, and reordering these lines would embed a prefix inside the path.
        usrWizCADDir = Path.Combine(ProgramPath, "CAD Data")
        usrWizLibName = "Wizard"
        usrWizCADName = "WizCADNam=" & Path.Combine(usrWizCADDir, usrWizLibName & ".plb")
        usrWizCADDir = "WizCADDir=" & usrWizCADDir
        usrWizLibName = "WizLibNam=" & usrWizLibName
        usrWizCADType = "WizCAD=" 'No default


        ' ReadDat has no branches for WizCDSTR, WizORCAD, WizPCAD, WizPROTL or WizPLSNX, so those
        ' five strings are set only here.
        usrWizAllegro = "WizALL=V152"
        usrWizBoardSta = "WizBRDSTA=0"
        usrWizCadStar = "WizCDSTR=26;20;25;27;21;23"
        usrWizOrcad = "WizORCAD=26;20;25;27;21;23"
        usrWizPADS = "WizPADS=26;20;25;27;21;23;A;T;T;V50"
        usrWizPantheon = "WizPNTHN=F"
        usrWizPCad = "WizPCAD=V2004"
        usrWizProtel = "WizPROTL=26;20;25;27;21;23"
        usrWizPulsnx = "WizPLSNX=26;20;25;27;21;23"
        usrWizDraw = "WizDraw=0;"

        'Wizard Draw
        b = (dfltSilkLine * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"
        b = (dfltAssyLine * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dfltCYLine * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dflt3Dline * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dfltSilkTextW * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dfltSilkTextH * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dfltAssyTextW * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dfltAssyTextH * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dfltSMPad * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        usrWizDraw = usrWizDraw & dfltdat & ";"

        b = (dfltPMPad * ConvFactor_mm2u)
        dfltdat = b.ToString("0")
        ' The last value gets no trailing ";", giving "WizDraw=0;" followed by ten
        ' semicolon-separated whole numbers.
        usrWizDraw = usrWizDraw & dfltdat

        'Cycles Default
        usrBGA(1) = usrBGA60
        ' The arrays hold the copies that ReadDat overwrites by key, so a slot keeps this default
        ' only when the file has no line for it.
        usrBGA(2) = usrBGA40
        usrBGA(3) = usrBGA30
        usrBGA(4) = usrBGA20
        usrBGA(5) = usrBGA0
        usrCAE(1) = usrCAE1
        usrCAE(2) = usrCAE10
        usrCHP(1) = usrCHP1
        usrCHP(2) = usrCHP2
        usrCHPA(1) = usrCHPA1
        usrCHPA(2) = usrCHPA2
        usrOSC(1) = usrOSCCV
        usrOSC(2) = usrOSC2V
        usrOSC(3) = usrOSCJ
        usrOSC(4) = usrOSCL
        usrQFN(1) = usrQFN1
        usrQFN(2) = usrQFN2
        usrQFPGW(1) = usrQFPGW100
        usrQFPGW(2) = usrQFPGW62
        usrQFPGW(3) = usrQFPMGW100
        usrQFPGW(4) = usrQFPMGW62
        usrSOGW(1) = usrSOGW100
        usrSOGW(2) = usrSOGW62
        usrSOGW(3) = usrSOMGW100
        usrSOGW(4) = usrSOMGW62
        usrSON(1) = usrSON1
        usrSON(2) = usrSON2
        usrSOTGW(1) = usrSOTGW100
        usrSOTGW(2) = usrSOTGW62
        usrSOTGW(3) = usrSOTMGW100
        usrSOTGW(4) = usrSOTMGW62
    End Sub

    ''' <summary>
    ''' Opens the calculator chosen in the type-selection form.
    ''' </summary>
    Private Sub SelectCalculator() Handles childformSelType.SelTypeOK
        ' ZENVEREXComponent is emptied on this path, whereas the search and edit viewers decrypt
        ' it before opening a calculator.
        ZENVEREXComponent = ""

        ' Recorded before OpenCalculator because the calculators' Closed handlers call
        ' frmCallingCalculator.Activate.
        frmCallingCalculator = childformSelType
        OpenCalculator()
    End Sub

    ''' <summary>
    ''' Re-enables the toolbar button when the type-selection form closes.
    ''' </summary>
    Private Sub SelTypeClose(ByVal sender As Object, ByVal e As EventArgs) Handles childformSelType.Closed
        'Enable the SMD Calculator Button
        ToolBarButtonSMDCalc.Enabled = True
        Me.Refresh()
    End Sub

#Region " Common Menu Events "
    'These Sub procedures that serve two or more events are listed here.

    Private Sub UpdateWeb() Handles WUPDDLG.OpenWebPage
        ' Routes the update dialog's web request to the shared WebLink routine.
        WebLink()
    End Sub
#End Region
#End Region

#Region " EditPLB Events "
    ''' <summary>
    ''' Shows the search-preference dialog on request from the PLB editor.
    ''' </summary>
    Private Sub OpenEditPref() Handles childformEditPLB.OpenSearchPref
        'This subroutine is initiated when the EditPLBDlgWindow is initiated
        SRCHPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens a calculator for the component chosen in the PLB editor, taking the calculator name
    ''' from the first field of the decrypted component text.
    ''' </summary>
    Private Sub EditSMDViewer() Handles childformEditPLB.ViewSearch
        Dim n As Integer
        Dim result As IEnumerator
        Dim field() As String

        Try
            n = 0
            ' Decryption uses ComponentPW, and the result is split at ";". A decryption or split
            ' failure is reported by the Catch below, and no calculator is opened.
            field = DecryptComponent(ZENVEREXComponent, ComponentPW).Split(CType(";", Char))
            result = field.GetEnumerator
            ' Every field is enumerated but only the first is kept: decrypted text "A;B;C" sets
            ' UseCalculator to "A".
            Do While result.MoveNext
                n = n + 1
                If n = 1 Then
                    UseCalculator = result.Current.ToString
                End If
            Loop
            ' InputFromSearch is True only while OpenCalculator runs; it is reset after the Try on
            ' both success and failure.
            InputFromSearch = True
            frmCallingCalculator = childformEditPLB
            OpenCalculator()
        Catch gen As Exception
            MsgBox("Error reading data stream", MsgBoxStyle.Critical)
        End Try
        InputFromSearch = False
    End Sub

    ''' <summary>
    ''' Routes the editor's web request to WebLink.
    ''' </summary>
    Private Sub EditWebViewer() Handles childformEditPLB.WebSearch
        WebLink()
    End Sub

    ''' <summary>
    ''' Re-enables the EditPLB toolbar button once the editor closes.
    ''' </summary>
    Private Sub EditPLBClose(ByVal sender As Object, ByVal e As EventArgs) Handles childformEditPLB.Closed
        'Enable the EditPLB Button
        ToolBarButtonEditPLB.Enabled = True
        Me.Refresh()
    End Sub
#End Region

#Region " Search the Libraries Events "
    ''' <summary>
    ''' Shows the search-preference dialog for the search form.
    ''' </summary>
    Private Sub OpenSearchPref() Handles childformSearch.OpenSearchPref
        SRCHPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the cross-reference preference dialog.
    ''' </summary>
    Private Sub OpenXrefPref() Handles childformSearch.OpenXrefPref
        'XREFPDLG
        XREFPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the wizard dialog modally from the search form.
    ''' </summary>
    Private Sub OpenSearchWizard() Handles childformSearch.WizardSearch
        WIZDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same steps as EditSMDViewer, except that the search form is recorded as the calling form.
    ''' </summary>
    Private Sub SearchResultsSMDViewer() Handles childformSearch.ViewSearch
        Dim n As Integer
        Dim result As IEnumerator
        Dim field() As String

        Try
            n = 0
            ' The first ";"-separated field of the decrypted component selects the calculator.
            field = DecryptComponent(ZENVEREXComponent, ComponentPW).Split(CType(";", Char))
            result = field.GetEnumerator
            Do While result.MoveNext
                n = n + 1
                If n = 1 Then
                    UseCalculator = result.Current.ToString
                End If
            Loop
            InputFromSearch = True
            frmCallingCalculator = childformSearch
            OpenCalculator()
        Catch gen As Exception
            MsgBox("Error reading data stream", MsgBoxStyle.Critical)
        End Try
        ' Cleared whether OpenCalculator succeeded or the Catch ran.
        InputFromSearch = False
    End Sub

    ''' <summary>
    ''' Routes the search form's web request to WebLink.
    ''' </summary>
    Private Sub SearchResultsWebViewer() Handles childformSearch.WebSearch
        WebLink()
    End Sub

    ''' <summary>
    ''' Re-enables the Search toolbar button when the search form closes.
    ''' </summary>
    Private Sub SearchClose(ByVal sender As Object, ByVal e As EventArgs) Handles childformSearch.Closed
        ToolBarButtonSearch.Enabled = True
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' A single handler serves both the search and cross-reference preference dialogs, and each
    ''' save is written through WriteDat.
    ''' </summary>
    Private Sub SearchPrefSave() Handles SRCHPDLG.SearchPrefSave, XREFPDLG.ListPrefSave
        WriteDat()
    End Sub

    ''' <summary>
    ''' Shows the wizard preference dialog from the wizard dialog.
    ''' </summary>
    Private Sub OpenWizPref() Handles WIZDLG.OpenWizPref
        'WIZPDLG
        WIZPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Persists wizard preferences through WriteDat.
    ''' </summary>
    Private Sub WizPrefSave() Handles WIZPDLG.WizPrefSave
        WriteDat()
    End Sub
#End Region

#Region " BGA Events "
    ''' <summary>
    ''' The BGA calculator opens the same wizard dialog as the search form.
    ''' </summary>
    Private Sub OpenBGAWizard() Handles childformBGA.OpenBGAWizard
        WIZDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Routes the BGA calculator's web request to WebLink.
    ''' </summary>
    Private Sub BGAWeb() Handles childformBGA.BGAWeb
        WebLink()
    End Sub

    Private Sub BGAParseFail() Handles childformBGA.BGAParseFail
        ' Closing first raises the Closed handler below, which reactivates the calling form before
        ' ParseMessage runs.
        childformBGA.Close()
        ParseMessage()
    End Sub

    Private Sub BGAClose(ByVal sender As Object, ByVal e As EventArgs) Handles childformBGA.Closed
        ' frmCallingCalculator must have been set before the calculator opened; it is reactivated
        ' on close.
        frmCallingCalculator.Activate()

        ' Clearing frmOpenCalculator marks that no calculator is open.
        frmOpenCalculator = Nothing
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Shows the BGA preference dialog.
    ''' </summary>
    Private Sub OpenBGAPref() Handles childformBGA.OpenBGAPref
        BGAPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Persists BGA preferences through WriteDat.
    ''' </summary>
    Private Sub BGAPrefSave() Handles BGAPDLG.BGAPrefSave
        WriteDat()
    End Sub
#End Region

#Region " LGA Events "
    ''' <summary>
    ''' The LGA preference dialog is requested through the BGA calculator form's event.
    ''' </summary>
    Private Sub OpenLGAPref() Handles childformBGA.OpenLGAPref
        LGAPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Persists LGA preferences through WriteDat.
    ''' </summary>
    Private Sub LGAPrefSave() Handles LGAPDLG.LGAPrefSave
        WriteDat()
    End Sub
#End Region

#Region " CAE Events "
    ''' <summary>
    ''' Shows the CAE preference dialog.
    ''' </summary>
    Private Sub OpenCAEPref() Handles childformCAE.OpenCAEPref
        'This subroutine is initiated when the FormPref window is initiated
        CAEPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the wizard dialog modally from the CAE calculator.
    ''' </summary>
    Private Sub OpenCAEWizard() Handles childformCAE.OpenCAEWizard
        WIZDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Routes the CAE calculator's web request to WebLink.
    ''' </summary>
    Private Sub CAEWeb() Handles childformCAE.CAEWeb
        WebLink()
    End Sub

    ''' <summary>
    ''' Returns focus to the form that opened the CAE calculator and clears frmOpenCalculator.
    ''' </summary>
    Private Sub caeClose(ByVal sender As Object, ByVal e As EventArgs) Handles childformCAE.Closed
        frmCallingCalculator.Activate()
        frmOpenCalculator = Nothing
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Closing before ParseMessage lets caeClose reactivate the calling form first.
    ''' </summary>
    Private Sub CAEPrefParseFail() Handles childformCAE.CAEParseFail
        childformCAE.Close()
        ParseMessage()
    End Sub

    ''' <summary>
    ''' Persists CAE preferences through WriteDat.
    ''' </summary>
    Private Sub CAEPrefSave() Handles CAEPDLG.CAEPrefSave
        'This subroutine is initiated when the FormPref window is initiated
        WriteDat()
    End Sub
#End Region

#Region " Chip Events "
    ''' <summary>
    ''' Opens the wizard dialog modally from the chip calculator.
    ''' </summary>
    Private Sub OpenCHPWizard() Handles childformChip.OpenCHPWizard
        WIZDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Routes the chip calculator's web request to WebLink.
    ''' </summary>
    Private Sub CHPWeb() Handles childformChip.CHPWeb
        WebLink()
    End Sub

    ''' <summary>
    ''' Closing before ParseMessage lets ChipClose reactivate the calling form first.
    ''' </summary>
    Private Sub CHPPrefParseFail() Handles childformChip.CHPParseFail
        childformChip.Close()
        ParseMessage()
    End Sub

    ''' <summary>
    ''' Returns focus to the calling form and marks that no calculator is open.
    ''' </summary>
    Private Sub ChipClose(ByVal sender As Object, ByVal e As EventArgs) Handles childformChip.Closed
        frmCallingCalculator.Activate()
        frmOpenCalculator = Nothing
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Shows the chip preference dialog.
    ''' </summary>
    Private Sub OpenCHPPref() Handles childformChip.OpenCHPPref
        'This subroutine is initiated when the ChipFormPref window is initiated
        CHPPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Persists chip preferences through WriteDat.
    ''' </summary>
    Private Sub CHPPrefSave() Handles CHPPDLG.CHPPrefSave
        'This subroutine is initiated when the FormPref window is initiated
        WriteDat()
    End Sub
#End Region

#Region " Chip Array Events "
    ''' <summary>
    ''' Shows the chip-array preference dialog.
    ''' </summary>
    Private Sub OpenCHPAPref() Handles childformCHPA.OpenCHPAPref
        'This subroutine is initiated when the ChipFormPref window is initiated
        CHPAPDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the wizard dialog modally from the chip-array calculator.
    ''' </summary>
    Private Sub OpenCHPAWizard() Handles childformCHPA.OpenCHPAWizard
        WIZDLG.ShowDialog()
    End Sub

    ''' <summary>
    ''' Routes the chip-array calculator's web request to WebLink.
    ''' </summary>
    Private Sub CHPAWeb() Handles childformCHPA.CHPAWeb
        WebLink()
    End Sub

    ''' <summary>
    ''' Returns focus to the calling form and clears frmOpenCalculator when the chip-array
    ''' calculator closes.
    ''' </summary>
    Private Sub CHPAClose(ByVal sender As Object, ByVal e As EventArgs) Handles childformCHPA.Closed
        frmCallingCalculator.Activate()
        frmOpenCalculator = Nothing
        Me.Refresh()
    End Sub
#End Region

End Class
#End Region
