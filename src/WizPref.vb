' Holds the state of a Windows form, creates its attribute dialog with each instance, and frees
' its component container when the form is disposed.
Option Strict Off
Option Explicit On 

Partial Public Class WizPref
    Inherits System.Windows.Forms.Form

    Private WithEvents PWADLG As ELMEDEX.PrefWizAttrib = New ELMEDEX.PrefWizAttrib()

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Shared, so every instance of the form reads and writes these same two values.
    ''' </summary>
    Public Shared WizAttrib As String
    Public Shared AddNew As Boolean
    Dim SelectedPart As Integer
    Dim strMessage As String
    Dim n As Integer
    Dim EnableSave As Boolean
    Dim BadInput As Boolean
    Dim Direction As String

    Dim usrSilkLine As Double
    Dim usrAssyLine As Double
    Dim usrCYLine As Double
    Dim usr3DLine As Double
    Dim usrSilkTextW As Double
    Dim usrSilkTextH As Double
    Dim usrAssyTextW As Double
    Dim usrAssyTextH As Double
    Dim usrSMPad As Double
    Dim usrPMPad As Double

    Public Event WizPrefSave As WizPrefSaveEventHandler

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is freed only on an explicit dispose, not during finalization; the base
        ' form is disposed either way.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
