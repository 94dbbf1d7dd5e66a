' Prepares the QFP form for printing: ResetPrintOrigin recentres the drawing origin for the page,
' puts every layer on the bottom, shows dimensions but not pin numbers, and recolours layers with
' the printer colours. GetPrintGraphicsObject makes a fresh off-screen bitmap, one window wide and
' 3.25 windows tall, and returns a Graphics for drawing on it.
Option Strict Off
Option Explicit On

Imports System.io

Partial Public Class QFP
    Inherits System.Windows.Forms.Form

    'Autodim
    Private grComponentLine As System.Drawing.Color
    Private grComponentTermA As System.Drawing.Color
    Private grComponentTermB As System.Drawing.Color

    Private ComponentIsTop As Boolean

    Private LeadSpanW As Integer
    Private LeadSpanH As Integer
    '/Autodim

    Private MaxW As Integer
    Private MaxH As Integer

    Private GrPrint As Bitmap


    Public Delegate Sub OpenPLCPrefEventHandler()
    Public Delegate Sub OpenQFPLeadStyleEventHandler()
    Public Delegate Sub OpenQFPPrefEventHandler()
    Public Delegate Sub OpenQFPWizardEventHandler()
    Public Delegate Sub QFPParseFailEventHandler()
    Public Delegate Sub QFPWebEventHandler()

    Public Sub ResetPrintOrigin()
        Dim tmp As Double

        ' MaxW/2 - MaxW*tmp reduces to (MaxW - LeadSpanW)/2, so with MaxW 200 and LeadSpanW 100
        ' the origin moves 50 units right of the window centre (in drawing units), plus OffsetW.
        tmp = (LeadSpanW / 2) / (MaxW)
        OriginW = 0.5 * WindowW / DrawScale + MaxW / 2 - MaxW * tmp + OffsetW
        ' The vertical term has the opposite sign, moving the origin by -(MaxH - LeadSpanH)/2.
        tmp = (LeadSpanH / 2) / (MaxH)
        OriginH = 0.5 * WindowH / DrawScale - MaxH / 2 + MaxH * tmp + OffsetH

        ComponentIsTop = False
        GoalIsTop = False
        AssemblyIsTop = False
        SilkIsTop = False
        CourtyardIsTop = False
        LandIsTop = False

        DrawDimens = True
        DrawPinNumbers = False

        grComponentLine = ptrSecondaryForecolor
        grComponentTermA = ptrPrimaryForecolor
        grComponentTermB = ptrSecondaryForecolor
        grSilk = ptrSecondaryForecolor
        grDot = ptrSecondaryForecolor
        grGoal = ptrSecondaryForecolor
        grAssembly = ptrSecondaryForecolor
        grCourtyard = ptrSecondaryForecolor
        grLand = ptrSecondaryForecolor
        grText = ptrPrimaryForecolor
        grGrid = ptrPrimaryForecolor
    End Sub

    Private GrPrintGraphics As Graphics

    Public Function GetPrintGraphicsObject() As Graphics
        Dim GrTmp As Graphics

        Dim nWidth As Integer = 1 * WindowW
        Dim nHeight As Integer = CInt(3.25 * WindowH)
        ' The previous Graphics and bitmap are disposed before replacement, so a Graphics returned
        ' by an earlier call must not be used again.
        If GrPrintGraphics IsNot Nothing Then GrPrintGraphics.Dispose()
        If GrPrint IsNot Nothing Then GrPrint.Dispose()
        GrPrint = New Bitmap(nWidth, nHeight)
        GrTmp = Graphics.FromImage(GrPrint)
        GrPrintGraphics = GrTmp

        Return GrTmp
    End Function

End Class
