' Declares the state and controls of a Windows Forms window for chip oscillator (OSC) parts: the
' events it offers to listeners, window title prefixes, size tolerances, a numeric process table,
' display colours, home offsets, mode flags and the labels, buttons, radio buttons, check boxes
' and text boxes it shows. The constructor must run InitializeComponent before any control field
' is used. Dispose frees the components container and then hands off to the base form.
Imports System
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ELMEDEX.Compute
Imports ELMEDEX.BaseClass
Imports System.Threading.Thread
Imports System.Management

Partial Public Class OSC : Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Listeners attach with AddHandler or WithEvents, and each event takes its signature from its
    ''' named delegate type.
    ''' </summary>
    Public Event OpenOSCPref As OpenOSCPrefEventHandler
    Public Event OpenOSCWizard As OpenOSCWizardEventHandler
    Public Event OSCWeb As OSCWebEventHandler
    Public Event OSCParseFail As OSCParseFailEventHandler
    ''' <summary>
    ''' Each prefix ends in " - " so that text appended with &amp; reads as, for example, "LP Viewer
    ''' - " followed by that text.
    ''' </summary>
    Dim TitleType As String = "Chip Oscillator (OSC) - "
    Dim TitleView As String = "LP Viewer - "
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "
    ''' <summary>
    ''' MatchTol is private, unlike the four public tolerances below, so only this class can change
    ''' it.
    ''' </summary>
    Dim MatchTol As Single = 0.055
    Public LTolerance As Single = 0.2 ' Length tolerance
    Public STolerance As Single = 0.15 ' Spacing tolerance
    Public TTolerance As Single = 0.1 ' Tab tolerance
    Public WTolerance As Single = 0.1 ' Width tolerance
    ''' <summary>
    ''' VB array bounds are inclusive, so this is 5 by 31, which gives 155 Doubles that all start at
    ''' zero.
    ''' </summary>
    Public OSCProc(4, 30) As Double
    Public OSCProcessStart As Integer = 13
    ''' <summary>
    ''' The scr colours and the ptr colours further down are separate groups, and each is a public
    ''' field that other code can reassign.
    ''' </summary>
    Public scrBackcolor As Color = Color.Black ' Background color
    Public scrComponentLine As Color = Color.LightGray ' component line color
    Public scrComponentTerminal As Color = Color.DarkGray ' component terminal color
    Public scrSilk As Color = Color.White ' silk color
    Public scrDot As Color = Color.Lime ' dot color
    Public scrGoal As Color = Color.White ' goals color
    Public scrAssembly As Color = Color.Gold
    Public scrCourtyard As Color = Color.Magenta
    Public scrLand As Color = Color.Blue
    Public scrText As Color = Color.Cyan
    Public scrGrid As Color = Color.White

    Public OffsetWHome As Integer = -450
    Public OffsetHHome As Integer = 300

    ''' <summary>
    ''' Every flag starts False except EnableFirstDraw, which starts True.
    ''' </summary>
    Public InputFromLocalSearch As Boolean = False
    Public EnableFirstDraw As Boolean = True
    Public CalculateEnabled As Boolean = False
    Public PlotEnabled As Boolean = False
    Public EnableResize As Boolean = False ' This is for the resize windows event

    Public Zooming As Boolean = False
    Public ptrBackcolor As Color = Color.Transparent
    Public ptrPrimaryForecolor As Color = Color.Black
    Public ptrSecondaryForecolor As Color = Color.LightGray
    ''' <summary>
    ''' This stays Nothing unless designer code assigns a container, which is why Dispose checks it
    ''' before calling.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field below is Nothing until InitializeComponent assigns it, so code placed
    ''' before that call and touching a control would throw NullReferenceException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Components are released only on an explicit Dispose (disposing True), not on the finalizer
    ''' path. MyBase.Dispose always runs so the form's own resources go too.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and Friend makes them reachable from
    ''' elsewhere in the assembly. Despite the prefix, every txt field here is a Label, so it shows
    ''' a value the user cannot edit.
    ''' </summary>
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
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
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents txtE As System.Windows.Forms.Label
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons that share one container allow only one to be checked at a time, while the
    ''' check boxes that follow can be set independently.
    ''' </summary>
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
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    ''' <summary>
    ''' These TextBox fields are the form's only user-editable inputs; the neighbouring Labels
    ''' caption them.
    ''' </summary>
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltAsyTol As System.Windows.Forms.Label
    Friend WithEvents LabelFabTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelZG As System.Windows.Forms.Label
    Friend WithEvents TextBoxXRnd As System.Windows.Forms.TextBox
    Friend WithEvents LabelXRnd As System.Windows.Forms.Label
    Friend WithEvents TextBoxMinGx As System.Windows.Forms.TextBox
    Friend WithEvents LabelSide As System.Windows.Forms.Label
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtSideMax is a Label, not a TextBox, so unlike TextBoxSideGoal above it only shows a value.
    ''' </summary>
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents LabelGoal As System.Windows.Forms.Label

End Class
