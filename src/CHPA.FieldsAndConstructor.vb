Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Math
Imports System.Type

Partial Public Class CHPA
    Inherits System.Windows.Forms.Form

    'Title parts for the window caption
    Dim TitleType As String = "Chip Array (CHPA) - "
    Dim TitleView As String = "LP Viewer - "
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "

    'Text inputed from the parent App. Required only if that's the way the user
    'chose to run the wizard rather than the stand-alone method.
    Public InputFromLocalSearch As Boolean = False

    'Table for Array (CHPA) results, values etc for minimum and maximum sizes in mm
    '  1st column = A dimension value                                      (e.g. 0.6)
    '  2nd column = B dimension value                                      (e.g. 0.9)
    '  3rd column = P offset (for pin and lead style components (e.g. 13.2 pin diameter)
    '14th row      = CHPAProcessStart Description line                    (e.g. 0   A=0.018")    )
    '34th row      = description result values for CHPA at min and max	(e.g. 0.021,0.1,0, 0.045,0.1,0)
    '  1st column = title line description                                 (e.g. 0,  1,2,3,4,5,6,7,8,9,10,11,12,...)
    '	           value description line data set in Cell (14,1) ("H	max	min	Pins	L1max	L1min	Pins	L2max	L2min	Pins	L3max	L3min	Pins	L4max	L4min	Pins	L5max	L5min	L6max	L6min	L7max	L7min	Pins	L8max	L8min	Pins	L9max	L9min	Pins	L10max	L10min	Pins	ITOL	JTOL	KTOL")
    '               line description 'code' details are in CHPACharst
    Public MatchTol As Single = 0.055     'measurement alpha matching tolerance value
    ''' <summary>
    ''' VB declares upper bounds, not counts, so this holds indices 0 to 2 by 0 to 32, which is 3 x
    ''' 33 = 99 Double values; any row or column index read from it must stay within those bounds.
    ''' </summary>
    Dim CHPAProc(2, 32) As Double
    Dim CHPAProcessStart As Short = 14 'first row with actual results

    'Note: the string handling function changed from mid$ to mid for VB net, revert to mid$ for VB6

    'GDI+ Source Colors for the EMF data derived from the available
    Dim scrBackcolor As Color = Color.Black
    Dim scrComponentLine As Color = Color.LightGray
    Dim scrComponentTerminal As Color = Color.DarkGray
    ''' <summary>
    ''' Silk, goal and grid all use White, so those layers cannot be told apart by colour alone.
    ''' Change one of them here to make them distinct.
    ''' </summary>
    Dim scrSilk As Color = Color.White
    Dim scrDot As Color = Color.Lime
    Dim scrGoal As Color = Color.White
    Dim scrAssembly As Color = Color.Gold
    Dim scrCourtyard As Color = Color.Magenta
    Dim scrLand As Color = Color.Blue
    Dim scrText As Color = Color.Cyan
    Dim scrGrid As Color = Color.White

    'Offset values and characteristics for the Grid container in Pixels at page zoom level of 100%
    Dim OffsetWHome As Integer = -450   'Default value is -300, but this is way it's center is aligned with the center of the Grid
    Dim OffsetHHome As Integer = 300    'Default value is 100
    Dim EnableFirstDraw As Boolean = True
    Dim CalculateEnabled As Boolean = False
    Dim PlotEnabled As Boolean = False  'Enable the plotting when user clicks the Calculator command
    Dim EnableResize As Boolean = False
    Dim Zooming As Boolean = False

    'Pointer type for the Ellipse drawing
    Dim ptrBackcolor As Color = Color.Transparent           'default background color for the ellipse fill
    Dim ptrPrimaryForecolor As Color = Color.Black          'primary color for the dotted (line) ellipse
    Dim ptrSecondaryForecolor As Color = Color.LightGray    'secondary color for the solid (line) ellipse

    'CHPA Events to launch the Preference menu option when the user clicks the Preference option in this UserScreen
    'CHPA Events to launch the Wizard menu option when the user clicks the Wizard option in this UserScreen
    'CHPA Events to launch the Web menu option when the user clicks the Web option in this UserScreen

    'CHPA Events to send information to the parent form upon failure to parse the information in the Find Component section
    'CHPA Events to send information to the parent CUP form upon change in the Name Option value from the changed in preferences

    ''' <summary>
    ''' Any code added to this constructor that touches the controls must come after
    ''' InitializeComponent, which builds the designer layout.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The components container can be Nothing, so it is checked before it is disposed.
            ' Managed members are released only when disposing is True, not when called from the
            ' finaliser.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether disposing is True or False, so the base Form always releases its own
        ' resources. Without it they would leak.
        MyBase.Dispose(disposing)
    End Sub

End Class
