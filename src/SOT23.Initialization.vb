Partial Public Class SOT23
    Inherits System.Windows.Forms.Form

#Region "Enumerations and Variables"
    ''' <summary>
    ''' Each title piece ends in " - " so it can be joined directly in front of further text.
    ''' </summary>
    Dim TitleType As String = "Small Outline Transistor (SOT) Type 23 - "
    Dim TitleView As String = "LP Viewer - "
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "

    Dim MatchTol As Double = 0.055
    Dim InputFromLocalSearch As Boolean = False

    'Contains the Calculation Results
    Dim SOTProc(4, 33) As Double
    ''' <summary>
    ''' The SOTProc array above holds 5 x 34 = 170 Doubles, indexed 0-4 by 0-33, because Visual
    ''' Basic array bounds are inclusive upper indices.
    ''' </summary>
    Dim SOTProcessStart As Integer = 14

    'Goal Colors
    Dim scrBackcolor As Color = Color.Black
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

    'Part Pic Home Location
    Dim OffsetWHome As Integer = 0
    Dim OffsetHHome As Integer = 300

    'Initialization flag for Resize AutoScale
    Dim EnableFirstDraw As Boolean = True
    Dim CalculateEnabled As Boolean = False  'Allow or disallow calculations
    Dim PlotEnabled As Boolean = False 'Allow Plot Once
    Dim DrawR1 As Boolean = False  'Allow or disallow R1 drawing
    Dim DrawR2 As Boolean = False  'Allow or disallow R2 drawing

    Dim EnableResize As Boolean = False 'Controls whether the form performs ReSize Logic

    Dim Zooming As Boolean = False

    Dim ptrBackcolor As Color = Color.Transparent
    Dim ptrPrimaryForecolor As Color = Color.Black
    Dim ptrSecondaryForecolor As Color = Color.LightGray

#End Region

#Region "Events"
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call. On the finalizer path,
        ' disposing is False and the managed objects in the list may already have been finalized.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths so the base Form always releases its own handle and resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
