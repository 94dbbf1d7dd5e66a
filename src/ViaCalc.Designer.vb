<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViaCalc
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBoxApp As System.Windows.Forms.GroupBox
    Friend WithEvents LabelBGAPad As System.Windows.Forms.Label
    Friend WithEvents LabelBGAPitch As System.Windows.Forms.Label
    Friend WithEvents TextBoxTraces As System.Windows.Forms.TextBox
    Friend WithEvents LabelViaName As System.Windows.Forms.Label
    Friend WithEvents txtSpokeWidth As System.Windows.Forms.Label
    Friend WithEvents txtThermalOD As System.Windows.Forms.Label
    Friend WithEvents txtThermalID As System.Windows.Forms.Label
    Friend WithEvents txtAntiPad As System.Windows.Forms.Label
    Friend WithEvents LabelThermalOD As System.Windows.Forms.Label
    Friend WithEvents LabelThermalID As System.Windows.Forms.Label
    Friend WithEvents LabelSpokeWidth As System.Windows.Forms.Label
    Friend WithEvents LabelAntiPad As System.Windows.Forms.Label
    Friend WithEvents LabelPad As System.Windows.Forms.Label
    Friend WithEvents txtViaName As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSoldermask As System.Windows.Forms.GroupBox
    Friend WithEvents txtSoldermask As System.Windows.Forms.Label
    Friend WithEvents GroupBoxFunction As System.Windows.Forms.GroupBox
    Friend WithEvents LabelAspectRatio As System.Windows.Forms.Label
    Friend WithEvents LabelPCBThickness As System.Windows.Forms.Label
    Friend WithEvents txtViasReq As System.Windows.Forms.Label
    Friend WithEvents TextBoxCurrentmA As System.Windows.Forms.TextBox
    Friend WithEvents txtAspectRatio As System.Windows.Forms.Label
    Friend WithEvents GroupBoxBGACalc As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPCBThick As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxBGAPad2ViaSpace As System.Windows.Forms.TextBox
    Friend WithEvents txtBGAViaPadSize As System.Windows.Forms.Label
    Friend WithEvents LabelBGAViaPadSize As System.Windows.Forms.Label
    Friend WithEvents LabelBGASpace As System.Windows.Forms.Label
    Friend WithEvents LabelSoldermask As System.Windows.Forms.Label
    Friend WithEvents LabelPowerCapacity As System.Windows.Forms.Label
    Friend WithEvents LabelMaxPCBThick As System.Windows.Forms.Label
    Friend WithEvents LabelCurrentmA As System.Windows.Forms.Label
    Friend WithEvents LabelViasReqd As System.Windows.Forms.Label
    Friend WithEvents LabelNoTraces As System.Windows.Forms.Label
    Friend WithEvents txtFinishedHole As System.Windows.Forms.Label
    Friend WithEvents LabelFinishedHole As System.Windows.Forms.Label
    Friend WithEvents GroupBoxViewer As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelUseEnvironment As System.Windows.Forms.Label
    Friend WithEvents ComboBoxEnviron As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxTraceWidth As System.Windows.Forms.TextBox
    Friend WithEvents LabelCalcValues As System.Windows.Forms.Label
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents txtViaPadSize As System.Windows.Forms.Label
    Friend WithEvents ButtonBGACalc As System.Windows.Forms.Button
    Friend WithEvents ButtonAppCalc As System.Windows.Forms.Button
    Friend WithEvents TextBoxViaGrid As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxSpaceWidth As System.Windows.Forms.TextBox
    Friend WithEvents LabelViaGrid As System.Windows.Forms.Label
    Friend WithEvents LabelTraceWidth As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents TextBoxPadDia As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ViaCalc))
        Me.GroupBoxBGACalc = New System.Windows.Forms.GroupBox
        Me.TextBoxPitch = New System.Windows.Forms.TextBox
        Me.TextBoxPadDia = New System.Windows.Forms.TextBox
        Me.ButtonBGACalc = New System.Windows.Forms.Button
        Me.LabelBGAViaPadSize = New System.Windows.Forms.Label
        Me.txtBGAViaPadSize = New System.Windows.Forms.Label
        Me.LabelBGASpace = New System.Windows.Forms.Label
        Me.TextBoxBGAPad2ViaSpace = New System.Windows.Forms.TextBox
        Me.LabelBGAPad = New System.Windows.Forms.Label
        Me.LabelBGAPitch = New System.Windows.Forms.Label
        Me.GroupBoxApp = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelViaGrid = New System.Windows.Forms.Label
        Me.TextBoxSpaceWidth = New System.Windows.Forms.TextBox
        Me.LabelTraceWidth = New System.Windows.Forms.Label
        Me.LabelNoTraces = New System.Windows.Forms.Label
        Me.TextBoxTraces = New System.Windows.Forms.TextBox
        Me.TextBoxTraceWidth = New System.Windows.Forms.TextBox
        Me.TextBoxViaGrid = New System.Windows.Forms.TextBox
        Me.ButtonAppCalc = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBoxSoldermask = New System.Windows.Forms.GroupBox
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.LabelSoldermask = New System.Windows.Forms.Label
        Me.txtSoldermask = New System.Windows.Forms.Label
        Me.LabelSpokeWidth = New System.Windows.Forms.Label
        Me.txtSpokeWidth = New System.Windows.Forms.Label
        Me.txtThermalOD = New System.Windows.Forms.Label
        Me.txtThermalID = New System.Windows.Forms.Label
        Me.txtViaPadSize = New System.Windows.Forms.Label
        Me.txtAntiPad = New System.Windows.Forms.Label
        Me.LabelThermalOD = New System.Windows.Forms.Label
        Me.LabelThermalID = New System.Windows.Forms.Label
        Me.LabelAntiPad = New System.Windows.Forms.Label
        Me.LabelPad = New System.Windows.Forms.Label
        Me.txtViaName = New System.Windows.Forms.Label
        Me.LabelViaName = New System.Windows.Forms.Label
        Me.LabelFinishedHole = New System.Windows.Forms.Label
        Me.txtFinishedHole = New System.Windows.Forms.Label
        Me.GroupBoxFunction = New System.Windows.Forms.GroupBox
        Me.TextBoxPCBThick = New System.Windows.Forms.TextBox
        Me.LabelPowerCapacity = New System.Windows.Forms.Label
        Me.txtAspectRatio = New System.Windows.Forms.Label
        Me.TextBoxCurrentmA = New System.Windows.Forms.TextBox
        Me.LabelMaxPCBThick = New System.Windows.Forms.Label
        Me.LabelCurrentmA = New System.Windows.Forms.Label
        Me.LabelAspectRatio = New System.Windows.Forms.Label
        Me.LabelPCBThickness = New System.Windows.Forms.Label
        Me.LabelViasReqd = New System.Windows.Forms.Label
        Me.txtViasReq = New System.Windows.Forms.Label
        Me.GroupBoxViewer = New System.Windows.Forms.GroupBox
        Me.PictureBoxViewer = New System.Windows.Forms.PictureBox
        Me.LabelUseEnvironment = New System.Windows.Forms.Label
        Me.ComboBoxEnviron = New System.Windows.Forms.ComboBox
        Me.LabelCalcValues = New System.Windows.Forms.Label
        Me.GroupBoxBGACalc.SuspendLayout()
        Me.GroupBoxApp.SuspendLayout()
        Me.GroupBoxSoldermask.SuspendLayout()
        Me.GroupBoxFunction.SuspendLayout()
        Me.GroupBoxViewer.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxBGACalc
        '
        Me.GroupBoxBGACalc.Controls.Add(Me.TextBoxPitch)
        Me.GroupBoxBGACalc.Controls.Add(Me.TextBoxPadDia)
        Me.GroupBoxBGACalc.Controls.Add(Me.ButtonBGACalc)
        Me.GroupBoxBGACalc.Controls.Add(Me.LabelBGAViaPadSize)
        Me.GroupBoxBGACalc.Controls.Add(Me.txtBGAViaPadSize)
        Me.GroupBoxBGACalc.Controls.Add(Me.LabelBGASpace)
        Me.GroupBoxBGACalc.Controls.Add(Me.TextBoxBGAPad2ViaSpace)
        Me.GroupBoxBGACalc.Controls.Add(Me.LabelBGAPad)
        Me.GroupBoxBGACalc.Controls.Add(Me.LabelBGAPitch)
        Me.GroupBoxBGACalc.Location = New System.Drawing.Point(8, 72)
        Me.GroupBoxBGACalc.Name = "GroupBoxBGACalc"
        Me.GroupBoxBGACalc.Size = New System.Drawing.Size(264, 104)
        Me.GroupBoxBGACalc.TabIndex = 2
        Me.GroupBoxBGACalc.TabStop = False
        Me.GroupBoxBGACalc.Text = "BGA VIA Calculator"
        '
        'TextBoxPitch
        '
        Me.TextBoxPitch.Location = New System.Drawing.Point(32, 40)
        Me.TextBoxPitch.Name = "TextBoxPitch"
        Me.TextBoxPitch.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPitch.TabIndex = 57
        Me.TextBoxPitch.Text = ""
        Me.TextBoxPitch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxPadDia
        '
        Me.TextBoxPadDia.Location = New System.Drawing.Point(112, 40)
        Me.TextBoxPadDia.Name = "TextBoxPadDia"
        Me.TextBoxPadDia.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPadDia.TabIndex = 56
        Me.TextBoxPadDia.Text = ""
        Me.TextBoxPadDia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonBGACalc
        '
        Me.ButtonBGACalc.Location = New System.Drawing.Point(184, 72)
        Me.ButtonBGACalc.Name = "ButtonBGACalc"
        Me.ButtonBGACalc.Size = New System.Drawing.Size(72, 24)
        Me.ButtonBGACalc.TabIndex = 6
        Me.ButtonBGACalc.Text = "Calculate"
        '
        'LabelBGAViaPadSize
        '
        Me.LabelBGAViaPadSize.Location = New System.Drawing.Point(8, 72)
        Me.LabelBGAViaPadSize.Name = "LabelBGAViaPadSize"
        Me.LabelBGAViaPadSize.Size = New System.Drawing.Size(104, 16)
        Me.LabelBGAViaPadSize.TabIndex = 55
        Me.LabelBGAViaPadSize.Text = "*Max. Via Pad dia."
        Me.LabelBGAViaPadSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBGAViaPadSize
        '
        Me.txtBGAViaPadSize.BackColor = System.Drawing.SystemColors.Info
        Me.txtBGAViaPadSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtBGAViaPadSize.Location = New System.Drawing.Point(112, 72)
        Me.txtBGAViaPadSize.Name = "txtBGAViaPadSize"
        Me.txtBGAViaPadSize.Size = New System.Drawing.Size(48, 20)
        Me.txtBGAViaPadSize.TabIndex = 5
        Me.txtBGAViaPadSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelBGASpace
        '
        Me.LabelBGASpace.Location = New System.Drawing.Point(176, 8)
        Me.LabelBGASpace.Name = "LabelBGASpace"
        Me.LabelBGASpace.Size = New System.Drawing.Size(64, 32)
        Me.LabelBGASpace.TabIndex = 28
        Me.LabelBGASpace.Text = "Min. Pad to Via Space"
        Me.LabelBGASpace.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TextBoxBGAPad2ViaSpace
        '
        Me.TextBoxBGAPad2ViaSpace.Location = New System.Drawing.Point(184, 40)
        Me.TextBoxBGAPad2ViaSpace.Name = "TextBoxBGAPad2ViaSpace"
        Me.TextBoxBGAPad2ViaSpace.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxBGAPad2ViaSpace.TabIndex = 4
        Me.TextBoxBGAPad2ViaSpace.Text = ""
        Me.TextBoxBGAPad2ViaSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelBGAPad
        '
        Me.LabelBGAPad.Location = New System.Drawing.Point(104, 16)
        Me.LabelBGAPad.Name = "LabelBGAPad"
        Me.LabelBGAPad.Size = New System.Drawing.Size(64, 24)
        Me.LabelBGAPad.TabIndex = 7
        Me.LabelBGAPad.Text = "Pad Diameter"
        Me.LabelBGAPad.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelBGAPitch
        '
        Me.LabelBGAPitch.Location = New System.Drawing.Point(24, 24)
        Me.LabelBGAPitch.Name = "LabelBGAPitch"
        Me.LabelBGAPitch.Size = New System.Drawing.Size(64, 16)
        Me.LabelBGAPitch.TabIndex = 5
        Me.LabelBGAPitch.Text = "Pitch"
        Me.LabelBGAPitch.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBoxApp
        '
        Me.GroupBoxApp.Controls.Add(Me.Label2)
        Me.GroupBoxApp.Controls.Add(Me.LabelViaGrid)
        Me.GroupBoxApp.Controls.Add(Me.TextBoxSpaceWidth)
        Me.GroupBoxApp.Controls.Add(Me.LabelTraceWidth)
        Me.GroupBoxApp.Controls.Add(Me.LabelNoTraces)
        Me.GroupBoxApp.Controls.Add(Me.TextBoxTraces)
        Me.GroupBoxApp.Controls.Add(Me.TextBoxTraceWidth)
        Me.GroupBoxApp.Controls.Add(Me.TextBoxViaGrid)
        Me.GroupBoxApp.Controls.Add(Me.ButtonAppCalc)
        Me.GroupBoxApp.Location = New System.Drawing.Point(8, 184)
        Me.GroupBoxApp.Name = "GroupBoxApp"
        Me.GroupBoxApp.Size = New System.Drawing.Size(264, 136)
        Me.GroupBoxApp.TabIndex = 7
        Me.GroupBoxApp.TabStop = False
        Me.GroupBoxApp.Text = "Application Calculator"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(48, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 264
        Me.Label2.Text = "Space Width"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelViaGrid
        '
        Me.LabelViaGrid.Location = New System.Drawing.Point(64, 104)
        Me.LabelViaGrid.Name = "LabelViaGrid"
        Me.LabelViaGrid.Size = New System.Drawing.Size(56, 16)
        Me.LabelViaGrid.TabIndex = 263
        Me.LabelViaGrid.Text = "Via Grid"
        Me.LabelViaGrid.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxSpaceWidth
        '
        Me.TextBoxSpaceWidth.Location = New System.Drawing.Point(128, 80)
        Me.TextBoxSpaceWidth.Name = "TextBoxSpaceWidth"
        Me.TextBoxSpaceWidth.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSpaceWidth.TabIndex = 9
        Me.TextBoxSpaceWidth.Text = ""
        Me.TextBoxSpaceWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelTraceWidth
        '
        Me.LabelTraceWidth.Location = New System.Drawing.Point(48, 56)
        Me.LabelTraceWidth.Name = "LabelTraceWidth"
        Me.LabelTraceWidth.Size = New System.Drawing.Size(72, 16)
        Me.LabelTraceWidth.TabIndex = 258
        Me.LabelTraceWidth.Text = "Trace Width"
        Me.LabelTraceWidth.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelNoTraces
        '
        Me.LabelNoTraces.Location = New System.Drawing.Point(8, 24)
        Me.LabelNoTraces.Name = "LabelNoTraces"
        Me.LabelNoTraces.Size = New System.Drawing.Size(112, 24)
        Me.LabelNoTraces.TabIndex = 253
        Me.LabelNoTraces.Text = "Number of traces between vias"
        Me.LabelNoTraces.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxTraces
        '
        Me.TextBoxTraces.Location = New System.Drawing.Point(128, 24)
        Me.TextBoxTraces.Name = "TextBoxTraces"
        Me.TextBoxTraces.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTraces.TabIndex = 7
        Me.TextBoxTraces.Text = ""
        Me.TextBoxTraces.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTraceWidth
        '
        Me.TextBoxTraceWidth.Location = New System.Drawing.Point(128, 56)
        Me.TextBoxTraceWidth.Name = "TextBoxTraceWidth"
        Me.TextBoxTraceWidth.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxTraceWidth.TabIndex = 8
        Me.TextBoxTraceWidth.Text = ""
        Me.TextBoxTraceWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxViaGrid
        '
        Me.TextBoxViaGrid.Location = New System.Drawing.Point(128, 104)
        Me.TextBoxViaGrid.Name = "TextBoxViaGrid"
        Me.TextBoxViaGrid.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxViaGrid.TabIndex = 10
        Me.TextBoxViaGrid.Text = ""
        Me.TextBoxViaGrid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ButtonAppCalc
        '
        Me.ButtonAppCalc.Location = New System.Drawing.Point(184, 104)
        Me.ButtonAppCalc.Name = "ButtonAppCalc"
        Me.ButtonAppCalc.Size = New System.Drawing.Size(72, 24)
        Me.ButtonAppCalc.TabIndex = 11
        Me.ButtonAppCalc.Text = "Calculate"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 259
        Me.Label1.Text = "All dimensions in mm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxSoldermask
        '
        Me.GroupBoxSoldermask.Controls.Add(Me.ButtonImport)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelSoldermask)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtSoldermask)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelSpokeWidth)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtSpokeWidth)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtThermalOD)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtThermalID)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtViaPadSize)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtAntiPad)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelThermalOD)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelThermalID)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelAntiPad)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelPad)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtViaName)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelViaName)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelFinishedHole)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtFinishedHole)
        Me.GroupBoxSoldermask.Location = New System.Drawing.Point(280, 328)
        Me.GroupBoxSoldermask.Name = "GroupBoxSoldermask"
        Me.GroupBoxSoldermask.Size = New System.Drawing.Size(456, 104)
        Me.GroupBoxSoldermask.TabIndex = 16
        Me.GroupBoxSoldermask.TabStop = False
        Me.GroupBoxSoldermask.Text = "Pad Stack"
        '
        'ButtonImport
        '
        Me.ButtonImport.Location = New System.Drawing.Point(312, 72)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(120, 24)
        Me.ButtonImport.TabIndex = 25
        Me.ButtonImport.Text = "Export to PADS"
        '
        'LabelSoldermask
        '
        Me.LabelSoldermask.Location = New System.Drawing.Point(376, 16)
        Me.LabelSoldermask.Name = "LabelSoldermask"
        Me.LabelSoldermask.Size = New System.Drawing.Size(72, 16)
        Me.LabelSoldermask.TabIndex = 49
        Me.LabelSoldermask.Text = "Solder Mask"
        Me.LabelSoldermask.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSoldermask
        '
        Me.txtSoldermask.BackColor = System.Drawing.SystemColors.Info
        Me.txtSoldermask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSoldermask.Location = New System.Drawing.Point(384, 32)
        Me.txtSoldermask.Name = "txtSoldermask"
        Me.txtSoldermask.Size = New System.Drawing.Size(48, 20)
        Me.txtSoldermask.TabIndex = 22
        Me.txtSoldermask.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSpokeWidth
        '
        Me.LabelSpokeWidth.Location = New System.Drawing.Point(296, 16)
        Me.LabelSpokeWidth.Name = "LabelSpokeWidth"
        Me.LabelSpokeWidth.Size = New System.Drawing.Size(80, 16)
        Me.LabelSpokeWidth.TabIndex = 30
        Me.LabelSpokeWidth.Text = "Spoke Width"
        Me.LabelSpokeWidth.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSpokeWidth
        '
        Me.txtSpokeWidth.BackColor = System.Drawing.SystemColors.Info
        Me.txtSpokeWidth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSpokeWidth.Location = New System.Drawing.Point(312, 32)
        Me.txtSpokeWidth.Name = "txtSpokeWidth"
        Me.txtSpokeWidth.Size = New System.Drawing.Size(48, 20)
        Me.txtSpokeWidth.TabIndex = 21
        Me.txtSpokeWidth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtThermalOD
        '
        Me.txtThermalOD.BackColor = System.Drawing.SystemColors.Info
        Me.txtThermalOD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtThermalOD.Location = New System.Drawing.Point(240, 32)
        Me.txtThermalOD.Name = "txtThermalOD"
        Me.txtThermalOD.Size = New System.Drawing.Size(48, 20)
        Me.txtThermalOD.TabIndex = 20
        Me.txtThermalOD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtThermalID
        '
        Me.txtThermalID.BackColor = System.Drawing.SystemColors.Info
        Me.txtThermalID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtThermalID.Location = New System.Drawing.Point(168, 32)
        Me.txtThermalID.Name = "txtThermalID"
        Me.txtThermalID.Size = New System.Drawing.Size(48, 20)
        Me.txtThermalID.TabIndex = 19
        Me.txtThermalID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtViaPadSize
        '
        Me.txtViaPadSize.BackColor = System.Drawing.SystemColors.Info
        Me.txtViaPadSize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtViaPadSize.Location = New System.Drawing.Point(24, 32)
        Me.txtViaPadSize.Name = "txtViaPadSize"
        Me.txtViaPadSize.Size = New System.Drawing.Size(48, 20)
        Me.txtViaPadSize.TabIndex = 17
        Me.txtViaPadSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAntiPad
        '
        Me.txtAntiPad.BackColor = System.Drawing.SystemColors.Info
        Me.txtAntiPad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAntiPad.Location = New System.Drawing.Point(96, 32)
        Me.txtAntiPad.Name = "txtAntiPad"
        Me.txtAntiPad.Size = New System.Drawing.Size(48, 20)
        Me.txtAntiPad.TabIndex = 18
        Me.txtAntiPad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelThermalOD
        '
        Me.LabelThermalOD.Location = New System.Drawing.Point(224, 16)
        Me.LabelThermalOD.Name = "LabelThermalOD"
        Me.LabelThermalOD.Size = New System.Drawing.Size(80, 16)
        Me.LabelThermalOD.TabIndex = 36
        Me.LabelThermalOD.Text = "Thermal OD"
        Me.LabelThermalOD.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelThermalID
        '
        Me.LabelThermalID.Location = New System.Drawing.Point(160, 16)
        Me.LabelThermalID.Name = "LabelThermalID"
        Me.LabelThermalID.Size = New System.Drawing.Size(64, 16)
        Me.LabelThermalID.TabIndex = 33
        Me.LabelThermalID.Text = "Thermal ID"
        Me.LabelThermalID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelAntiPad
        '
        Me.LabelAntiPad.Location = New System.Drawing.Point(96, 16)
        Me.LabelAntiPad.Name = "LabelAntiPad"
        Me.LabelAntiPad.Size = New System.Drawing.Size(48, 16)
        Me.LabelAntiPad.TabIndex = 27
        Me.LabelAntiPad.Text = "Anti-Pad"
        Me.LabelAntiPad.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelPad
        '
        Me.LabelPad.Location = New System.Drawing.Point(24, 16)
        Me.LabelPad.Name = "LabelPad"
        Me.LabelPad.Size = New System.Drawing.Size(48, 16)
        Me.LabelPad.TabIndex = 24
        Me.LabelPad.Text = "Pad"
        Me.LabelPad.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtViaName
        '
        Me.txtViaName.BackColor = System.Drawing.SystemColors.Info
        Me.txtViaName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtViaName.Location = New System.Drawing.Point(96, 72)
        Me.txtViaName.Name = "txtViaName"
        Me.txtViaName.Size = New System.Drawing.Size(192, 20)
        Me.txtViaName.TabIndex = 24
        Me.txtViaName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelViaName
        '
        Me.LabelViaName.Location = New System.Drawing.Point(104, 56)
        Me.LabelViaName.Name = "LabelViaName"
        Me.LabelViaName.Size = New System.Drawing.Size(176, 16)
        Me.LabelViaName.TabIndex = 48
        Me.LabelViaName.Text = "Via Name"
        Me.LabelViaName.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelFinishedHole
        '
        Me.LabelFinishedHole.Location = New System.Drawing.Point(8, 56)
        Me.LabelFinishedHole.Name = "LabelFinishedHole"
        Me.LabelFinishedHole.Size = New System.Drawing.Size(80, 16)
        Me.LabelFinishedHole.TabIndex = 51
        Me.LabelFinishedHole.Text = "Finished Hole"
        Me.LabelFinishedHole.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtFinishedHole
        '
        Me.txtFinishedHole.BackColor = System.Drawing.SystemColors.Info
        Me.txtFinishedHole.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFinishedHole.Location = New System.Drawing.Point(24, 72)
        Me.txtFinishedHole.Name = "txtFinishedHole"
        Me.txtFinishedHole.Size = New System.Drawing.Size(48, 20)
        Me.txtFinishedHole.TabIndex = 23
        Me.txtFinishedHole.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxFunction
        '
        Me.GroupBoxFunction.Controls.Add(Me.TextBoxPCBThick)
        Me.GroupBoxFunction.Controls.Add(Me.LabelPowerCapacity)
        Me.GroupBoxFunction.Controls.Add(Me.txtAspectRatio)
        Me.GroupBoxFunction.Controls.Add(Me.TextBoxCurrentmA)
        Me.GroupBoxFunction.Controls.Add(Me.LabelMaxPCBThick)
        Me.GroupBoxFunction.Controls.Add(Me.LabelCurrentmA)
        Me.GroupBoxFunction.Controls.Add(Me.LabelAspectRatio)
        Me.GroupBoxFunction.Controls.Add(Me.LabelPCBThickness)
        Me.GroupBoxFunction.Controls.Add(Me.LabelViasReqd)
        Me.GroupBoxFunction.Controls.Add(Me.txtViasReq)
        Me.GroupBoxFunction.Location = New System.Drawing.Point(8, 328)
        Me.GroupBoxFunction.Name = "GroupBoxFunction"
        Me.GroupBoxFunction.Size = New System.Drawing.Size(264, 104)
        Me.GroupBoxFunction.TabIndex = 12
        Me.GroupBoxFunction.TabStop = False
        Me.GroupBoxFunction.Text = "Via Statistical Data"
        '
        'TextBoxPCBThick
        '
        Me.TextBoxPCBThick.Location = New System.Drawing.Point(64, 32)
        Me.TextBoxPCBThick.Name = "TextBoxPCBThick"
        Me.TextBoxPCBThick.Size = New System.Drawing.Size(112, 20)
        Me.TextBoxPCBThick.TabIndex = 12
        Me.TextBoxPCBThick.Text = ""
        Me.TextBoxPCBThick.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelPowerCapacity
        '
        Me.LabelPowerCapacity.Location = New System.Drawing.Point(8, 64)
        Me.LabelPowerCapacity.Name = "LabelPowerCapacity"
        Me.LabelPowerCapacity.Size = New System.Drawing.Size(48, 32)
        Me.LabelPowerCapacity.TabIndex = 270
        Me.LabelPowerCapacity.Text = "Current Capacity"
        Me.LabelPowerCapacity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAspectRatio
        '
        Me.txtAspectRatio.BackColor = System.Drawing.SystemColors.Info
        Me.txtAspectRatio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAspectRatio.Location = New System.Drawing.Point(192, 32)
        Me.txtAspectRatio.Name = "txtAspectRatio"
        Me.txtAspectRatio.Size = New System.Drawing.Size(48, 20)
        Me.txtAspectRatio.TabIndex = 13
        Me.txtAspectRatio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxCurrentmA
        '
        Me.TextBoxCurrentmA.Location = New System.Drawing.Point(64, 72)
        Me.TextBoxCurrentmA.Name = "TextBoxCurrentmA"
        Me.TextBoxCurrentmA.Size = New System.Drawing.Size(112, 20)
        Me.TextBoxCurrentmA.TabIndex = 14
        Me.TextBoxCurrentmA.Text = ""
        Me.TextBoxCurrentmA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelMaxPCBThick
        '
        Me.LabelMaxPCBThick.Location = New System.Drawing.Point(56, 16)
        Me.LabelMaxPCBThick.Name = "LabelMaxPCBThick"
        Me.LabelMaxPCBThick.Size = New System.Drawing.Size(128, 16)
        Me.LabelMaxPCBThick.TabIndex = 267
        Me.LabelMaxPCBThick.Text = "Max Drill Set Thickness"
        Me.LabelMaxPCBThick.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelCurrentmA
        '
        Me.LabelCurrentmA.Location = New System.Drawing.Point(64, 56)
        Me.LabelCurrentmA.Name = "LabelCurrentmA"
        Me.LabelCurrentmA.Size = New System.Drawing.Size(120, 16)
        Me.LabelCurrentmA.TabIndex = 266
        Me.LabelCurrentmA.Text = "Approx. Current (mA)"
        Me.LabelCurrentmA.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelAspectRatio
        '
        Me.LabelAspectRatio.Location = New System.Drawing.Point(184, 8)
        Me.LabelAspectRatio.Name = "LabelAspectRatio"
        Me.LabelAspectRatio.Size = New System.Drawing.Size(64, 24)
        Me.LabelAspectRatio.TabIndex = 261
        Me.LabelAspectRatio.Text = "*Ratio (:1)"
        Me.LabelAspectRatio.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelPCBThickness
        '
        Me.LabelPCBThickness.Location = New System.Drawing.Point(16, 24)
        Me.LabelPCBThickness.Name = "LabelPCBThickness"
        Me.LabelPCBThickness.Size = New System.Drawing.Size(40, 32)
        Me.LabelPCBThickness.TabIndex = 260
        Me.LabelPCBThickness.Text = "Aspect Ratio"
        Me.LabelPCBThickness.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelViasReqd
        '
        Me.LabelViasReqd.Location = New System.Drawing.Point(184, 56)
        Me.LabelViasReqd.Name = "LabelViasReqd"
        Me.LabelViasReqd.Size = New System.Drawing.Size(64, 16)
        Me.LabelViasReqd.TabIndex = 262
        Me.LabelViasReqd.Text = "*Vias req'd"
        Me.LabelViasReqd.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtViasReq
        '
        Me.txtViasReq.BackColor = System.Drawing.SystemColors.Info
        Me.txtViasReq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtViasReq.Location = New System.Drawing.Point(192, 72)
        Me.txtViasReq.Name = "txtViasReq"
        Me.txtViasReq.Size = New System.Drawing.Size(48, 20)
        Me.txtViasReq.TabIndex = 15
        Me.txtViasReq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBoxViewer
        '
        Me.GroupBoxViewer.Controls.Add(Me.PictureBoxViewer)
        Me.GroupBoxViewer.Location = New System.Drawing.Point(280, 8)
        Me.GroupBoxViewer.Name = "GroupBoxViewer"
        Me.GroupBoxViewer.Size = New System.Drawing.Size(456, 312)
        Me.GroupBoxViewer.TabIndex = 259
        Me.GroupBoxViewer.TabStop = False
        Me.GroupBoxViewer.Text = "Via Viewer"
        '
        'PictureBoxViewer
        '
        Me.PictureBoxViewer.BackColor = System.Drawing.Color.Black
        Me.PictureBoxViewer.Location = New System.Drawing.Point(8, 16)
        Me.PictureBoxViewer.Name = "PictureBoxViewer"
        Me.PictureBoxViewer.Size = New System.Drawing.Size(440, 288)
        Me.PictureBoxViewer.TabIndex = 0
        Me.PictureBoxViewer.TabStop = False
        '
        'LabelUseEnvironment
        '
        Me.LabelUseEnvironment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUseEnvironment.Location = New System.Drawing.Point(32, 16)
        Me.LabelUseEnvironment.Name = "LabelUseEnvironment"
        Me.LabelUseEnvironment.Size = New System.Drawing.Size(72, 16)
        Me.LabelUseEnvironment.TabIndex = 261
        Me.LabelUseEnvironment.Text = "Environment"
        Me.LabelUseEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'ComboBoxEnviron
        '
        Me.ComboBoxEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEnviron.Items.AddRange(New Object() {"A - Most", "B - Nominal", "C - Least"})
        Me.ComboBoxEnviron.Location = New System.Drawing.Point(112, 16)
        Me.ComboBoxEnviron.Name = "ComboBoxEnviron"
        Me.ComboBoxEnviron.Size = New System.Drawing.Size(112, 21)
        Me.ComboBoxEnviron.TabIndex = 1
        '
        'LabelCalcValues
        '
        Me.LabelCalcValues.Location = New System.Drawing.Point(160, 48)
        Me.LabelCalcValues.Name = "LabelCalcValues"
        Me.LabelCalcValues.Size = New System.Drawing.Size(100, 16)
        Me.LabelCalcValues.TabIndex = 262
        Me.LabelCalcValues.Text = "*Calculated values"
        Me.LabelCalcValues.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ViaCalc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(744, 445)
        Me.Controls.Add(Me.LabelCalcValues)
        Me.Controls.Add(Me.LabelUseEnvironment)
        Me.Controls.Add(Me.ComboBoxEnviron)
        Me.Controls.Add(Me.GroupBoxViewer)
        Me.Controls.Add(Me.GroupBoxFunction)
        Me.Controls.Add(Me.GroupBoxSoldermask)
        Me.Controls.Add(Me.GroupBoxBGACalc)
        Me.Controls.Add(Me.GroupBoxApp)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(752, 477)
        Me.Name = "ViaCalc"
        Me.ShowInTaskbar = False
        Me.Text = "Via Calculator"
        Me.GroupBoxBGACalc.ResumeLayout(False)
        Me.GroupBoxApp.ResumeLayout(False)
        Me.GroupBoxSoldermask.ResumeLayout(False)
        Me.GroupBoxFunction.ResumeLayout(False)
        Me.GroupBoxViewer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
