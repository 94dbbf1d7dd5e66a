Partial Class MLD
    Inherits System.Windows.Forms.Form

    Public Event MLDParseFail As MLDParseFailEventHandler
    Public Event MLDWeb As MLDWebEventHandler
    Public Event OpenMLDWizard As OpenMLDWizardEventHandler
    Public Event OpenMLDPref As OpenMLDPrefEventHandler

    Public Sub New()
        TitleType = "Molded Body - "
        TitleView = "LP Viewer - "
        TitleCalc = "LP Calculator - "
        TitleAudit = "LP Audit - "
        MatchTol = 0.055F
        InputFromlocalSearch = False
        MLDProc = New Double(28) {}
        MLDProcessStart = 12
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
        OffsetWHome = -500
        OffsetHHome = 100
        EnableFirstDraw = True
        CalculateEnabled = False
        PlotEnabled = False
        EnableResize = False
        Zooming = False
        ptrBackcolor = Color.Transparent
        ptrPrimaryForecolor = Color.Black
        ptrSecondaryForecolor = Color.LightGray
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LabelFamily_Pitch As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFamily As System.Windows.Forms.ComboBox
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
    Friend WithEvents LabelTW As System.Windows.Forms.Label
    Friend WithEvents TextBoxTWmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTWmin As System.Windows.Forms.TextBox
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
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents TextBoxFabTol As System.Windows.Forms.TextBox
End Class
