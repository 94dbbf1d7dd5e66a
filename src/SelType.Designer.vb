Option Strict Off
Option Explicit On
Partial Class SelType
#Region "Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SelType))
        Me.PictureBoxChip = New System.Windows.Forms.PictureBox
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.LabelExempt = New System.Windows.Forms.Label
        Me.PictureBoxTO = New System.Windows.Forms.PictureBox
        Me.PictureBoxSON = New System.Windows.Forms.PictureBox
        Me.PictureBoxSOJ = New System.Windows.Forms.PictureBox
        Me.PictureBoxSOD = New System.Windows.Forms.PictureBox
        Me.PictureBoxQFN = New System.Windows.Forms.PictureBox
        Me.PictureBoxPLC = New System.Windows.Forms.PictureBox
        Me.PictureBoxMLF = New System.Windows.Forms.PictureBox
        Me.PictureBoxLCC = New System.Windows.Forms.PictureBox
        Me.PictureBoxCQFP = New System.Windows.Forms.PictureBox
        Me.PictureBoxCFP = New System.Windows.Forms.PictureBox
        Me.PictureBoxCAE = New System.Windows.Forms.PictureBox
        Me.LabelChip = New System.Windows.Forms.Label
        Me.PictureBoxMLD = New System.Windows.Forms.PictureBox
        Me.PictureBoxBGA = New System.Windows.Forms.PictureBox
        Me.PictureBoxSO = New System.Windows.Forms.PictureBox
        Me.LabelMLD = New System.Windows.Forms.Label
        Me.LabelQFP = New System.Windows.Forms.Label
        Me.LabelSOIC = New System.Windows.Forms.Label
        Me.LabelSOT = New System.Windows.Forms.Label
        Me.PictureBoxSOT23 = New System.Windows.Forms.PictureBox
        Me.PictureBoxQFP = New System.Windows.Forms.PictureBox
        Me.PictureBoxSOT223 = New System.Windows.Forms.PictureBox
        Me.PictureBoxCHPA = New System.Windows.Forms.PictureBox
        Me.PictureBoxOSC = New System.Windows.Forms.PictureBox
        Me.LabelOSC = New System.Windows.Forms.Label
        Me.PanelBGA = New System.Windows.Forms.Panel
        Me.PanelSOT23 = New System.Windows.Forms.Panel
        Me.PanelSOIC = New System.Windows.Forms.Panel
        Me.PanelQFP = New System.Windows.Forms.Panel
        Me.PanelOSC = New System.Windows.Forms.Panel
        Me.PanelTO = New System.Windows.Forms.Panel
        Me.PanelMLD = New System.Windows.Forms.Panel
        Me.PanelCHPA = New System.Windows.Forms.Panel
        Me.LabelCHPA = New System.Windows.Forms.Label
        Me.PanelChip = New System.Windows.Forms.Panel
        Me.PanelSOT223 = New System.Windows.Forms.Panel
        Me.PanelSON = New System.Windows.Forms.Panel
        Me.LabelSON = New System.Windows.Forms.Label
        Me.PanelSOJ = New System.Windows.Forms.Panel
        Me.PanelSOD = New System.Windows.Forms.Panel
        Me.PanelQFN = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PanelPLC = New System.Windows.Forms.Panel
        Me.PanelMLF = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.PanelLCC = New System.Windows.Forms.Panel
        Me.PanelCQFP = New System.Windows.Forms.Panel
        Me.PanelCFP = New System.Windows.Forms.Panel
        Me.PanelCAE = New System.Windows.Forms.Panel
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.PanelLGA = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PanelBGA.SuspendLayout()
        Me.PanelSOT23.SuspendLayout()
        Me.PanelSOIC.SuspendLayout()
        Me.PanelQFP.SuspendLayout()
        Me.PanelOSC.SuspendLayout()
        Me.PanelTO.SuspendLayout()
        Me.PanelMLD.SuspendLayout()
        Me.PanelCHPA.SuspendLayout()
        Me.PanelChip.SuspendLayout()
        Me.PanelSOT223.SuspendLayout()
        Me.PanelSON.SuspendLayout()
        Me.PanelSOJ.SuspendLayout()
        Me.PanelSOD.SuspendLayout()
        Me.PanelQFN.SuspendLayout()
        Me.PanelPLC.SuspendLayout()
        Me.PanelMLF.SuspendLayout()
        Me.PanelLCC.SuspendLayout()
        Me.PanelCQFP.SuspendLayout()
        Me.PanelCFP.SuspendLayout()
        Me.PanelCAE.SuspendLayout()
        Me.PanelLGA.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBoxChip
        '
        Me.PictureBoxChip.BackColor = System.Drawing.Color.White
        Me.PictureBoxChip.Image = CType(resources.GetObject("PictureBoxChip.Image"), System.Drawing.Image)
        Me.PictureBoxChip.Location = New System.Drawing.Point(16, 8)
        Me.PictureBoxChip.Name = "PictureBoxChip"
        Me.PictureBoxChip.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxChip.TabIndex = 1
        Me.PictureBoxChip.TabStop = False
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(472, 288)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(96, 24)
        Me.ButtonClose.TabIndex = 3
        Me.ButtonClose.Text = "Close"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(288, 288)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(96, 24)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "OK"
        '
        'LabelExempt
        '
        Me.LabelExempt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelExempt.Location = New System.Drawing.Point(288, 0)
        Me.LabelExempt.Name = "LabelExempt"
        Me.LabelExempt.Size = New System.Drawing.Size(280, 280)
        Me.LabelExempt.TabIndex = 4
        Me.LabelExempt.Text = "No Verification"
        Me.LabelExempt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxTO
        '
        Me.PictureBoxTO.BackColor = System.Drawing.Color.White
        Me.PictureBoxTO.Image = CType(resources.GetObject("PictureBoxTO.Image"), System.Drawing.Image)
        Me.PictureBoxTO.Location = New System.Drawing.Point(16, 32)
        Me.PictureBoxTO.Name = "PictureBoxTO"
        Me.PictureBoxTO.Size = New System.Drawing.Size(248, 216)
        Me.PictureBoxTO.TabIndex = 13
        Me.PictureBoxTO.TabStop = False
        '
        'PictureBoxSON
        '
        Me.PictureBoxSON.BackColor = System.Drawing.Color.White
        Me.PictureBoxSON.Image = CType(resources.GetObject("PictureBoxSON.Image"), System.Drawing.Image)
        Me.PictureBoxSON.Location = New System.Drawing.Point(16, 24)
        Me.PictureBoxSON.Name = "PictureBoxSON"
        Me.PictureBoxSON.Size = New System.Drawing.Size(248, 208)
        Me.PictureBoxSON.TabIndex = 11
        Me.PictureBoxSON.TabStop = False
        '
        'PictureBoxSOJ
        '
        Me.PictureBoxSOJ.BackColor = System.Drawing.Color.White
        Me.PictureBoxSOJ.Image = CType(resources.GetObject("PictureBoxSOJ.Image"), System.Drawing.Image)
        Me.PictureBoxSOJ.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxSOJ.Name = "PictureBoxSOJ"
        Me.PictureBoxSOJ.Size = New System.Drawing.Size(248, 192)
        Me.PictureBoxSOJ.TabIndex = 9
        Me.PictureBoxSOJ.TabStop = False
        '
        'PictureBoxSOD
        '
        Me.PictureBoxSOD.BackColor = System.Drawing.Color.White
        Me.PictureBoxSOD.Image = CType(resources.GetObject("PictureBoxSOD.Image"), System.Drawing.Image)
        Me.PictureBoxSOD.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxSOD.Name = "PictureBoxSOD"
        Me.PictureBoxSOD.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxSOD.TabIndex = 8
        Me.PictureBoxSOD.TabStop = False
        '
        'PictureBoxQFN
        '
        Me.PictureBoxQFN.BackColor = System.Drawing.Color.White
        Me.PictureBoxQFN.Image = CType(resources.GetObject("PictureBoxQFN.Image"), System.Drawing.Image)
        Me.PictureBoxQFN.Location = New System.Drawing.Point(16, 24)
        Me.PictureBoxQFN.Name = "PictureBoxQFN"
        Me.PictureBoxQFN.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxQFN.TabIndex = 10
        Me.PictureBoxQFN.TabStop = False
        '
        'PictureBoxPLC
        '
        Me.PictureBoxPLC.BackColor = System.Drawing.Color.White
        Me.PictureBoxPLC.Image = CType(resources.GetObject("PictureBoxPLC.Image"), System.Drawing.Image)
        Me.PictureBoxPLC.Location = New System.Drawing.Point(8, 40)
        Me.PictureBoxPLC.Name = "PictureBoxPLC"
        Me.PictureBoxPLC.Size = New System.Drawing.Size(256, 208)
        Me.PictureBoxPLC.TabIndex = 7
        Me.PictureBoxPLC.TabStop = False
        '
        'PictureBoxMLF
        '
        Me.PictureBoxMLF.BackColor = System.Drawing.Color.White
        Me.PictureBoxMLF.Image = CType(resources.GetObject("PictureBoxMLF.Image"), System.Drawing.Image)
        Me.PictureBoxMLF.Location = New System.Drawing.Point(16, 32)
        Me.PictureBoxMLF.Name = "PictureBoxMLF"
        Me.PictureBoxMLF.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxMLF.TabIndex = 9
        Me.PictureBoxMLF.TabStop = False
        '
        'PictureBoxLCC
        '
        Me.PictureBoxLCC.BackColor = System.Drawing.Color.White
        Me.PictureBoxLCC.Image = CType(resources.GetObject("PictureBoxLCC.Image"), System.Drawing.Image)
        Me.PictureBoxLCC.Location = New System.Drawing.Point(16, 32)
        Me.PictureBoxLCC.Name = "PictureBoxLCC"
        Me.PictureBoxLCC.Size = New System.Drawing.Size(248, 208)
        Me.PictureBoxLCC.TabIndex = 8
        Me.PictureBoxLCC.TabStop = False
        '
        'PictureBoxCQFP
        '
        Me.PictureBoxCQFP.BackColor = System.Drawing.Color.White
        Me.PictureBoxCQFP.Image = CType(resources.GetObject("PictureBoxCQFP.Image"), System.Drawing.Image)
        Me.PictureBoxCQFP.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxCQFP.Name = "PictureBoxCQFP"
        Me.PictureBoxCQFP.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxCQFP.TabIndex = 12
        Me.PictureBoxCQFP.TabStop = False
        '
        'PictureBoxCFP
        '
        Me.PictureBoxCFP.BackColor = System.Drawing.Color.White
        Me.PictureBoxCFP.Image = CType(resources.GetObject("PictureBoxCFP.Image"), System.Drawing.Image)
        Me.PictureBoxCFP.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxCFP.Name = "PictureBoxCFP"
        Me.PictureBoxCFP.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxCFP.TabIndex = 9
        Me.PictureBoxCFP.TabStop = False
        '
        'PictureBoxCAE
        '
        Me.PictureBoxCAE.BackColor = System.Drawing.Color.White
        Me.PictureBoxCAE.Image = CType(resources.GetObject("PictureBoxCAE.Image"), System.Drawing.Image)
        Me.PictureBoxCAE.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxCAE.Name = "PictureBoxCAE"
        Me.PictureBoxCAE.Size = New System.Drawing.Size(248, 216)
        Me.PictureBoxCAE.TabIndex = 11
        Me.PictureBoxCAE.TabStop = False
        '
        'LabelChip
        '
        Me.LabelChip.BackColor = System.Drawing.Color.White
        Me.LabelChip.Location = New System.Drawing.Point(16, 216)
        Me.LabelChip.Name = "LabelChip"
        Me.LabelChip.Size = New System.Drawing.Size(248, 48)
        Me.LabelChip.TabIndex = 19
        Me.LabelChip.Text = "Includes polarized and non-polarized Capacitors, wire rectangular Capacitors, Ind" & _
            "uctors, LEDs and Resistors"
        Me.LabelChip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxMLD
        '
        Me.PictureBoxMLD.BackColor = System.Drawing.Color.White
        Me.PictureBoxMLD.Image = CType(resources.GetObject("PictureBoxMLD.Image"), System.Drawing.Image)
        Me.PictureBoxMLD.Location = New System.Drawing.Point(16, 16)
        Me.PictureBoxMLD.Name = "PictureBoxMLD"
        Me.PictureBoxMLD.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxMLD.TabIndex = 14
        Me.PictureBoxMLD.TabStop = False
        '
        'PictureBoxBGA
        '
        Me.PictureBoxBGA.BackColor = System.Drawing.Color.White
        Me.PictureBoxBGA.Image = CType(resources.GetObject("PictureBoxBGA.Image"), System.Drawing.Image)
        Me.PictureBoxBGA.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxBGA.Name = "PictureBoxBGA"
        Me.PictureBoxBGA.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxBGA.TabIndex = 10
        Me.PictureBoxBGA.TabStop = False
        '
        'PictureBoxSO
        '
        Me.PictureBoxSO.BackColor = System.Drawing.Color.White
        Me.PictureBoxSO.Image = CType(resources.GetObject("PictureBoxSO.Image"), System.Drawing.Image)
        Me.PictureBoxSO.Location = New System.Drawing.Point(16, 16)
        Me.PictureBoxSO.Name = "PictureBoxSO"
        Me.PictureBoxSO.Size = New System.Drawing.Size(248, 208)
        Me.PictureBoxSO.TabIndex = 15
        Me.PictureBoxSO.TabStop = False
        '
        'LabelMLD
        '
        Me.LabelMLD.BackColor = System.Drawing.Color.Transparent
        Me.LabelMLD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMLD.Location = New System.Drawing.Point(40, 224)
        Me.LabelMLD.Name = "LabelMLD"
        Me.LabelMLD.Size = New System.Drawing.Size(192, 40)
        Me.LabelMLD.TabIndex = 19
        Me.LabelMLD.Text = "Includes polarized and non-polarized Capacitors, Diodes, Inductors and Resistors"
        Me.LabelMLD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelQFP
        '
        Me.LabelQFP.BackColor = System.Drawing.Color.White
        Me.LabelQFP.Location = New System.Drawing.Point(72, 232)
        Me.LabelQFP.Name = "LabelQFP"
        Me.LabelQFP.Size = New System.Drawing.Size(144, 32)
        Me.LabelQFP.TabIndex = 18
        Me.LabelQFP.Text = "Includes QFP, SQFP, TQFP and TSQFP"
        Me.LabelQFP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSOIC
        '
        Me.LabelSOIC.Location = New System.Drawing.Point(64, 232)
        Me.LabelSOIC.Name = "LabelSOIC"
        Me.LabelSOIC.Size = New System.Drawing.Size(152, 32)
        Me.LabelSOIC.TabIndex = 17
        Me.LabelSOIC.Text = "Includes SO, SOP, SSOP, TSOP and TSSOP"
        Me.LabelSOIC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSOT
        '
        Me.LabelSOT.Location = New System.Drawing.Point(48, 224)
        Me.LabelSOT.Name = "LabelSOT"
        Me.LabelSOT.Size = New System.Drawing.Size(184, 40)
        Me.LabelSOT.TabIndex = 16
        Me.LabelSOT.Text = "Includes SOT23 – 3, 4, 5, 6 and 8 pin gull wing lead packages."
        Me.LabelSOT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBoxSOT23
        '
        Me.PictureBoxSOT23.BackColor = System.Drawing.Color.White
        Me.PictureBoxSOT23.Image = CType(resources.GetObject("PictureBoxSOT23.Image"), System.Drawing.Image)
        Me.PictureBoxSOT23.Location = New System.Drawing.Point(16, 24)
        Me.PictureBoxSOT23.Name = "PictureBoxSOT23"
        Me.PictureBoxSOT23.Size = New System.Drawing.Size(248, 192)
        Me.PictureBoxSOT23.TabIndex = 9
        Me.PictureBoxSOT23.TabStop = False
        '
        'PictureBoxQFP
        '
        Me.PictureBoxQFP.BackColor = System.Drawing.Color.White
        Me.PictureBoxQFP.Image = CType(resources.GetObject("PictureBoxQFP.Image"), System.Drawing.Image)
        Me.PictureBoxQFP.Location = New System.Drawing.Point(16, 24)
        Me.PictureBoxQFP.Name = "PictureBoxQFP"
        Me.PictureBoxQFP.Size = New System.Drawing.Size(248, 208)
        Me.PictureBoxQFP.TabIndex = 13
        Me.PictureBoxQFP.TabStop = False
        '
        'PictureBoxSOT223
        '
        Me.PictureBoxSOT223.BackColor = System.Drawing.Color.White
        Me.PictureBoxSOT223.Image = CType(resources.GetObject("PictureBoxSOT223.Image"), System.Drawing.Image)
        Me.PictureBoxSOT223.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxSOT223.Name = "PictureBoxSOT223"
        Me.PictureBoxSOT223.Size = New System.Drawing.Size(248, 200)
        Me.PictureBoxSOT223.TabIndex = 12
        Me.PictureBoxSOT223.TabStop = False
        '
        'PictureBoxCHPA
        '
        Me.PictureBoxCHPA.BackColor = System.Drawing.Color.White
        Me.PictureBoxCHPA.Image = CType(resources.GetObject("PictureBoxCHPA.Image"), System.Drawing.Image)
        Me.PictureBoxCHPA.Location = New System.Drawing.Point(16, 16)
        Me.PictureBoxCHPA.Name = "PictureBoxCHPA"
        Me.PictureBoxCHPA.Size = New System.Drawing.Size(248, 208)
        Me.PictureBoxCHPA.TabIndex = 15
        Me.PictureBoxCHPA.TabStop = False
        '
        'PictureBoxOSC
        '
        Me.PictureBoxOSC.BackColor = System.Drawing.Color.White
        Me.PictureBoxOSC.Image = CType(resources.GetObject("PictureBoxOSC.Image"), System.Drawing.Image)
        Me.PictureBoxOSC.Location = New System.Drawing.Point(16, 24)
        Me.PictureBoxOSC.Name = "PictureBoxOSC"
        Me.PictureBoxOSC.Size = New System.Drawing.Size(248, 216)
        Me.PictureBoxOSC.TabIndex = 21
        Me.PictureBoxOSC.TabStop = False
        '
        'LabelOSC
        '
        Me.LabelOSC.BackColor = System.Drawing.Color.White
        Me.LabelOSC.Location = New System.Drawing.Point(32, 240)
        Me.LabelOSC.Name = "LabelOSC"
        Me.LabelOSC.Size = New System.Drawing.Size(208, 23)
        Me.LabelOSC.TabIndex = 21
        Me.LabelOSC.Text = "Includes J, L and Concave lead styles"
        Me.LabelOSC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelBGA
        '
        Me.PanelBGA.BackColor = System.Drawing.SystemColors.Window
        Me.PanelBGA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBGA.Controls.Add(Me.PictureBoxBGA)
        Me.PanelBGA.Location = New System.Drawing.Point(288, 0)
        Me.PanelBGA.Name = "PanelBGA"
        Me.PanelBGA.Size = New System.Drawing.Size(280, 280)
        Me.PanelBGA.TabIndex = 21
        '
        'PanelSOT23
        '
        Me.PanelSOT23.BackColor = System.Drawing.SystemColors.Window
        Me.PanelSOT23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSOT23.Controls.Add(Me.LabelSOT)
        Me.PanelSOT23.Controls.Add(Me.PictureBoxSOT23)
        Me.PanelSOT23.Location = New System.Drawing.Point(288, 0)
        Me.PanelSOT23.Name = "PanelSOT23"
        Me.PanelSOT23.Size = New System.Drawing.Size(280, 280)
        Me.PanelSOT23.TabIndex = 22
        '
        'PanelSOIC
        '
        Me.PanelSOIC.BackColor = System.Drawing.SystemColors.Window
        Me.PanelSOIC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSOIC.Controls.Add(Me.LabelSOIC)
        Me.PanelSOIC.Controls.Add(Me.PictureBoxSO)
        Me.PanelSOIC.Location = New System.Drawing.Point(288, 0)
        Me.PanelSOIC.Name = "PanelSOIC"
        Me.PanelSOIC.Size = New System.Drawing.Size(280, 280)
        Me.PanelSOIC.TabIndex = 23
        '
        'PanelQFP
        '
        Me.PanelQFP.BackColor = System.Drawing.SystemColors.Window
        Me.PanelQFP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelQFP.Controls.Add(Me.LabelQFP)
        Me.PanelQFP.Controls.Add(Me.PictureBoxQFP)
        Me.PanelQFP.Location = New System.Drawing.Point(288, 0)
        Me.PanelQFP.Name = "PanelQFP"
        Me.PanelQFP.Size = New System.Drawing.Size(280, 280)
        Me.PanelQFP.TabIndex = 24
        '
        'PanelOSC
        '
        Me.PanelOSC.BackColor = System.Drawing.SystemColors.Window
        Me.PanelOSC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelOSC.Controls.Add(Me.LabelOSC)
        Me.PanelOSC.Controls.Add(Me.PictureBoxOSC)
        Me.PanelOSC.Location = New System.Drawing.Point(288, 0)
        Me.PanelOSC.Name = "PanelOSC"
        Me.PanelOSC.Size = New System.Drawing.Size(280, 280)
        Me.PanelOSC.TabIndex = 25
        '
        'PanelTO
        '
        Me.PanelTO.BackColor = System.Drawing.SystemColors.Window
        Me.PanelTO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelTO.Controls.Add(Me.PictureBoxTO)
        Me.PanelTO.Location = New System.Drawing.Point(288, 0)
        Me.PanelTO.Name = "PanelTO"
        Me.PanelTO.Size = New System.Drawing.Size(280, 280)
        Me.PanelTO.TabIndex = 26
        '
        'PanelMLD
        '
        Me.PanelMLD.BackColor = System.Drawing.SystemColors.Window
        Me.PanelMLD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMLD.Controls.Add(Me.LabelMLD)
        Me.PanelMLD.Controls.Add(Me.PictureBoxMLD)
        Me.PanelMLD.Location = New System.Drawing.Point(288, 0)
        Me.PanelMLD.Name = "PanelMLD"
        Me.PanelMLD.Size = New System.Drawing.Size(280, 280)
        Me.PanelMLD.TabIndex = 27
        '
        'PanelCHPA
        '
        Me.PanelCHPA.BackColor = System.Drawing.SystemColors.Window
        Me.PanelCHPA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCHPA.Controls.Add(Me.LabelCHPA)
        Me.PanelCHPA.Controls.Add(Me.PictureBoxCHPA)
        Me.PanelCHPA.Location = New System.Drawing.Point(288, 0)
        Me.PanelCHPA.Name = "PanelCHPA"
        Me.PanelCHPA.Size = New System.Drawing.Size(280, 280)
        Me.PanelCHPA.TabIndex = 28
        '
        'LabelCHPA
        '
        Me.LabelCHPA.BackColor = System.Drawing.Color.White
        Me.LabelCHPA.Location = New System.Drawing.Point(30, 232)
        Me.LabelCHPA.Name = "LabelCHPA"
        Me.LabelCHPA.Size = New System.Drawing.Size(200, 34)
        Me.LabelCHPA.TabIndex = 21
        Me.LabelCHPA.Text = "Includes Flat, Concave and Convex lead styles"
        Me.LabelCHPA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelChip
        '
        Me.PanelChip.BackColor = System.Drawing.SystemColors.Window
        Me.PanelChip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelChip.Controls.Add(Me.LabelChip)
        Me.PanelChip.Controls.Add(Me.PictureBoxChip)
        Me.PanelChip.Location = New System.Drawing.Point(288, 0)
        Me.PanelChip.Name = "PanelChip"
        Me.PanelChip.Size = New System.Drawing.Size(280, 280)
        Me.PanelChip.TabIndex = 29
        '
        'PanelSOT223
        '
        Me.PanelSOT223.BackColor = System.Drawing.SystemColors.Window
        Me.PanelSOT223.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSOT223.Controls.Add(Me.PictureBoxSOT223)
        Me.PanelSOT223.Location = New System.Drawing.Point(288, 0)
        Me.PanelSOT223.Name = "PanelSOT223"
        Me.PanelSOT223.Size = New System.Drawing.Size(280, 280)
        Me.PanelSOT223.TabIndex = 30
        '
        'PanelSON
        '
        Me.PanelSON.BackColor = System.Drawing.SystemColors.Window
        Me.PanelSON.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSON.Controls.Add(Me.LabelSON)
        Me.PanelSON.Controls.Add(Me.PictureBoxSON)
        Me.PanelSON.Location = New System.Drawing.Point(288, 0)
        Me.PanelSON.Name = "PanelSON"
        Me.PanelSON.Size = New System.Drawing.Size(280, 280)
        Me.PanelSON.TabIndex = 31
        '
        'LabelSON
        '
        Me.LabelSON.BackColor = System.Drawing.Color.White
        Me.LabelSON.Location = New System.Drawing.Point(72, 240)
        Me.LabelSON.Name = "LabelSON"
        Me.LabelSON.Size = New System.Drawing.Size(144, 23)
        Me.LabelSON.TabIndex = 22
        Me.LabelSON.Text = "Includes PSON and LLP with pullback leads"
        Me.LabelSON.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelSOJ
        '
        Me.PanelSOJ.BackColor = System.Drawing.SystemColors.Window
        Me.PanelSOJ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSOJ.Controls.Add(Me.PictureBoxSOJ)
        Me.PanelSOJ.Location = New System.Drawing.Point(288, 0)
        Me.PanelSOJ.Name = "PanelSOJ"
        Me.PanelSOJ.Size = New System.Drawing.Size(280, 280)
        Me.PanelSOJ.TabIndex = 32
        '
        'PanelSOD
        '
        Me.PanelSOD.BackColor = System.Drawing.SystemColors.Window
        Me.PanelSOD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSOD.Controls.Add(Me.PictureBoxSOD)
        Me.PanelSOD.Location = New System.Drawing.Point(288, 0)
        Me.PanelSOD.Name = "PanelSOD"
        Me.PanelSOD.Size = New System.Drawing.Size(280, 280)
        Me.PanelSOD.TabIndex = 33
        '
        'PanelQFN
        '
        Me.PanelQFN.BackColor = System.Drawing.SystemColors.Window
        Me.PanelQFN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelQFN.Controls.Add(Me.Label1)
        Me.PanelQFN.Controls.Add(Me.PictureBoxQFN)
        Me.PanelQFN.Location = New System.Drawing.Point(288, 0)
        Me.PanelQFN.Name = "PanelQFN"
        Me.PanelQFN.Size = New System.Drawing.Size(280, 280)
        Me.PanelQFN.TabIndex = 34
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(64, 240)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 23)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Includes PQFP and LLP with pullback leads"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelPLC
        '
        Me.PanelPLC.BackColor = System.Drawing.SystemColors.Window
        Me.PanelPLC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelPLC.Controls.Add(Me.PictureBoxPLC)
        Me.PanelPLC.Location = New System.Drawing.Point(288, 0)
        Me.PanelPLC.Name = "PanelPLC"
        Me.PanelPLC.Size = New System.Drawing.Size(280, 280)
        Me.PanelPLC.TabIndex = 35
        '
        'PanelMLF
        '
        Me.PanelMLF.BackColor = System.Drawing.SystemColors.Window
        Me.PanelMLF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMLF.Controls.Add(Me.Label2)
        Me.PanelMLF.Controls.Add(Me.PictureBoxMLF)
        Me.PanelMLF.Location = New System.Drawing.Point(288, 0)
        Me.PanelMLF.Name = "PanelMLF"
        Me.PanelMLF.Size = New System.Drawing.Size(280, 280)
        Me.PanelMLF.TabIndex = 36
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(48, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 32)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Includes Resistors and Diodes"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelLCC
        '
        Me.PanelLCC.BackColor = System.Drawing.SystemColors.Window
        Me.PanelLCC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLCC.Controls.Add(Me.PictureBoxLCC)
        Me.PanelLCC.Location = New System.Drawing.Point(288, 0)
        Me.PanelLCC.Name = "PanelLCC"
        Me.PanelLCC.Size = New System.Drawing.Size(280, 280)
        Me.PanelLCC.TabIndex = 37
        '
        'PanelCQFP
        '
        Me.PanelCQFP.BackColor = System.Drawing.SystemColors.Window
        Me.PanelCQFP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCQFP.Controls.Add(Me.PictureBoxCQFP)
        Me.PanelCQFP.Location = New System.Drawing.Point(288, 0)
        Me.PanelCQFP.Name = "PanelCQFP"
        Me.PanelCQFP.Size = New System.Drawing.Size(280, 280)
        Me.PanelCQFP.TabIndex = 38
        '
        'PanelCFP
        '
        Me.PanelCFP.BackColor = System.Drawing.SystemColors.Window
        Me.PanelCFP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCFP.Controls.Add(Me.PictureBoxCFP)
        Me.PanelCFP.Location = New System.Drawing.Point(288, 0)
        Me.PanelCFP.Name = "PanelCFP"
        Me.PanelCFP.Size = New System.Drawing.Size(280, 280)
        Me.PanelCFP.TabIndex = 39
        '
        'PanelCAE
        '
        Me.PanelCAE.BackColor = System.Drawing.SystemColors.Window
        Me.PanelCAE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCAE.Controls.Add(Me.PictureBoxCAE)
        Me.PanelCAE.Location = New System.Drawing.Point(288, 0)
        Me.PanelCAE.Name = "PanelCAE"
        Me.PanelCAE.Size = New System.Drawing.Size(280, 280)
        Me.PanelCAE.TabIndex = 40
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ListView1.AutoArrange = False
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.LabelWrap = False
        Me.ListView1.Location = New System.Drawing.Point(8, 0)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(264, 328)
        Me.ListView1.TabIndex = 1
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Select a calculator"
        Me.ColumnHeader1.Width = 256
        '
        'PanelLGA
        '
        Me.PanelLGA.BackColor = System.Drawing.SystemColors.Window
        Me.PanelLGA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLGA.Controls.Add(Me.PictureBox1)
        Me.PanelLGA.Location = New System.Drawing.Point(288, 0)
        Me.PanelLGA.Name = "PanelLGA"
        Me.PanelLGA.Size = New System.Drawing.Size(280, 280)
        Me.PanelLGA.TabIndex = 41
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 38)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(248, 200)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'SelType
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(576, 357)
        Me.Controls.Add(Me.PanelLGA)
        Me.Controls.Add(Me.PanelMLF)
        Me.Controls.Add(Me.PanelSOT23)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.PanelQFP)
        Me.Controls.Add(Me.PanelSOIC)
        Me.Controls.Add(Me.PanelBGA)
        Me.Controls.Add(Me.PanelSOT223)
        Me.Controls.Add(Me.LabelExempt)
        Me.Controls.Add(Me.PanelMLD)
        Me.Controls.Add(Me.PanelTO)
        Me.Controls.Add(Me.PanelChip)
        Me.Controls.Add(Me.PanelCHPA)
        Me.Controls.Add(Me.PanelCAE)
        Me.Controls.Add(Me.PanelCFP)
        Me.Controls.Add(Me.PanelCQFP)
        Me.Controls.Add(Me.PanelLCC)
        Me.Controls.Add(Me.PanelPLC)
        Me.Controls.Add(Me.PanelSOD)
        Me.Controls.Add(Me.PanelSOJ)
        Me.Controls.Add(Me.PanelQFN)
        Me.Controls.Add(Me.PanelSON)
        Me.Controls.Add(Me.PanelOSC)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(584, 389)
        Me.Name = "SelType"
        Me.ShowInTaskbar = False
        Me.Text = "Select Part Type"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelBGA.ResumeLayout(False)
        Me.PanelSOT23.ResumeLayout(False)
        Me.PanelSOIC.ResumeLayout(False)
        Me.PanelQFP.ResumeLayout(False)
        Me.PanelOSC.ResumeLayout(False)
        Me.PanelTO.ResumeLayout(False)
        Me.PanelMLD.ResumeLayout(False)
        Me.PanelCHPA.ResumeLayout(False)
        Me.PanelChip.ResumeLayout(False)
        Me.PanelSOT223.ResumeLayout(False)
        Me.PanelSON.ResumeLayout(False)
        Me.PanelSOJ.ResumeLayout(False)
        Me.PanelSOD.ResumeLayout(False)
        Me.PanelQFN.ResumeLayout(False)
        Me.PanelPLC.ResumeLayout(False)
        Me.PanelMLF.ResumeLayout(False)
        Me.PanelLCC.ResumeLayout(False)
        Me.PanelCQFP.ResumeLayout(False)
        Me.PanelCFP.ResumeLayout(False)
        Me.PanelCAE.ResumeLayout(False)
        Me.PanelLGA.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
	Friend WithEvents LabelExempt As System.Windows.Forms.Label
	Friend WithEvents PictureBoxChip As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxPLC As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxLCC As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxSOT23 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxCFP As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxSOJ As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxBGA As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxCAE As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxCQFP As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxMLD As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxSO As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxQFP As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxSOD As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxMLF As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxQFN As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxSON As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxSOT223 As System.Windows.Forms.PictureBox
	Friend WithEvents PictureBoxTO As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSOT As System.Windows.Forms.Label
    Friend WithEvents LabelSOIC As System.Windows.Forms.Label
    Friend WithEvents LabelQFP As System.Windows.Forms.Label
    Friend WithEvents LabelMLD As System.Windows.Forms.Label
	Friend WithEvents LabelChip As System.Windows.Forms.Label
    Friend WithEvents PictureBoxCHPA As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxOSC As System.Windows.Forms.PictureBox
    Friend WithEvents LabelOSC As System.Windows.Forms.Label
    Friend WithEvents PanelBGA As System.Windows.Forms.Panel
    Friend WithEvents PanelSOIC As System.Windows.Forms.Panel
    Friend WithEvents PanelQFP As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents PanelOSC As System.Windows.Forms.Panel
	Friend WithEvents PanelTO As System.Windows.Forms.Panel
	Friend WithEvents PanelMLD As System.Windows.Forms.Panel
	Friend WithEvents PanelCHPA As System.Windows.Forms.Panel
    Friend WithEvents PanelSOT23 As System.Windows.Forms.Panel
    Friend WithEvents PanelSOT223 As System.Windows.Forms.Panel
    Friend WithEvents PanelSON As System.Windows.Forms.Panel
    Friend WithEvents PanelSOJ As System.Windows.Forms.Panel
    Friend WithEvents PanelSOD As System.Windows.Forms.Panel
    Friend WithEvents PanelQFN As System.Windows.Forms.Panel
    Friend WithEvents PanelPLC As System.Windows.Forms.Panel
    Friend WithEvents PanelMLF As System.Windows.Forms.Panel
    Friend WithEvents PanelLCC As System.Windows.Forms.Panel
    Friend WithEvents PanelCQFP As System.Windows.Forms.Panel
    Friend WithEvents PanelCFP As System.Windows.Forms.Panel
    Friend WithEvents PanelCAE As System.Windows.Forms.Panel
    Friend WithEvents PanelChip As System.Windows.Forms.Panel
    Friend WithEvents LabelCHPA As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LabelSON As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents PanelLGA As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
#End Region
End Class
