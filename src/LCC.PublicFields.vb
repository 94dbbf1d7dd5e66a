' Holds the LCC form's shared state as public fields: title-bar prefixes, screen and alternate
' color sets, draft offsets, drawing and resize flags, and a processing array. It also declares
' four events for other code to handle, and releases the designer's component container when the
' form is disposed.
Partial Public Class LCC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first so the designer-built controls exist before any other
    ''' code touches the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Public Variables"
    'Text bars
    Public TitleType As String = "Leadless Chip Carrier (LCC) - "
    Public TitleView As String = "LP Viewer - "
    Public TitleCalc As String = "LP Calculator - "
    Public TitleAudit As String = "LP Audit - "

    'Graphic Settings
    Public MatchTol As Single = 0.055F
    Public InputFromLocalSearch As Boolean = False
    Public LandName As String = ""

    Public Event OpenLCCPref As OpenLCCPrefEventHandler
    Public Event OpenLCCWizard As OpenLCCWizardEventHandler
    Public Event LCCWeb As LCCWebEventHandler
    Public Event LCCParseFail As LCCParseFailEventHandler

    ''' <summary>
    ''' VB array bounds are inclusive, so 0 To 33 gives 34 elements.
    ''' </summary>
    Public LCCProc(0 To 33) As Double 'Updated Array for processing LCC
    Public LCCProcessStart As Integer = 15

#Region " Rendered Colors"
    Public scrBackcolor As Color = Color.Black
    Public scrComponentLine As Color = Color.LightGray
    Public scrComponentTerminal As Color = Color.DarkGray
    Public scrSilk As Color = Color.White
    Public scrDot As Color = Color.Lime
    Public scrGoal As Color = Color.White
    Public scrAssembly As Color = Color.Gold
    Public scrCourtyard As Color = Color.Magenta
    Public scrLand As Color = Color.Blue
    Public scrText As Color = Color.Cyan
    Public scrGrid As Color = Color.White
#End Region

#Region " Draft Offsets "
    Public OffsetWHome As Integer = -400
    Public OffsetHHome As Integer = 400
#End Region

#Region " Resize Window "
    Public EnableFirstDraw As Boolean = True
    Public CalculateEnabled As Boolean = False
    Public PlotEnabled As Boolean = False
    Public EnableResize As Boolean = False
    Public Zooming As Boolean = False

#End Region

#Region " Preference Setup for Silkscreen and components "
    Public ptrBackcolor As Color = Color.Transparent
    Public ptrPrimaryForecolor As Color = Color.Black
    Public ptrSecondaryForecolor As Color = Color.LightGray
#End Region


#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (disposing True), not
        ' on the finalizer path; the base class is always called afterwards.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
