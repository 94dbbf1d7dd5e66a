Partial Class SON
    Inherits System.Windows.Forms.Form

    Public Event SONParseFail As SONParseFailEventHandler
    Public Event SONWeb As SONWebEventHandler
    Public Event OpenSONWizard As OpenSONWizardEventHandler
    Public Event OpenSONPref As OpenSONPrefEventHandler

    Private TitleType As String = "Small Outline No-Lead (SON) - "
    Private TitleView As String = "LP Viewer - "
    Private TitleCalc As String = "LP Calculator - "
    Private TitleAudit As String = "LP Audit - "
    Private MatchTol As Single = 0.055F
    Private InputFromLocalSearch As Boolean = False
    Private LandName As String = ""
    Private SONProc As Double(,) = New Double(2, 31) {}
    Private SONProcessStart As Integer = 14
    Private scrBackcolor As Color = Color.Black
    Private scrComponentLine As Color = Color.LightGray
    Private scrComponentTerminal As Color = Color.DarkGray
    Private scrSilk As Color = Color.White
    Private scrDot As Color = Color.Lime
    Private scrGoal As Color = Color.White
    Private scrAssembly As Color = Color.Gold
    Private scrCourtyard As Color = Color.Magenta
    Private scrLand As Color = Color.Blue
    Private scrText As Color = Color.Cyan
    Private scrGrid As Color = Color.White
    Private OffsetWHome As Integer = -400
    Private OffsetHHome As Integer = 300
    Private EnableFirstDraw As Boolean = True
    Private CalculateEnabled As Boolean = False
    Private PlotEnabled As Boolean = False
    Private EnableResize As Boolean = False
    Private Zooming As Boolean = False
    Private ptrBackcolor As Color = Color.Transparent
    Private ptrPrimaryForecolor As Color = Color.Black
    Private ptrSecondaryForecolor As Color = Color.LightGray

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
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
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents LabelMin As System.Windows.Forms.Label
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
    Friend WithEvents txtGXmin As System.Windows.Forms.Label
    Friend WithEvents LabelT1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxT1max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxT1min As System.Windows.Forms.TextBox
    Friend WithEvents LabelW1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxW1max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW1min As System.Windows.Forms.TextBox
    Friend WithEvents LabelT2 As System.Windows.Forms.Label
    Friend WithEvents LabelW2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxW2max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxW2min As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxT2max As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxT2min As System.Windows.Forms.TextBox
    Friend WithEvents txtY2 As System.Windows.Forms.Label
    Friend WithEvents txtX2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxAsyTol As System.Windows.Forms.TextBox
End Class
