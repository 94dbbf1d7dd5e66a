' A partial Windows Forms class that declares four public events, sets up and tears down the
' form's designer components, and keeps its state in fields: title prefixes, a matching tolerance,
' a 29-element numeric array, screen and secondary color sets, an origin offset, drawing surfaces
' with enable flags, and the control references. The constructor must run InitializeComponent
' first, Dispose releases those components, and the other members of the class work through the
' shared fields and controls.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class MELF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RaiseEvent on any of these four events does nothing while no handler is attached, so callers
    ''' outside the form only see them once they subscribe with AddHandler or a Handles clause.
    ''' </summary>
    Public Event MLFParseFail As MLFParseFailEventHandler
    Public Event OpenMLFPref As OpenMLFPrefEventHandler
    Public Event OpenMLFWizard As OpenMLFWizardEventHandler
    Public Event MLFWeb As MLFWebEventHandler

    ''' <summary>
    ''' Reference-type fields such as the control fields start as Nothing, so any code that uses a
    ''' control has to run after InitializeComponent.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is only released on an explicit Dispose. Finalizer-driven calls
        ' pass False and skip it.
        If disposing Then
            ' The container can be Nothing when the designer created no components, and this check
            ' keeps Dispose from throwing in that case.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form must always be disposed, whatever the value of disposing, so its window
        ' handle and controls are released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Each title prefix ends in " - ", so any text added after it reads as a suffix.
    ''' </summary>
    Dim TitleType As String = "Metal Electrode Face (MELF) - "
    Dim TitleView As String = "LP Viewer - "
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "

    'DEFAULT ASME Y14.5M TO AVOID CONFUSION
    Dim MatchTol As Single = 0.055
    Dim InputFromLocalSearch As Boolean = False

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this array holds 29 elements, indexed 0 through
    ''' 28.
    ''' </summary>
    Dim MELFProc(28) As Double
    Dim MLFProcessStart As Integer = 12
    '---------------------------------------------------------SCREEN COLORS---------------------------------------------------------------
    'WHAT COLORS ARE WHAT ON THE SCREEN!? ... This section selects screen color scheme.
    Dim scrBackcolor As Color = color.black

    ''' <summary>
    ''' Component outline and terminal get two gray shades so they can be told apart on the black
    ''' background.
    ''' </summary>
    Dim scrComponentLine As Color = color.lightgray
    Dim scrComponentTerminal As Color = color.darkgray

    Dim scrSilk As color = color.white
    Dim scrDot As color = color.lime

    Dim scrGoal As color = color.white

    Dim scrAssembly As color = color.gold

    Dim scrCourtyard As color = color.magenta
    Dim scrLand As color = color.blue

    Dim scrText As color = color.cyan
    Dim scrGrid As color = color.white

    'how much to offset the home origin
    Dim OffsetWHome As Integer = -400
    ''' <summary>
    ''' The two home offsets have opposite signs, so the origin moves one way on one axis and the
    ''' other way on the other.
    ''' </summary>
    Dim OffsetHHome As Integer = 250

    '-------------------GRAPHICS--------------------------------------
    Dim g As Graphics
    ''' <summary>
    ''' The bitmap and its Graphics object start as Nothing and must be assigned before any drawing
    ''' uses them.
    ''' </summary>
    Dim B As Bitmap
    ''' <summary>
    ''' EnableFirstDraw is the only drawing flag that starts True. Calculation, plotting, the R1 and
    ''' R2 drawing, resizing and zooming all start disabled.
    ''' </summary>
    Dim EnableFirstDraw As Boolean = True
    Dim CalculateEnabled As Boolean = False
    Dim PlotEnabled As Boolean = False

    Dim DrawR1 As Boolean = False
    Dim DrawR2 As Boolean = False

    Dim EnableResize As Boolean = False
    Dim Zooming As Boolean = False
    '-------------------------------------
    Dim ptrBackcolor As Color = Color.Transparent
    Dim ptrPrimaryForecolor As Color = Color.Black
    Dim ptrSecondaryForecolor As Color = Color.LightGray

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these controls, and assigning a new
    ''' control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents LabelFamily_Pitch As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFamily As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonCalculate As System.Windows.Forms.Button
    ''' <summary>
    ''' These txt fields are Labels, not TextBoxes, so they can show values but the user cannot edit
    ''' them.
    ''' </summary>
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
    ''' <summary>
    ''' The min and max TextBoxes hold free text, so any code that reads them as numbers has to cope
    ''' with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents TextBoxTmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTmin As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxWmin As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLmax As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLmin As System.Windows.Forms.TextBox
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
    Friend WithEvents RadioButtonCompTop As System.Windows.Forms.RadioButton
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    Friend WithEvents LabelOn As System.Windows.Forms.Label
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxSideGoal As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHeelGoal As System.Windows.Forms.TextBox
    Friend WithEvents txtSideMax As System.Windows.Forms.Label
    Friend WithEvents txtSideMin As System.Windows.Forms.Label
    Friend WithEvents txtHeelMax As System.Windows.Forms.Label
    Friend WithEvents txtHeelMin As System.Windows.Forms.Label
    Friend WithEvents txtToeMax As System.Windows.Forms.Label
    Friend WithEvents txtToeMin As System.Windows.Forms.Label
End Class
