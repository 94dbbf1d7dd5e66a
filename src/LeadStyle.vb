Option Strict Off
Option Explicit On

''' <summary>
''' Opened from the lead-style label of the QFP, SO, SOT23 and SOT223 calculators: tells how those
''' calculators choose between the standard and the mini gull-wing lead style.
''' </summary>
Public Class LeadStyle
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents LabelText As System.Windows.Forms.Label
    ''' <summary>
    ''' ButtonOK is both the accept and cancel button and returns DialogResult.OK, so Enter, Esc and
    ''' a click all close the dialog with OK.
    ''' </summary>
    Friend WithEvents ButtonOK As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The container is released only when disposing is True; the Nothing check covers a form whose
    ''' designer created no container.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.LabelText = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelText
        '
        Me.LabelText.Location = New System.Drawing.Point(12, 12)
        Me.LabelText.Size = New System.Drawing.Size(396, 150)
        Me.LabelText.Text = "Lead style" & vbCrLf & vbCrLf & _
            "The calculator reads the lead style from the component dimensions." & vbCrLf & vbCrLf & _
            "Standard Gullwing: the smallest distance between the heels of opposite leads (Smin) is larger" & _
            " than the body dimension A, or the lead length (T) tolerance range is 0.5 mm or more." & vbCrLf & vbCrLf & _
            "Mini-Gullwing: Smin is not larger than A and the T tolerance range is below 0.5 mm." & vbCrLf & vbCrLf & _
            "Each style has its own toe, heel and side goals in the calculator's settings."
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(333, 170)
        Me.ButtonOK.Size = New System.Drawing.Size(75, 25)
        Me.ButtonOK.TabIndex = 0
        Me.ButtonOK.Text = "OK"
        '
        'LeadStyle
        '
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonOK
        Me.ClientSize = New System.Drawing.Size(420, 207)
        Me.Controls.Add(Me.LabelText)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LeadStyle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lead Style"
        Me.ResumeLayout(False)
    End Sub

End Class
