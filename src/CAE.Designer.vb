Partial Class CAE
    Inherits System.Windows.Forms.Form

    Public Event CAEParseFail As CAEParseFailEventHandler
    Public Event CAEWeb As CAEWebEventHandler
    Public Event OpenCAEWizard As OpenCAEWizardEventHandler
    Public Event OpenCAEPref As OpenCAEPrefEventHandler

    Public Sub New()
        TitleType = "Aluminum Electrolytic Capacitor - "
        TitleView = "LP Viewer - "
        TitleCalc = "LP Calculator - "
        MatchTol = 0.055F
        InputFromLocalSearch = False
        OffsetWHome = -400
        OffsetHHome = 450
        EnableFirstDraw = True
        CalculateEnabled = False
        PlotEnabled = False
        EnableResize = False
        CAEProc = New Double(2, 28) {}
        CAEProcessStart = 12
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
        Zooming = False
        ptrBackcolor = Color.Transparent
        ptrPrimaryForecolor = Color.Black
        ptrSecondaryForecolor = Color.LightGray
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer generated code

    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    Friend WithEvents txtToeMin As System.Windows.Forms.Label
    Friend WithEvents txtToeMax As System.Windows.Forms.Label
    Friend WithEvents txtHeelMin As System.Windows.Forms.Label
    Friend WithEvents txtHeelMax As System.Windows.Forms.Label
    Friend WithEvents txtSideMin As System.Windows.Forms.Label
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents txtG1min As System.Windows.Forms.Label
    Friend WithEvents txtZ1max As System.Windows.Forms.Label
    Friend WithEvents txtX1 As System.Windows.Forms.Label
    Friend WithEvents txtY1 As System.Windows.Forms.Label
    Friend WithEvents txtC1 As System.Windows.Forms.Label
    Friend WithEvents txtV1 As System.Windows.Forms.Label
    Friend WithEvents txtR1 As System.Windows.Forms.Label
    Friend WithEvents txtR2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxToeGoal As System.Windows.Forms.TextBox
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents txtV2 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxComponent As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents TextBoxHmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSmin As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTmin As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWmin As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLmin As System.Windows.Forms.TextBox
    Friend WithEvents LabelH As System.Windows.Forms.Label
    Friend WithEvents LabelS As System.Windows.Forms.Label
    Friend WithEvents LabelT As System.Windows.Forms.Label
    Friend WithEvents LabelW As System.Windows.Forms.Label
    Friend WithEvents LabelMax As System.Windows.Forms.Label
    Friend WithEvents LabelMin As System.Windows.Forms.Label
    Friend WithEvents LabelL As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCompOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCYOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSilkOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAsyOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxGoalsOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLandOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDimensOn As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPinNoOn As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonLandTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCYTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSilkTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAsyTop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGoalsTop As System.Windows.Forms.RadioButton
End Class
