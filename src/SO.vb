' Holds the state and controls of a Windows Forms window that draws layered geometry, each layer
' in its own color, on a picture box and shows calculated values in labels. It declares the events
' the form can raise to other code, a set of Boolean flags that gate drawing, calculation,
' resizing and zooming, and two color palettes. The constructor calls InitializeComponent to
' create and wire the controls stored in the WithEvents fields, and Dispose releases them.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Math


Partial Public Class SO

    Inherits System.Windows.Forms.Form

#Region "EVENTS"
    ''' <summary>
    ''' Each event uses its own delegate type; a RaiseEvent on one with no subscribers does nothing,
    ''' so callers need not check for handlers.
    ''' </summary>
    Public Event OpenSOJPref As OpenSOJPrefEventHandler
    Public Event OpenSOWizard As OpenSOWizardEventHandler
    Public Event SOWeb As SOWebEventHandler
    Public Event OpenSOLeadStyle As OpenSOLeadStyleEventHandler
    Public Event OpenSOICPref As OpenSOICPrefEventHandler
    Public Event SOParseFail As SOParseFailEventHandler

#End Region

#Region "Initialization"
    Dim TitleView As String = "LP Viewer - "
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "
    ''' <summary>
    ''' Copied from MainForm1 when this form is constructed, because field initializers run after
    ''' MyBase.New; a later change to the MainForm1 value does not reach this form.
    ''' </summary>
    Dim ConvFactor_u2mm As Single = MainForm1.ConvFactor_u2mm
    Dim MatchTol As Double = 0.055
    Private components As System.ComponentModel.IContainer
    Dim InputFromLocalSearch As Boolean = False
    ''' <summary>
    ''' VB array bounds are inclusive upper bounds, so this holds 6 by 34 Doubles, with indices 0 to
    ''' 5 and 0 to 33.
    ''' </summary>
    Dim SOProc(5, 33) As Double
    Dim SOProcessStart As Integer = 14

    'Standard Color definitions
    Dim scrBackcolor As Color = Color.Black
    ''' <summary>
    ''' Screen palette: layers are drawn in light colors against the black background above.
    ''' </summary>
    Dim scrComponentLine As Color = Color.LightGray
    Dim scrComponentTerminal As Color = Color.DarkGray
    Dim scrSilk As Color = Color.White
    Dim scrDot As Color = Color.Lime
    Dim scrGoal As Color = Color.White
    Dim scrAssembly As Color = Color.Gold
    Dim scrCourtyard As Color = Color.Magenta
    Dim scrLand As Color = Color.Blue
    Dim scrText As Color = Color.Cyan
    Dim scrGrid As Color = Color.White

    ''' <summary>
    ''' Only EnableFirstDraw starts True, so every other drawing, calculation, resize and zoom path
    ''' stays off until code sets its flag.
    ''' </summary>
    Dim DrawSOJ As Boolean = False
    Dim DrawCFP As Boolean = False
    Dim DrawSOD As Boolean = False
    Dim EnableFirstDraw As Boolean = True
    Dim CalculateEnabled As Boolean = False
    Dim PlotEnabled As Boolean = False
    Dim DrawR1 As Boolean = False
    Dim DrawR2 As Boolean = False
    Dim EnableResize As Boolean = False
    Dim Zooming As Boolean = False

    ''' <summary>
    ''' A second palette with a transparent background and a black primary color, the reverse of the
    ''' black-background screen palette.
    ''' </summary>
    Dim ptrBackcolor As System.Drawing.Color = Color.Transparent
    Dim ptrPrimaryForecolor As System.Drawing.Color = Color.Black
    Dim ptrSecondaryForecolor As System.Drawing.Color = Color.LightGray
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container is disposed only on an explicit Dispose, when disposing is True,
    ''' and only if it was created. The base call always runs, so the form itself is released in
    ''' every case.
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
    ''' WithEvents lets handler methods attach to these controls through Handles clauses, and Friend
    ''' access lets other code in the same assembly reach them.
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
    Friend WithEvents TextBoxLmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLmin As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelS As System.Windows.Forms.Label
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents LabelL As System.Windows.Forms.Label
    Friend WithEvents LabelA As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelPins As System.Windows.Forms.Label
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents TextBoxBmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPins As System.Windows.Forms.TextBox
    Friend WithEvents txtE As System.Windows.Forms.Label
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
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonDemo As System.Windows.Forms.Button
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents txtSideMin As System.Windows.Forms.Label
End Class
