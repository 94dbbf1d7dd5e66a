Partial Class _TO
    Inherits System.Windows.Forms.Form

    Public Event TOParseFail As TOParseFailEventHandler
    Public Event TOWeb As TOWebEventHandler
    Public Event OpenTOWizard As OpenTOWizardEventHandler
    Public Event OpenTOPref As OpenTOPrefEventHandler

    Public Sub New()
        TitleType = "Transistor Outline (TO) - "
        TitleView = "LP Viewer - "
        TitleCalc = "LP Calculator - "
        TitleAudit = "LP Audit - "
        MatchTol = 0.055F
        TOProc = New Double(30) {}
        TOProcessStart = 13
        scrBackcolor = Color.Black
        scrComponentLine = Color.LightGray
        scrComponentTerminal = Color.DarkGray
        scrSilk = Color.White
        scrDot = Color.Lime
        scrGoal = Color.White
        scrAssembly = Color.Gold
        scrCourtyard = Color.Magenta
        scrLand = Color.Blue
        scrText = Color.Cyan
        scrGrid = Color.White
        OffsetWHome = 0
        OffsetHHome = 300
        EnableFirstDraw = True
        CalculateEnabled = False
        PlotEnabled = False
        DrawR1 = False
        DrawR2 = False
        EnableResize = False
        Zooming = False
        ptrBackcolor = Color.Transparent
        ptrPrimaryForecolor = Color.Black
        ptrSecondaryForecolor = Color.LightGray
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
    Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonSearch As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLmin As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents LabelL As System.Windows.Forms.Label
    Friend WithEvents LabelA As System.Windows.Forms.Label
    Friend WithEvents TextBoxAmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelB As System.Windows.Forms.Label
    Friend WithEvents TextBoxBmax As System.Windows.Forms.TextBox
    Friend WithEvents LabelPitch_Body As System.Windows.Forms.Label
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
    Friend WithEvents TextBoxCYExcess As System.Windows.Forms.TextBox
    Friend WithEvents LabelDfltCYExcess As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelTol As System.Windows.Forms.Label
End Class
