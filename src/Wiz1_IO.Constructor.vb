Partial Public Class Wiz1_IO
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Field initializers, including the two dialogs below, run after MyBase.New() and before
    ''' InitializeComponent, so they cannot use this form's controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
            
    End Sub

#End Region
    'outlook relay email
    Public Shared emailTo As String = "Quality@librarysupport.example"
    ''' <summary>
    ''' These mail settings are Shared, so one value serves every wizard window, and a change made
    ''' through one instance is seen by all.
    ''' </summary>
    Public Shared emailSubject As String = "Check library part for quality assurance"

    'registration key related
    Public Shared CadstarKey As String = "<CADSTAR_KEY>"
    ''' <summary>
    ''' The registration keys are Public Shared fields, not constants, so any code can reassign them
    ''' and every window sees the change.
    ''' </summary>
    Public Shared PADSKey As String = "<PADS_KEY>"
    Public Shared PantheonKey As String = "<PANTHEON_KEY>"
    Public Shared PCADKey As String = "<PCAD_KEY>"
    Public Shared RSIKey As String = "<RSI_KEY>"

    ''' <summary>
    ''' One preferences dialog and one mail dialog are created with each wizard and reused for its
    ''' lifetime rather than built on each opening.
    ''' </summary>
    Dim PRFDLG As New WizPref   'WizPref
    Dim WEMDLG As New WizMail  'WizMail
    Public W_Text As String = "Construction Wizard"
    Private ListIndex As Integer = 0
    ''' <summary>
    ''' Chr(32) is the ASCII space, so this holds a single " " character.
    ''' </summary>
    Private Space As String = Chr(32)

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from the finalizer, and only unmanaged cleanup is
        ' allowed, so the managed container is left alone.
        If disposing Then
            ' components stays Nothing if the designer registered no components, so the check
            ' avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the form's own handle and resources are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub
End Class
