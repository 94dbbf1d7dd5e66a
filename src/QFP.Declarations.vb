' Declares the shared state of the QFP form: its public events, private settings such as window
' titles and a match tolerance, a zero-filled numeric table, default screen and print colours,
' drawing and sizing flags, and the Friend WithEvents controls. Fields declared with Dim here are
' private to the form but visible to every part of the partial class. The constructor and Dispose
' follow the usual form pattern: build the controls first, then release the component container
' only on an explicit dispose.
#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Font
#End Region

Partial Public Class QFP
    Inherits System.Windows.Forms.Form

#Region "QFP Events"
    'Control Events
    Public Event QFPWeb As QFPWebEventHandler
    ''' <summary>
    ''' Subscribers attach through WithEvents with Handles, or through AddHandler. Raising one of
    ''' these events when nothing is attached does nothing.
    ''' </summary>
    Public Event OpenPLCPref As OpenPLCPrefEventHandler
    Public Event OpenQFPPref As OpenQFPPrefEventHandler
    Public Event OpenQFPWizard As OpenQFPWizardEventHandler
    Public Event OpenQFPLeadStyle As OpenQFPLeadStyleEventHandler
    Public Event QFPParseFail As QFPParseFailEventHandler

#End Region

#Region "Declarations"
    'General
    Dim TitleView As String = "LP Viewer - "
    ''' <summary>
    ''' Each title ends in a " - " separator.
    ''' </summary>
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "
    ''' <summary>
    ''' Declared as Single, so 0.055 is stored as the nearest Single value rather than exactly
    ''' 0.055, and it widens to that value when compared with a Double.
    ''' </summary>
    Dim MatchTol As Single = 0.055

    'Input Control
    Dim InputFromLocalSearch As Boolean = False

    'Parameterized Data
    Dim QFPProc(,) As Double = New Double(5, 35) {}
    ''' <summary>
    ''' VB array bounds are upper indices, so QFPProc holds 6 rows (0–5) by 36 columns (0–35), which
    ''' is 216 Doubles, all zero until assigned.
    ''' </summary>
    Dim QFPProcessStart As Integer = 15

    'Default colors
    Dim scrBackcolor As System.Drawing.Color = Color.Black
    ''' <summary>
    ''' Screen drawing colours, all set against the black background default.
    ''' </summary>
    Dim scrComponentLine As System.Drawing.Color = Color.LightGray
    Dim scrComponentTermA As System.Drawing.Color = Color.DarkGray
    Dim scrSilk As System.Drawing.Color = Color.White
    Dim scrDot As System.Drawing.Color = Color.Lime
    Dim scrGoal As System.Drawing.Color = Color.White
    Dim scrAssembly As System.Drawing.Color = Color.Gold
    Dim scrCourtyard As System.Drawing.Color = Color.Magenta
    Dim scrLand As System.Drawing.Color = Color.Blue
    Dim scrText As System.Drawing.Color = Color.Cyan
    Dim scrGrid As System.Drawing.Color = Color.White

    'Open and Close Events
    Dim EnableFirstDraw As Boolean = True
    ''' <summary>
    ''' Calculation, plotting, the R1 and R2 drawing, resizing and zooming all start switched off.
    ''' Only EnableFirstDraw starts True.
    ''' </summary>
    Dim CalculateEnabled As Boolean = False
    Dim PlotEnabled As Boolean = False
    Dim DrawR1 As Boolean = False
    Dim DrawR2 As Boolean = False
    Dim EnableResize As Boolean = False
    Dim Zooming As Boolean = False
    'Print
    Dim ptrBackcolor = Color.Transparent
    Dim ptrPrimaryForecolor = Color.Black
    Dim ptrSecondaryForecolor = Color.LightGray
#End Region

    ''' <summary>
    ''' InitializeComponent runs before anything else, so the designer-built controls exist before
    ''' other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose (disposing = True), not on
        ' the finalizer path. The null check guards against a form that has no components
        ' container.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form dispose always runs, whichever branch was taken above.
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' Friend makes the controls reachable from anywhere in the assembly. WithEvents lets Handles
    ''' clauses bind to them, and assigning a new control to a field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents txtG1min As System.Windows.Forms.Label
    Friend WithEvents txtZ1max As System.Windows.Forms.Label
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    Friend WithEvents txtY1 As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents LabelA As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelPins As System.Windows.Forms.Label
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents TextBoxBmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelL1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxL1max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxL1min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPinsA As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPinsB As System.Windows.Forms.TextBox
    Friend WithEvents LabelPinsB As System.Windows.Forms.Label
    Friend WithEvents LabelPinsA As System.Windows.Forms.Label
    Friend WithEvents LabelPinsTotal As System.Windows.Forms.Label
    Friend WithEvents LabelL2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxL2max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxL2min As System.Windows.Forms.TextBox
    Friend WithEvents txtG2min As System.Windows.Forms.Label
    Friend WithEvents txtE As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.Label
    Friend WithEvents txtZ2max As System.Windows.Forms.Label
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOn As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox

End Class
