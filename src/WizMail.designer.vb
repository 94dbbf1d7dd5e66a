Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WizMail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents LabelAttach As System.Windows.Forms.Label
    Friend WithEvents TextBoxBCC As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCC As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBody As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSubject As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTo As System.Windows.Forms.TextBox
    Friend WithEvents LabelCc As System.Windows.Forms.Label
    Friend WithEvents LabelTo As System.Windows.Forms.Label
    Friend WithEvents LabelBcc As System.Windows.Forms.Label
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAttachment As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(WizMail))
        Me.LabelAttach = New System.Windows.Forms.Label
        Me.TextBoxBCC = New System.Windows.Forms.TextBox
        Me.TextBoxCC = New System.Windows.Forms.TextBox
        Me.TextBoxBody = New System.Windows.Forms.TextBox
        Me.TextBoxSubject = New System.Windows.Forms.TextBox
        Me.TextBoxTo = New System.Windows.Forms.TextBox
        Me.LabelCc = New System.Windows.Forms.Label
        Me.LabelTo = New System.Windows.Forms.Label
        Me.LabelBcc = New System.Windows.Forms.Label
        Me.LabelSubject = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxAttachment = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelAttach
        '
        Me.LabelAttach.Image = CType(resources.GetObject("LabelAttach.Image"), System.Drawing.Image)
        Me.LabelAttach.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelAttach.Location = New System.Drawing.Point(48, 200)
        Me.LabelAttach.Name = "LabelAttach"
        Me.LabelAttach.Size = New System.Drawing.Size(24, 23)
        Me.LabelAttach.TabIndex = 28
        '
        'TextBoxBCC
        '
        Me.TextBoxBCC.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBCC.CausesValidation = False
        Me.TextBoxBCC.Location = New System.Drawing.Point(72, 56)
        Me.TextBoxBCC.Name = "TextBoxBCC"
        Me.TextBoxBCC.Size = New System.Drawing.Size(576, 20)
        Me.TextBoxBCC.TabIndex = 23
        Me.TextBoxBCC.Text = ""
        '
        'TextBoxCC
        '
        Me.TextBoxCC.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxCC.CausesValidation = False
        Me.TextBoxCC.Location = New System.Drawing.Point(72, 32)
        Me.TextBoxCC.Name = "TextBoxCC"
        Me.TextBoxCC.Size = New System.Drawing.Size(576, 20)
        Me.TextBoxCC.TabIndex = 21
        Me.TextBoxCC.Text = ""
        '
        'TextBoxBody
        '
        Me.TextBoxBody.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxBody.CausesValidation = False
        Me.TextBoxBody.Location = New System.Drawing.Point(72, 104)
        Me.TextBoxBody.Multiline = True
        Me.TextBoxBody.Name = "TextBoxBody"
        Me.TextBoxBody.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxBody.Size = New System.Drawing.Size(576, 85)
        Me.TextBoxBody.TabIndex = 27
        Me.TextBoxBody.Text = ""
        '
        'TextBoxSubject
        '
        Me.TextBoxSubject.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxSubject.CausesValidation = False
        Me.TextBoxSubject.Location = New System.Drawing.Point(72, 80)
        Me.TextBoxSubject.Name = "TextBoxSubject"
        Me.TextBoxSubject.Size = New System.Drawing.Size(576, 20)
        Me.TextBoxSubject.TabIndex = 25
        Me.TextBoxSubject.Text = ""
        '
        'TextBoxTo
        '
        Me.TextBoxTo.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxTo.Location = New System.Drawing.Point(72, 8)
        Me.TextBoxTo.Name = "TextBoxTo"
        Me.TextBoxTo.Size = New System.Drawing.Size(576, 20)
        Me.TextBoxTo.TabIndex = 19
        Me.TextBoxTo.Text = ""
        '
        'LabelCc
        '
        Me.LabelCc.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCc.CausesValidation = False
        Me.LabelCc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelCc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelCc.Location = New System.Drawing.Point(40, 32)
        Me.LabelCc.Name = "LabelCc"
        Me.LabelCc.Size = New System.Drawing.Size(24, 16)
        Me.LabelCc.TabIndex = 20
        Me.LabelCc.Text = "Cc:"
        Me.LabelCc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTo
        '
        Me.LabelTo.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTo.CausesValidation = False
        Me.LabelTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelTo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelTo.Location = New System.Drawing.Point(32, 8)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(31, 16)
        Me.LabelTo.TabIndex = 18
        Me.LabelTo.Text = "To:"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelBcc
        '
        Me.LabelBcc.BackColor = System.Drawing.SystemColors.Control
        Me.LabelBcc.CausesValidation = False
        Me.LabelBcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelBcc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelBcc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelBcc.Location = New System.Drawing.Point(32, 56)
        Me.LabelBcc.Name = "LabelBcc"
        Me.LabelBcc.Size = New System.Drawing.Size(32, 16)
        Me.LabelBcc.TabIndex = 30
        Me.LabelBcc.Text = "Bcc:"
        Me.LabelBcc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSubject
        '
        Me.LabelSubject.BackColor = System.Drawing.SystemColors.Control
        Me.LabelSubject.CausesValidation = False
        Me.LabelSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSubject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelSubject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LabelSubject.Location = New System.Drawing.Point(8, 80)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(56, 16)
        Me.LabelSubject.TabIndex = 31
        Me.LabelSubject.Text = "Subject:"
        Me.LabelSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.CausesValidation = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(24, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Text:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxAttachment
        '
        Me.TextBoxAttachment.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxAttachment.Enabled = False
        Me.TextBoxAttachment.Location = New System.Drawing.Point(72, 200)
        Me.TextBoxAttachment.Name = "TextBoxAttachment"
        Me.TextBoxAttachment.Size = New System.Drawing.Size(576, 20)
        Me.TextBoxAttachment.TabIndex = 33
        Me.TextBoxAttachment.Text = ""
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(496, 240)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOK.TabIndex = 35
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(576, 240)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 37
        Me.ButtonCancel.Text = "Cancel"
        '
        'WizMail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 285)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TextBoxAttachment)
        Me.Controls.Add(Me.TextBoxBCC)
        Me.Controls.Add(Me.TextBoxCC)
        Me.Controls.Add(Me.TextBoxBody)
        Me.Controls.Add(Me.TextBoxSubject)
        Me.Controls.Add(Me.TextBoxTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelSubject)
        Me.Controls.Add(Me.LabelBcc)
        Me.Controls.Add(Me.LabelAttach)
        Me.Controls.Add(Me.LabelCc)
        Me.Controls.Add(Me.LabelTo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WizMail"
        Me.ShowInTaskbar = False
        Me.Text = "Mail Library Part"
        Me.ResumeLayout(False)

    End Sub

End Class
