' Declares the fields that hold the main window's child forms, calculators and dialogs. Each is
' WithEvents, so event handlers elsewhere in the MainForm1 partial class can respond to whichever
' instance is assigned. Option Strict Off allows late binding and implicit narrowing in this file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class MainForm1
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Each field is Nothing until an instance is assigned, and reassigning it moves any Handles
    ''' bindings to the new object.
    ''' </summary>
    Private WithEvents childformBGA As BGA
    Private WithEvents childformCHPA As CHPA
    Private WithEvents childformOSC As OSC
    Private WithEvents childform_TO As _TO

    Private WithEvents childformCAE As CAE
    Private WithEvents childformChip As Chip
    Private WithEvents childformMELF As MELF
    Private WithEvents childformMLD As MLD

    Private WithEvents childformLCC As LCC

    Private WithEvents childformQFN As QFN
    Private WithEvents childformQFP As QFP

    Private WithEvents childformSO As SO
    Private WithEvents childformSON As SON
    Private WithEvents childformSOT23 As SOT23
    Private WithEvents childformSOT223 As SOT223

    'Toolbar/ Custom Button Calculators
    Private WithEvents childformPTHCalc As PTH_PAD
    Private WithEvents childformViaCalc As ViaCalc
    Private WithEvents SRCHDLG As Search
    Private WithEvents SRCHPDLG As SearchPref
    Private WithEvents EDTPDLG As EditPLB
    Private WithEvents XREFPDLG As XrefPref
    Private WithEvents WIZDLG As Wiz1_IO

    Private WithEvents WIZPDLG As WizPref

    ''' <summary>
    ''' Some types appear twice, such as BGA here and in childformBGA, so two separate instances can
    ''' be held and handled independently.
    ''' </summary>
    Private WithEvents BGADLG As BGA
    Private WithEvents BGAPDLG As BGAPref
    Private WithEvents CAEDLG As CAE
    Private WithEvents CAEPDLG As CAEPref
    Private WithEvents CHPDLG As Chip
    Private WithEvents CHPADLG As CHPA
    Private WithEvents CHPAPDLG As CHPAPref
    Private WithEvents CHPPDLG As ChpPref
    Private WithEvents LCCDLG As LCC
    Private WithEvents LGAPDLG As LGAPref
End Class
