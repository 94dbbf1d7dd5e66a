' Declares the form's shared state: window-title prefixes, a match tolerance, a two-dimensional
' processing array with its first used column, screen and print colours, home offsets and drawing
' flags. The constructor builds the designer controls, and Dispose releases the designer's
' components container before the base form is disposed.
Partial Public Class QFN
    Inherits System.Windows.Forms.Form

    Dim TitleType As String = "Quad Flat No-Lead (QFN) - " 'CHANGE FOR EACH FORM
    Dim TitleView As String = "LP Viewer - "
    Dim TitleCalc As String = "LP Calculator - "
    Dim TitleAudit As String = "LP Audit - "
    Dim MatchTol As Double = 0.055
    Dim InputFromLocalSearch As Boolean = False
    ''' <summary>
    ''' Bounds are inclusive upper indices, so this holds 3 rows by 34 columns (0 to 2 and 0 to 33).
    ''' </summary>
    Private QFNProc(2, 33) As Double 'CHANGE second array size number + 1 for each form
    ''' <summary>
    ''' With an upper index of 33, columns 15 through 33 give 19 usable slots per row.
    ''' </summary>
    Private QFNProcessStart As Integer = 15 'first used spot in qfnproc array

    '######## COLORS ########
    Dim scrBackcolor As Color = System.Drawing.Color.Black
    Dim scrComponentLine As Color = System.Drawing.Color.LightGray
    Dim scrComponentTerminal As Color = System.Drawing.Color.DarkGray
    Dim scrSilk As Color = System.Drawing.Color.White
    Dim scrDot As Color = System.Drawing.Color.Lime
    Dim scrGoal As Color = System.Drawing.Color.White
    Dim scrAssembly As Color = System.Drawing.Color.Gold
    Dim scrCourtyard As Color = System.Drawing.Color.Magenta
    Dim scrLand As Color = System.Drawing.Color.Blue
    Dim scrText As Color = System.Drawing.Color.Cyan
    Dim scrGrid As Color = System.Drawing.Color.White
    Dim OffsetWHome As Integer = -400
    Dim OffsetHHome As Integer = 300
    Dim EnableFirstDraw As Boolean = True
    Dim CalculateEnabled As Boolean = False
    Dim PlotEnabled As Boolean = False
    Dim EnableResize As Boolean = False
    Dim Zooming As Boolean = False
    Dim ptrBackcolor As Color = Color.Transparent
    Dim ptrPrimaryForecolor As Color = Color.Black
    Dim ptrSecondaryForecolor As Color = Color.LightGray

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container is released only on an explicit dispose, when disposing is True,
    ''' and the base class is disposed in every case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
