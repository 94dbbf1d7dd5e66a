Option Strict Off
Option Explicit On 
Partial Class MainForm1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        DatCompatibility = 4.1
        Viewer = True
        REGDLG = New Register()
        ABTDLG = New About()
        WUPDDLG = New WebUpdate()
        UPRMDLG = New UpdateReminder()
        EnablePanelOff = False
        NewLicReqdDate = #3/3/2007#
        BetaVersion = False
        AcademicVersion = False
        strRegName = "Name"
        strRegCompany = "Company"
        strRegSerial = "Serial"
        strRegInfo = "RegInfo"
        strRegChk4Updt = "Chk4Updt"
        RegKey = "HKLM\SOFTWARE\PrivaRio\LP"
        ChkVerWebAddr = "http://www.footprintvendor.example/ver/lp.txt"
        ZENVEREXWebcast = "http://www.footprintvendor.example/demo"
        IPCWebHomeAddr = "http://www.ipc.org"
        strDatFileHeader = "PrivaRio LP User Profile "
        RegistryKey = "REGISTRY_KEY_PLACEHOLDER"
        SRCHDLG = New Search()
        SRCHPDLG = New SearchPref()
        EDTPDLG = New EditPLB()
        XREFPDLG = New XrefPref()
        WIZDLG = New Wiz1_IO()
        WIZPDLG = New WizPref()
        BGADLG = New BGA()
        BGAPDLG = New BGAPref()
        CAEDLG = New CAE()
        CAEPDLG = New CAEPref()
        CHPDLG = New Chip()
        CHPADLG = New CHPA()
        CHPAPDLG = New CHPAPref()
        CHPPDLG = New ChpPref()
        LCCDLG = New LCC()
        LCCPDLG = New LCCPref()
        LGAPDLG = New LGAPref()
        MLFDLG = New MELF()
        MLFPDLG = New MLFPref()
        MLDDLG = New MLD()
        MLDPDLG = New MldPref()
        OSCDLG = New OSC()
        OSCPDLG = New OSCPref()
        PLCPDLG = New PLCPref()
        QFPDLG = New QFP()
        QFPPDLG = New QFPPref()
        QFNDLG = New QFN()
        QFNPDLG = New QFNPref()
        SODLG = New SO()
        SOICPDLG = New SOICPref()
        SOJPDLG = New SOJPref()
        SONDLG = New SON()
        SONPDLG = New SONPref()
        SOT23DLG = New SOT23()
        SOTPDLG = New SOTPref()
        SOT223DLG = New SOT223()
        TODLG = New _TO()
        TOPDLG = New TOPref()
        VIADLG = New ViaCalc()
        PTHPadDLG = New PTH_PAD()
        SELDLG = New SelType()
        LDSDLG = New LeadStyle()
        DfltDatName = "default.dat"
        dfltBGA40 = "-200;100;50;50;50;200"
        dfltBGA30 = "-200;100;50;25;25;200"
        dfltBGA20 = "-100;50;20;15;25;200"
        dfltBGA0 = "-100;50;20;10;25;200"
        dfltCAE1 = "700;0;500;1000;500;-100;400;500;300;-200;300;250;50;50;50;100;200"
        dfltCAE10 = "1000;0;600;1000;700;-50;500;500;400;-100;400;250;50;50;50;100;200"
        dfltCHP2 = "550;0;50;500;350;0;0;250;150;0;-50;100;50;50;50;100;200"
        dfltCHP1 = "300;0;50;200;200;0;0;150;100;0;-50;100;50;50;50;100;200"
        dfltCHPA1 = "550;-50;-50;500;450;-70;-70;250;350;-100;-100;100;50;50;50;100;200;200;200"
        dfltCHPA2 = "400;-50;-50;500;300;-70;-70;250;200;-100;-100;100;50;50;50;100;200;200;200"
        dfltLCC = "650;250;50;500;550;150;-50;250;450;50;-150;100;50;50;50;100;200;200;200"
        dfltMLF = "600;200;10;500;400;100;50;250;200;20;10;100;50;50;50;100;200"
        dfltMLD = "800;250;10;500;500;150;-50;250;200;70;-100;100;50;50;50;100;200"
        dfltOSCCV = "0;100;350;500;0;0;250;250;0;-50;150;100;50;50;50;100;200;200"
        dfltOSC2V = "550;-20;70;500;450;-70;0;250;350;-100;-70;100;50;50;50;100;200;200"
        dfltOSCJ = "800;100;300;500;600;0;200;250;400;-100;100;100;50;50;50;100;200;200"
        dfltOSCL = "800;100;300;500;600;00;200;250;400;-100;100;100;50;50;50;100;200;200"
        dfltPLC = "550;100;50;500;50;350;0;30;250;50;150;-100;10;100;50;50;50;100;200;200;200"
        dfltQFN1 = "400;0;-40;500;300;0;-40;250;200;0;-40;100;50;50;50;100;200;200;200"
        dfltQFN2 = "0;0;50;500;0;0;0;250;0;0;-50;100;50;50;50;100;200;200;200"
        dfltQFPGW100 = "550;450;50;500;50;350;350;30;250;50;150;250;10;100;50;50;50;100;200;200;200"
        dfltQFPGW62 = "550;450;10;500;50;350;350;-20;250;50;150;250;-40;100;50;50;50;100;200;200;200"
        dfltQFPMGW100 = "550;250;50;500;50;350;150;30;250;50;150;50;10;100;50;50;50;100;200;200;200"
        dfltQFPMGW62 = "550;250;10;500;50;350;150;-20;250;50;150;50;-40;100;50;50;50;100;200;200;200"
        dfltSOGW100 = "550;450;50;500;50;350;350;30;250;50;150;250;10;100;50;50;50;100;200;200"
        dfltSOGW62 = "550;450;10;500;50;350;350;-20;250;50;150;250;-40;100;50;50;50;100;200;200"
        dfltSOMGW100 = "550;250;50;500;50;350;150;30;250;50;150;50;10;100;50;50;50;100;200;200"
        dfltSOMGW62 = "550;250;10;500;50;350;150;-20;250;50;150;50;-40;100;50;50;50;100;200;200"
        dfltSOJ = "550;100;50;500;50;350;0;30;250;50;150;-100;10;100;50;50;50;100;200;200"
        dfltSON1 = "400;0;-40;500;300;0;-40;250;200;0;-40;100;50;50;50;100;200;200"
        dfltSON2 = "0;0;50;500;30;0;0;250;0;0;-50;100;50;50;50;100;200;200"
        dfltSOTGW100 = "550;450;50;500;50;350;350;30;250;50;150;250;10;100;50;50;50;100;200;200"
        dfltSOTGW62 = "550;450;10;500;50;350;350;-20;250;50;150;250;-40;100;50;50;50;100;200;200"
        dfltSOTMGW100 = "550;250;50;500;50;350;150;30;250;50;150;50;10;100;50;50;50;100;200;200"
        dfltSOTMGW62 = "550;250;10;500;50;350;150;-20;250;50;150;50;-40;100;50;50;50;100;200;200"
        dfltTO = "550;450;80;500;350;350;30;250;150;250;10;100;50;50;50;100;200;200"
        MsgNoData = "No data available for this part"
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PanelStart As System.Windows.Forms.Panel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PictureBoxIPC As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxZENVEREX As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCalculatorOn As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxViewerOn As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxWizardOn As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxLibrarianOn As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents LabelLicenseType As System.Windows.Forms.Label
    Friend WithEvents PictureBoxWizard As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCalculator As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxIPCViewer As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxLibrarian As System.Windows.Forms.PictureBox
    Friend WithEvents LabelTimed As System.Windows.Forms.Label
    Friend WithEvents PictureBoxLeadFreeIPC As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxLeadFree As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents LabelLicenseDescr As System.Windows.Forms.Label
    Friend WithEvents PictureBoxEvalVersion As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonArrange As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSearch As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonEditPLB As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonUserProfile As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonseparator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSMDCalc As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPTHCalc As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonViaCalc As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSeparator4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonAbout As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWebcast As System.Windows.Forms.ToolBarButton
End Class
