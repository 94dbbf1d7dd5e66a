' Declares the state of the application's main form and starts it: a long run of fields holding
' licensing, version, path, settings and per-package data, then a Main entry point that runs one
' MainForm1 on a message loop. Shared fields belong to the class rather than to a form, so any
' code can read or write them through the class name, and every instance sees the same values for
' the life of the process. Private fields start fresh on each form. Shared initializers, such as
' the unit conversion factors and version strings, run once, in declaration order, before the
' class is first used.
#Region " Imports "

Imports System.IO
Imports System.Math
Imports System.ComponentModel
Imports System.Management

#End Region

Partial Public Class MainForm1
    Inherits System.Windows.Forms.Form

#Region " Controls and Dialogs "

    Private components As System.ComponentModel.IContainer

#End Region

#Region " Web Version Update "

#Region " Global Variables "

    ''' <summary>
    ''' Instance fields without initializers start at their type defaults: 0.0 for Double, False for
    ''' Boolean, Nothing for strings and object references.
    ''' </summary>
    Private DatCompatibility As Double
    Private Viewer As Boolean
    Private EnablePanelOff As Boolean
    Private frmOpenCalculator As System.Windows.Forms.Form
    Private frmCallingCalculator As System.Windows.Forms.Form
    Private strComputerName As String
    Private strMACAddress As String
    Private strProcID As String
    Private strDriveName As String
    Private strDriveSN As String
    ''' <summary>
    ''' An unset DateTime holds DateTime.MinValue rather than Nothing, so a test for "no date yet"
    ''' must compare against that value.
    ''' </summary>
    Private NewLicReqdDate As DateTime
    ''' <summary>
    ''' An ArrayList stores its elements as Object, so reading one back needs a cast or a late-bound
    ''' call.
    ''' </summary>
    Private Blacklist As System.Collections.ArrayList
    Private BetaVersion As Boolean
    Private AcademicVersion As Boolean
    Private strRegName As String
    Private strRegCompany As String
    Private strRegSerial As String
    Private strRegInfo As String
    Private strRegChk4Updt As String
    Private RegKey As String
    Private ChkVerWebAddr As String
    Private ZENVEREXWebcast As String
    Private IPCWebHomeAddr As String
    ''' <summary>
    ''' Because this is declared As Object, calls made through it are resolved at run time, so a
    ''' misspelled member fails only when that line executes.
    ''' </summary>
    Private WshShell As Object

    Private RegisteredVersion As Boolean
    ''' <summary>
    ''' Shared flags are process-wide: a second MainForm1 instance would see and overwrite the same
    ''' values as the first.
    ''' </summary>
    Public Shared EvalVersion As Boolean
    Public Shared TimedVersion As Boolean
    Public Shared strUserName As String
    Public Shared strCompanyName As String
    Public Shared strSerialNumber As String
    Public Shared LicenseFile As String
    Public Shared strLicenseType As String
    Public Shared strCalcExpDate As String
    Public Shared strLibExpDate As String
    Public Shared strAllegroExpDate As String
    Public Shared strBoardstaExpDate As String
    Public Shared strCadstarExpDate As String
    Public Shared strExpExpDate As String
    Public Shared strOrcadExpDate As String
    Public Shared strPadsExpDate As String
    Public Shared strPadsAExpDate As String
    Public Shared strPcadExpDate As String
    Public Shared strPanExpDate As String
    Public Shared strProtelExpDate As String
    Public Shared strPulsExpDate As String
    Private TimedDays As Integer
    Public Shared TimedDaysLeft As Integer
    Private strExpirationDate As String
    Public Shared strLastUsedDate As String
    Private AbortRegistration As Boolean
    Public Shared FatalError As Boolean
    Public Shared txtLicense As String
    ''' <summary>
    ''' Like Blacklist, this is an untyped ArrayList that stays Nothing until an instance is
    ''' assigned.
    ''' </summary>
    Private LineItems As System.Collections.ArrayList

#End Region

#End Region

#Region " Version Control "

    Public Shared OptionCalculator As Boolean
    Public Shared OptionLibrarian As Boolean
    Public Shared OptionWizard As Boolean

    Private DfltDatFileHeader As String
    Private DatFileHeader As String
    Private strDatFileHeader As String
    Private LicenseKey As String
    Private RegistryKey As String

    Public Shared AllegroLicense As Boolean
    Public Shared BoardStationLicense As Boolean
    Public Shared CadstarLicense As Boolean
    Public Shared ExpeditionLicense As Boolean
    Public Shared OrcadLicense As Boolean
    Public Shared PADSLicense As Boolean
    Public Shared PadsAsciiLicense As Boolean
    Public Shared PantheonLicense As Boolean
    Public Shared PCadLicense As Boolean
    Public Shared ProtelLicense As Boolean
    Public Shared PulsonixLicense As Boolean

#End Region

#Region " Data File Name Processing "

    Public Shared ProgramPath As String
    Public Shared WizPluginPath As String
    Public Shared WizPFileName As String
    Public Shared WizDfileName As String
    Public Shared WizCADDir As String
    Public Shared DATPath As String
    Private DfltDatName As String
    Private DfltDatPath As String
    Public Shared DfltAutoChk As String
    Public Shared DatFile As String
    Public Shared DefaultDatFile As String

#End Region

#Region " ZENVEREX Structures "

    Public Shared strParseError As String
    Public Shared ZENVEREXComponent As String
    Public Shared ZENVEREXProcess As String
    Public Shared ZENVEREXLand As String

#End Region

#Region " Settings Variables "

    Public Shared dataLink As String
    Public Shared BuildBatch As Boolean
    Public Shared SaveBatch As Boolean
    Public Shared UseCalculator As String
    Public Shared HasFiducials As String
    Public Shared dataElements As Integer
    ''' <summary>
    ''' No size is given, so this stays Nothing until an array is assigned; indexing it before then
    ''' throws a NullReferenceException.
    ''' </summary>
    Public Shared dataElement As Single()
    Public Shared UseMySettings As String
    Public Shared UseEnvironment As String
    Public Shared LandName As String
    Public Shared strGenVar As String
    Public Shared strEnvironment As String
    Public Shared strFamily As String
    Public Shared usrLibFiles As String
    Public Shared SessionLibFiles As String
    Public Shared usrXrefFiles As String
    Public Shared usrWizAttrib As String
    Public Shared NewPart As Boolean
    Public Shared usrWizSetting As String
    Public Shared usrWizLibDir As String
    Public Shared usrWizLibName As String
    Public Shared usrWizCADName As String
    Public Shared usrWizCADDir As String
    Public Shared usrNameSuffix As String
    Public Shared usrWizCADType As String
    Public Shared usrWizAllegro As String
    Public Shared usrWizBoardSta As String
    Public Shared usrWizCadStar As String
    Public Shared usrWizOrcad As String
    Public Shared usrWizPADS As String
    Public Shared usrWizPantheon As String
    Public Shared usrWizPCad As String
    Public Shared usrWizProtel As String
    Public Shared usrWizPulsnx As String
    Public Shared usrWizDraw As String
    Public Shared usrBGA60 As String
    Public Shared usrBGA40 As String
    ''' <summary>
    ''' Each usr value here is Shared, while its dflt counterpart is a per-form instance field, so
    ''' defaults are not shared between forms the way user values are.
    ''' </summary>
    Private dfltBGA40 As String
    Public Shared usrBGA30 As String
    Private dfltBGA30 As String
    Public Shared usrBGA20 As String
    Private dfltBGA20 As String
    Public Shared usrBGA0 As String
    Private dfltBGA0 As String
    Public Shared BGAlib As String
    Public Shared usrCAE1 As String
    Private dfltCAE1 As String
    Public Shared usrCAE10 As String
    Private dfltCAE10 As String
    Public Shared CAElib As String
    Public Shared usrCHP2 As String
    Private dfltCHP2 As String
    Public Shared usrCHP1 As String
    Private dfltCHP1 As String
    Public Shared CHPlib As String
    Public Shared usrCHPA1 As String
    Private dfltCHPA1 As String
    Public Shared usrCHPA2 As String
    Private dfltCHPA2 As String
    Public Shared CHPAlib As String
    Public Shared usrLCC As String
    Private dfltLCC As String
    Public Shared strLCC As String
    Public Shared LCClib As String
    Public Shared LGAlib As String
    Public Shared usrMLF As String
    Private dfltMLF As String
    Public Shared strMLF As String
    Public Shared MLFlib As String
    Public Shared usrMLD As String
    Private dfltMLD As String
    Public Shared strMLD As String
    Public Shared MLDlib As String
    Public Shared usrOSCCV As String
    Private dfltOSCCV As String
    Public Shared usrOSC2V As String
    Private dfltOSC2V As String
    Public Shared usrOSCJ As String
    Private dfltOSCJ As String
    Public Shared usrOSCL As String
    Private dfltOSCL As String
    Public Shared OSClib As String
    Public Shared usrPLC As String
    Private dfltPLC As String
    Public Shared strPLC As String
    Public Shared PLClib As String
    Private dfltQFN1 As String
    Private dfltQFN2 As String
    Public Shared usrQFN1 As String
    Public Shared usrQFN2 As String
    Public Shared QFNlib As String
    Public Shared usrQFPGW100 As String
    Private dfltQFPGW100 As String
    Public Shared usrQFPGW62 As String
    Private dfltQFPGW62 As String
    Public Shared usrQFPMGW100 As String
    Private dfltQFPMGW100 As String
    Public Shared usrQFPMGW62 As String
    Private dfltQFPMGW62 As String
    Public Shared QFPlib As String
    Public Shared usrSOGW100 As String
    Private dfltSOGW100 As String
    Public Shared usrSOGW62 As String
    Private dfltSOGW62 As String
    Public Shared usrSOMGW100 As String
    Private dfltSOMGW100 As String
    Public Shared usrSOMGW62 As String
    Private dfltSOMGW62 As String
    Public Shared SOlib As String
    Public Shared usrSOJ As String
    Private dfltSOJ As String
    Public Shared strSOJ As String
    Public Shared SOJlib As String
    Private dfltSON1 As String
    Private dfltSON2 As String
    Public Shared usrSON1 As String
    Public Shared usrSON2 As String
    Public Shared SONlib As String
    Public Shared usrSOTGW100 As String
    Private dfltSOTGW100 As String
    Public Shared usrSOTGW62 As String
    Private dfltSOTGW62 As String
    Public Shared usrSOTMGW100 As String
    Private dfltSOTMGW100 As String
    Public Shared usrSOTMGW62 As String
    Private dfltSOTMGW62 As String
    Public Shared SOTlib As String
    Public Shared usrTO As String
    Private dfltTO As String
    Public Shared strTO As String
    Public Shared TOlib As String
    Private Searchstring As String
    Private Found As Boolean
    Private MsgNoData As String
    Public Shared CalculationFailed As Boolean

#End Region

#Region " Program Version Control "

    ' Program Versioning rules: X.Y.Z for customers, A.B.C.D for developers
    ' A=Main version = V4
    ' B=Version = V4.20
    ' C=Variation = V4.20.03
    ' D=Build

    Public Shared ProgramVersionDate As DateTime = #3/24/2006#

    ''' <summary>
    ''' Build and Variation carry their own leading dots, so plain concatenation of the three
    ''' strings gives "Version 4.20.03".
    ''' </summary>
    Public Shared Version As String = "Version 4"
    Public Shared Build As String = ".20"
    Public Shared Variation As String = ".03"

#End Region

#Region " Constants and Defaults "

    Public Shared ZENVEREXWebHomeAddr As String = "http://www.vendor.example"

    ''' <summary>
    ''' Multiplying by this scales a value down by 1000, for example 2540 * 0.001 = 2.54;
    ''' ConvFactor_mm2u is the inverse, stored as an Integer.
    ''' </summary>
    Public Shared ConvFactor_u2mm As Single = 0.001F
    Public Shared ConvFactor_mm2u As Integer = 1000
    Public Shared ConvFactor_u2Mils As Double = 39.37007874015748
    ''' <summary>
    ''' This evaluates to 0.0254, the reciprocal of the line above. Shared initializers run in
    ''' textual order, so it must stay below ConvFactor_u2Mils; if it came first, it would divide by
    ''' 0.0 and yield Infinity.
    ''' </summary>
    Public Shared ConvFactor_Mils2u As Double = 1 / ConvFactor_u2Mils

    Public Shared strAutoChk As String = "AutoChk="
    Public Shared ELMEDEX_Help As String = "ELMEDEX_V4"
    ''' <summary>
    ''' A VB array bound is the highest index, not the count, so GenVar(2) has three elements,
    ''' indices 0 to 2, each starting as Nothing.
    ''' </summary>
    Public Shared GenVar(2) As String

    ''' <summary>
    ''' These defaults are Public Shared fields, not constants, so any code may overwrite them, and
    ''' every later reader sees the changed value.
    ''' </summary>
    Public Shared dfltSilkLine As Single = 0.2F
    Public Shared dfltAssyLine As Single = 0.1F
    Public Shared dfltCYLine As Single = 0.05F
    Public Shared dflt3Dline As Single = 0.001F
    Public Shared dfltSilkTextW As Single = 0.15F
    Public Shared dfltSilkTextH As Single = 1.5F
    Public Shared dfltAssyTextW As Single = 0.15F
    Public Shared dfltAssyTextH As Single = 1.5F
    ''' <summary>
    ''' Both pad defaults start at 0.0.
    ''' </summary>
    Public Shared dfltSMPad As Single = 0.0F
    Public Shared dfltPMPad As Single = 0.0F

    ''' <summary>
    ''' RowNumber(20) holds 21 strings, indices 0 through 20.
    ''' </summary>
    Public Shared RowNumber(20) As String
    ''' <summary>
    ''' Unlike the Private dflt fields, this default is Shared and initialized here: a
    ''' semicolon-delimited list of six numbers.
    ''' </summary>
    Public Shared dfltBGA60 As String = "-250;150;50;50;50;200"
    ''' <summary>
    ''' usrBGA and strBGA have upper bound 5, matching the first dimension of refBGAProc.
    ''' </summary>
    Public Shared usrBGA(5) As String
    Public Shared strBGA(5) As String
    ''' <summary>
    ''' A two-dimensional bound of (5, 13) gives 6 rows of 14 columns, 84 Doubles in all, each
    ''' starting at 0.0.
    ''' </summary>
    Public Shared refBGAProc(5, 13) As Double
    Public Shared usrCAE(2) As String
    Public Shared strCAE(2) As String
    ''' <summary>
    ''' refCAEProc and refChipProc share the shape (2, 28): 3 rows of 29 values.
    ''' </summary>
    Public Shared refCAEProc(2, 28) As Double
    Public Shared refChipProc(2, 28) As Double
    Public Shared usrCHP(2) As String
    Public Shared strCHP(2) As String
    Public Shared usrCHPA(2) As String
    Public Shared strCHPA(2) As String
    Public Shared refCHPAProc(2, 32) As Double
    ''' <summary>
    ''' The one-dimensional reference arrays are sized by upper bound too, so refLCCProc(33) holds
    ''' 34 Doubles.
    ''' </summary>
    Public Shared refLCCProc(33) As Double
    Public Shared refMELFProc(28) As Double
    Public Shared refMLDProc(28) As Double
    Public Shared usrOSC(4) As String
    Public Shared strOSC(4) As String
    Public Shared refOSCProc(4, 30) As Double
    Public Shared refPLCProc(35) As Double
    Public Shared usrQFN(2) As String
    Public Shared refQFNProc(2, 33) As Double
    Public Shared strQFN(2) As String
    Public Shared usrQFPGW(4) As String
    Public Shared strQFPGW(4) As String
    Public Shared refQFPProc(4, 35) As Double
    Public Shared usrSOGW(4) As String
    Public Shared strSOGW(4) As String
    Public Shared refSOProc(4, 33) As Double
    Public Shared refSOJProc(33) As Double
    Public Shared usrSON(2) As String
    Public Shared strSON(2) As String
    Public Shared refSONProc(2, 31) As Double
    Public Shared usrSOTGW(4) As String
    Public Shared strSOTGW(4) As String
    Public Shared refSOTProc(4, 33) As Double
    Public Shared refTOProc(30) As Double

    ''' <summary>
    ''' InputFromSearch and HelpFound are the only Boolean flags in this block with explicit
    ''' initializers; False is also their default.
    ''' </summary>
    Public Shared InputFromSearch As Boolean = False
    Public Shared HelpFound As Boolean = False

#End Region

#Region " Entry Point "

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for features such as the clipboard, drag and
    ''' drop and common dialogs, so Main must keep this attribute.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run shows the form and pumps messages on this thread, blocking until the
        ' form closes. When it returns, Main ends and the process exits.
        Application.Run(New MainForm1())
    End Sub

#End Region

End Class
