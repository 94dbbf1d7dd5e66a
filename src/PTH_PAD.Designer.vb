<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PTH_PAD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LabelViaName As System.Windows.Forms.Label
    Friend WithEvents txtSpokeWidth As System.Windows.Forms.Label
    Friend WithEvents LabelSpokeWidth As System.Windows.Forms.Label
    Friend WithEvents LabelAntiPad As System.Windows.Forms.Label
    Friend WithEvents LabelPad As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSoldermask As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSoldermask As System.Windows.Forms.Label
    Friend WithEvents LabelPowerCapacity As System.Windows.Forms.Label
    Friend WithEvents LabelFinishedHole As System.Windows.Forms.Label
    Friend WithEvents GroupBoxViewer As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents TextBoxX As System.Windows.Forms.TextBox
    Friend WithEvents txtSoldermaskX As System.Windows.Forms.Label
    Friend WithEvents txtPadX As System.Windows.Forms.Label
    Friend WithEvents txtAntiPadX As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.Label
    Friend WithEvents txtHoleX As System.Windows.Forms.Label
    Friend WithEvents txtSoldermaskY As System.Windows.Forms.Label
    Friend WithEvents txtAntiPadY As System.Windows.Forms.Label
    Friend WithEvents txtPadY As System.Windows.Forms.Label
    Friend WithEvents txtHoleY As System.Windows.Forms.Label
    Friend WithEvents txtThermalIDY As System.Windows.Forms.Label
    Friend WithEvents txtThermalIDX As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtThermalODY As System.Windows.Forms.Label
    Friend WithEvents txtThermalODX As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LabelY As System.Windows.Forms.Label
    Friend WithEvents LabelX As System.Windows.Forms.Label
    Friend WithEvents TextBoxY As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonRound As System.Windows.Forms.RadioButton
    Friend WithEvents txtPower As System.Windows.Forms.Label
    Friend WithEvents GroupBoxHoleShape As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxDimensions As System.Windows.Forms.GroupBox
    Friend WithEvents LabelPadStackY As System.Windows.Forms.Label
    Friend WithEvents LabelPadStackX As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxExcess As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RadioButtonRectSlot As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonrectRnd As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxPlated As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PTH_PAD))
        Me.TextBoxX = New System.Windows.Forms.TextBox
        Me.GroupBoxSoldermask = New System.Windows.Forms.GroupBox
        Me.txtThermalODY = New System.Windows.Forms.Label
        Me.txtThermalODX = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtThermalIDY = New System.Windows.Forms.Label
        Me.txtThermalIDX = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.LabelPadStackY = New System.Windows.Forms.Label
        Me.LabelPadStackX = New System.Windows.Forms.Label
        Me.txtHoleY = New System.Windows.Forms.Label
        Me.txtPadY = New System.Windows.Forms.Label
        Me.txtAntiPadY = New System.Windows.Forms.Label
        Me.txtSoldermaskY = New System.Windows.Forms.Label
        Me.LabelSoldermask = New System.Windows.Forms.Label
        Me.txtSoldermaskX = New System.Windows.Forms.Label
        Me.LabelSpokeWidth = New System.Windows.Forms.Label
        Me.txtSpokeWidth = New System.Windows.Forms.Label
        Me.txtPadX = New System.Windows.Forms.Label
        Me.txtAntiPadX = New System.Windows.Forms.Label
        Me.LabelAntiPad = New System.Windows.Forms.Label
        Me.LabelPad = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.Label
        Me.LabelViaName = New System.Windows.Forms.Label
        Me.LabelFinishedHole = New System.Windows.Forms.Label
        Me.txtHoleX = New System.Windows.Forms.Label
        Me.txtPower = New System.Windows.Forms.Label
        Me.LabelPowerCapacity = New System.Windows.Forms.Label
        Me.GroupBoxViewer = New System.Windows.Forms.GroupBox
        Me.PictureBoxViewer = New System.Windows.Forms.PictureBox
        Me.LabelY = New System.Windows.Forms.Label
        Me.LabelX = New System.Windows.Forms.Label
        Me.TextBoxY = New System.Windows.Forms.TextBox
        Me.RadioButtonRound = New System.Windows.Forms.RadioButton
        Me.RadioButtonRectSlot = New System.Windows.Forms.RadioButton
        Me.GroupBoxHoleShape = New System.Windows.Forms.GroupBox
        Me.RadioButtonrectRnd = New System.Windows.Forms.RadioButton
        Me.GroupBoxDimensions = New System.Windows.Forms.GroupBox
        Me.CheckBoxPlated = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxExcess = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxSoldermask.SuspendLayout()
        Me.GroupBoxViewer.SuspendLayout()
        Me.GroupBoxHoleShape.SuspendLayout()
        Me.GroupBoxDimensions.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxX
        '
        Me.TextBoxX.Location = New System.Drawing.Point(96, 40)
        Me.TextBoxX.Name = "TextBoxX"
        Me.TextBoxX.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxX.TabIndex = 5
        Me.TextBoxX.Text = ""
        Me.TextBoxX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBoxSoldermask
        '
        Me.GroupBoxSoldermask.Controls.Add(Me.txtThermalODY)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtThermalODX)
        Me.GroupBoxSoldermask.Controls.Add(Me.Label13)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtThermalIDY)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtThermalIDX)
        Me.GroupBoxSoldermask.Controls.Add(Me.Label10)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelPadStackY)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelPadStackX)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtHoleY)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtPadY)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtAntiPadY)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtSoldermaskY)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelSoldermask)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtSoldermaskX)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelSpokeWidth)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtSpokeWidth)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtPadX)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtAntiPadX)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelAntiPad)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelPad)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtName)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelViaName)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelFinishedHole)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtHoleX)
        Me.GroupBoxSoldermask.Controls.Add(Me.txtPower)
        Me.GroupBoxSoldermask.Controls.Add(Me.LabelPowerCapacity)
        Me.GroupBoxSoldermask.Location = New System.Drawing.Point(8, 304)
        Me.GroupBoxSoldermask.Name = "GroupBoxSoldermask"
        Me.GroupBoxSoldermask.Size = New System.Drawing.Size(632, 104)
        Me.GroupBoxSoldermask.TabIndex = 2
        Me.GroupBoxSoldermask.TabStop = False
        Me.GroupBoxSoldermask.Text = "Pad Stack"
        '
        'txtThermalODY
        '
        Me.txtThermalODY.BackColor = System.Drawing.SystemColors.Info
        Me.txtThermalODY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtThermalODY.Location = New System.Drawing.Point(248, 72)
        Me.txtThermalODY.Name = "txtThermalODY"
        Me.txtThermalODY.Size = New System.Drawing.Size(48, 20)
        Me.txtThermalODY.TabIndex = 64
        Me.txtThermalODY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtThermalODX
        '
        Me.txtThermalODX.BackColor = System.Drawing.SystemColors.Info
        Me.txtThermalODX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtThermalODX.Location = New System.Drawing.Point(248, 48)
        Me.txtThermalODX.Name = "txtThermalODX"
        Me.txtThermalODX.Size = New System.Drawing.Size(48, 20)
        Me.txtThermalODX.TabIndex = 63
        Me.txtThermalODX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(248, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 24)
        Me.Label13.TabIndex = 62
        Me.Label13.Text = "Thermal OD"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtThermalIDY
        '
        Me.txtThermalIDY.BackColor = System.Drawing.SystemColors.Info
        Me.txtThermalIDY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtThermalIDY.Location = New System.Drawing.Point(192, 72)
        Me.txtThermalIDY.Name = "txtThermalIDY"
        Me.txtThermalIDY.Size = New System.Drawing.Size(48, 20)
        Me.txtThermalIDY.TabIndex = 61
        Me.txtThermalIDY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtThermalIDX
        '
        Me.txtThermalIDX.BackColor = System.Drawing.SystemColors.Info
        Me.txtThermalIDX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtThermalIDX.Location = New System.Drawing.Point(192, 48)
        Me.txtThermalIDX.Name = "txtThermalIDX"
        Me.txtThermalIDX.Size = New System.Drawing.Size(48, 20)
        Me.txtThermalIDX.TabIndex = 60
        Me.txtThermalIDX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(192, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 24)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Thermal ID"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelPadStackY
        '
        Me.LabelPadStackY.Location = New System.Drawing.Point(8, 72)
        Me.LabelPadStackY.Name = "LabelPadStackY"
        Me.LabelPadStackY.Size = New System.Drawing.Size(16, 16)
        Me.LabelPadStackY.TabIndex = 58
        Me.LabelPadStackY.Text = "X"
        Me.LabelPadStackY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelPadStackX
        '
        Me.LabelPadStackX.Location = New System.Drawing.Point(8, 48)
        Me.LabelPadStackX.Name = "LabelPadStackX"
        Me.LabelPadStackX.Size = New System.Drawing.Size(16, 16)
        Me.LabelPadStackX.TabIndex = 57
        Me.LabelPadStackX.Text = "Y"
        Me.LabelPadStackX.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtHoleY
        '
        Me.txtHoleY.BackColor = System.Drawing.SystemColors.Info
        Me.txtHoleY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHoleY.Location = New System.Drawing.Point(24, 72)
        Me.txtHoleY.Name = "txtHoleY"
        Me.txtHoleY.Size = New System.Drawing.Size(48, 20)
        Me.txtHoleY.TabIndex = 56
        Me.txtHoleY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPadY
        '
        Me.txtPadY.BackColor = System.Drawing.SystemColors.Info
        Me.txtPadY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPadY.Location = New System.Drawing.Point(80, 72)
        Me.txtPadY.Name = "txtPadY"
        Me.txtPadY.Size = New System.Drawing.Size(48, 20)
        Me.txtPadY.TabIndex = 55
        Me.txtPadY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAntiPadY
        '
        Me.txtAntiPadY.BackColor = System.Drawing.SystemColors.Info
        Me.txtAntiPadY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAntiPadY.Location = New System.Drawing.Point(136, 72)
        Me.txtAntiPadY.Name = "txtAntiPadY"
        Me.txtAntiPadY.Size = New System.Drawing.Size(48, 20)
        Me.txtAntiPadY.TabIndex = 54
        Me.txtAntiPadY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSoldermaskY
        '
        Me.txtSoldermaskY.BackColor = System.Drawing.SystemColors.Info
        Me.txtSoldermaskY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSoldermaskY.Location = New System.Drawing.Point(304, 72)
        Me.txtSoldermaskY.Name = "txtSoldermaskY"
        Me.txtSoldermaskY.Size = New System.Drawing.Size(48, 20)
        Me.txtSoldermaskY.TabIndex = 53
        Me.txtSoldermaskY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSoldermask
        '
        Me.LabelSoldermask.Location = New System.Drawing.Point(304, 24)
        Me.LabelSoldermask.Name = "LabelSoldermask"
        Me.LabelSoldermask.Size = New System.Drawing.Size(48, 24)
        Me.LabelSoldermask.TabIndex = 49
        Me.LabelSoldermask.Text = "Solder Mask"
        Me.LabelSoldermask.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSoldermaskX
        '
        Me.txtSoldermaskX.BackColor = System.Drawing.SystemColors.Info
        Me.txtSoldermaskX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSoldermaskX.Location = New System.Drawing.Point(304, 48)
        Me.txtSoldermaskX.Name = "txtSoldermaskX"
        Me.txtSoldermaskX.Size = New System.Drawing.Size(48, 20)
        Me.txtSoldermaskX.TabIndex = 50
        Me.txtSoldermaskX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSpokeWidth
        '
        Me.LabelSpokeWidth.Location = New System.Drawing.Point(360, 24)
        Me.LabelSpokeWidth.Name = "LabelSpokeWidth"
        Me.LabelSpokeWidth.Size = New System.Drawing.Size(48, 24)
        Me.LabelSpokeWidth.TabIndex = 30
        Me.LabelSpokeWidth.Text = "Spoke Width"
        Me.LabelSpokeWidth.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtSpokeWidth
        '
        Me.txtSpokeWidth.BackColor = System.Drawing.SystemColors.Info
        Me.txtSpokeWidth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSpokeWidth.Location = New System.Drawing.Point(360, 48)
        Me.txtSpokeWidth.Name = "txtSpokeWidth"
        Me.txtSpokeWidth.Size = New System.Drawing.Size(48, 20)
        Me.txtSpokeWidth.TabIndex = 41
        Me.txtSpokeWidth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPadX
        '
        Me.txtPadX.BackColor = System.Drawing.SystemColors.Info
        Me.txtPadX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPadX.Location = New System.Drawing.Point(80, 48)
        Me.txtPadX.Name = "txtPadX"
        Me.txtPadX.Size = New System.Drawing.Size(48, 20)
        Me.txtPadX.TabIndex = 38
        Me.txtPadX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAntiPadX
        '
        Me.txtAntiPadX.BackColor = System.Drawing.SystemColors.Info
        Me.txtAntiPadX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAntiPadX.Location = New System.Drawing.Point(136, 48)
        Me.txtAntiPadX.Name = "txtAntiPadX"
        Me.txtAntiPadX.Size = New System.Drawing.Size(48, 20)
        Me.txtAntiPadX.TabIndex = 37
        Me.txtAntiPadX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelAntiPad
        '
        Me.LabelAntiPad.Location = New System.Drawing.Point(136, 24)
        Me.LabelAntiPad.Name = "LabelAntiPad"
        Me.LabelAntiPad.Size = New System.Drawing.Size(48, 24)
        Me.LabelAntiPad.TabIndex = 27
        Me.LabelAntiPad.Text = "Anti-Pad"
        Me.LabelAntiPad.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelPad
        '
        Me.LabelPad.Location = New System.Drawing.Point(80, 24)
        Me.LabelPad.Name = "LabelPad"
        Me.LabelPad.Size = New System.Drawing.Size(48, 24)
        Me.LabelPad.TabIndex = 24
        Me.LabelPad.Text = "Pad"
        Me.LabelPad.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.SystemColors.Info
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtName.Location = New System.Drawing.Point(416, 48)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(200, 20)
        Me.txtName.TabIndex = 47
        Me.txtName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelViaName
        '
        Me.LabelViaName.Location = New System.Drawing.Point(432, 32)
        Me.LabelViaName.Name = "LabelViaName"
        Me.LabelViaName.Size = New System.Drawing.Size(176, 16)
        Me.LabelViaName.TabIndex = 48
        Me.LabelViaName.Text = "Pad Name"
        Me.LabelViaName.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'LabelFinishedHole
        '
        Me.LabelFinishedHole.Location = New System.Drawing.Point(24, 24)
        Me.LabelFinishedHole.Name = "LabelFinishedHole"
        Me.LabelFinishedHole.Size = New System.Drawing.Size(48, 24)
        Me.LabelFinishedHole.TabIndex = 51
        Me.LabelFinishedHole.Text = "Finished Hole"
        Me.LabelFinishedHole.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtHoleX
        '
        Me.txtHoleX.BackColor = System.Drawing.SystemColors.Info
        Me.txtHoleX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHoleX.Location = New System.Drawing.Point(24, 48)
        Me.txtHoleX.Name = "txtHoleX"
        Me.txtHoleX.Size = New System.Drawing.Size(48, 20)
        Me.txtHoleX.TabIndex = 52
        Me.txtHoleX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPower
        '
        Me.txtPower.BackColor = System.Drawing.SystemColors.Info
        Me.txtPower.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPower.Location = New System.Drawing.Point(568, 72)
        Me.txtPower.Name = "txtPower"
        Me.txtPower.Size = New System.Drawing.Size(48, 20)
        Me.txtPower.TabIndex = 277
        Me.txtPower.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPowerCapacity
        '
        Me.LabelPowerCapacity.Location = New System.Drawing.Point(400, 72)
        Me.LabelPowerCapacity.Name = "LabelPowerCapacity"
        Me.LabelPowerCapacity.Size = New System.Drawing.Size(160, 16)
        Me.LabelPowerCapacity.TabIndex = 270
        Me.LabelPowerCapacity.Text = "Approx. Current Capacity (mA)"
        Me.LabelPowerCapacity.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'GroupBoxViewer
        '
        Me.GroupBoxViewer.Controls.Add(Me.PictureBoxViewer)
        Me.GroupBoxViewer.Location = New System.Drawing.Point(176, 8)
        Me.GroupBoxViewer.Name = "GroupBoxViewer"
        Me.GroupBoxViewer.Size = New System.Drawing.Size(464, 288)
        Me.GroupBoxViewer.TabIndex = 259
        Me.GroupBoxViewer.TabStop = False
        Me.GroupBoxViewer.Text = "TH Viewer"
        '
        'PictureBoxViewer
        '
        Me.PictureBoxViewer.BackColor = System.Drawing.Color.Black
        Me.PictureBoxViewer.Location = New System.Drawing.Point(8, 16)
        Me.PictureBoxViewer.Name = "PictureBoxViewer"
        Me.PictureBoxViewer.Size = New System.Drawing.Size(448, 264)
        Me.PictureBoxViewer.TabIndex = 0
        Me.PictureBoxViewer.TabStop = False
        '
        'LabelY
        '
        Me.LabelY.Location = New System.Drawing.Point(72, 64)
        Me.LabelY.Name = "LabelY"
        Me.LabelY.Size = New System.Drawing.Size(16, 16)
        Me.LabelY.TabIndex = 272
        Me.LabelY.Text = "X"
        Me.LabelY.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'LabelX
        '
        Me.LabelX.Location = New System.Drawing.Point(32, 40)
        Me.LabelX.Name = "LabelX"
        Me.LabelX.Size = New System.Drawing.Size(56, 16)
        Me.LabelX.TabIndex = 271
        Me.LabelX.Text = "Diameter"
        Me.LabelX.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxY
        '
        Me.TextBoxY.Location = New System.Drawing.Point(96, 64)
        Me.TextBoxY.Name = "TextBoxY"
        Me.TextBoxY.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxY.TabIndex = 6
        Me.TextBoxY.Text = ""
        Me.TextBoxY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioButtonRound
        '
        Me.RadioButtonRound.Checked = True
        Me.RadioButtonRound.Location = New System.Drawing.Point(8, 24)
        Me.RadioButtonRound.Name = "RadioButtonRound"
        Me.RadioButtonRound.Size = New System.Drawing.Size(144, 16)
        Me.RadioButtonRound.TabIndex = 2
        Me.RadioButtonRound.TabStop = True
        Me.RadioButtonRound.Text = "Round"
        '
        'RadioButtonRectSlot
        '
        Me.RadioButtonRectSlot.Location = New System.Drawing.Point(8, 56)
        Me.RadioButtonRectSlot.Name = "RadioButtonRectSlot"
        Me.RadioButtonRectSlot.Size = New System.Drawing.Size(144, 16)
        Me.RadioButtonRectSlot.TabIndex = 4
        Me.RadioButtonRectSlot.Text = "Sq/Rect. (slotted hole)"
        '
        'GroupBoxHoleShape
        '
        Me.GroupBoxHoleShape.Controls.Add(Me.RadioButtonrectRnd)
        Me.GroupBoxHoleShape.Controls.Add(Me.RadioButtonRectSlot)
        Me.GroupBoxHoleShape.Controls.Add(Me.RadioButtonRound)
        Me.GroupBoxHoleShape.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxHoleShape.Name = "GroupBoxHoleShape"
        Me.GroupBoxHoleShape.Size = New System.Drawing.Size(160, 96)
        Me.GroupBoxHoleShape.TabIndex = 278
        Me.GroupBoxHoleShape.TabStop = False
        Me.GroupBoxHoleShape.Text = "Insert Shape"
        '
        'RadioButtonrectRnd
        '
        Me.RadioButtonrectRnd.Location = New System.Drawing.Point(8, 40)
        Me.RadioButtonrectRnd.Name = "RadioButtonrectRnd"
        Me.RadioButtonrectRnd.Size = New System.Drawing.Size(144, 16)
        Me.RadioButtonrectRnd.TabIndex = 5
        Me.RadioButtonrectRnd.Text = "Sq/Rect. (round hole)"
        '
        'GroupBoxDimensions
        '
        Me.GroupBoxDimensions.Controls.Add(Me.CheckBoxPlated)
        Me.GroupBoxDimensions.Controls.Add(Me.Label2)
        Me.GroupBoxDimensions.Controls.Add(Me.TextBoxExcess)
        Me.GroupBoxDimensions.Controls.Add(Me.Label1)
        Me.GroupBoxDimensions.Controls.Add(Me.LabelX)
        Me.GroupBoxDimensions.Controls.Add(Me.LabelY)
        Me.GroupBoxDimensions.Controls.Add(Me.TextBoxY)
        Me.GroupBoxDimensions.Controls.Add(Me.TextBoxX)
        Me.GroupBoxDimensions.Location = New System.Drawing.Point(8, 112)
        Me.GroupBoxDimensions.Name = "GroupBoxDimensions"
        Me.GroupBoxDimensions.Size = New System.Drawing.Size(160, 184)
        Me.GroupBoxDimensions.TabIndex = 279
        Me.GroupBoxDimensions.TabStop = False
        Me.GroupBoxDimensions.Text = "Insert Dimensions (mm)"
        '
        'CheckBoxPlated
        '
        Me.CheckBoxPlated.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBoxPlated.Checked = True
        Me.CheckBoxPlated.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPlated.Location = New System.Drawing.Point(24, 144)
        Me.CheckBoxPlated.Name = "CheckBoxPlated"
        Me.CheckBoxPlated.Size = New System.Drawing.Size(88, 16)
        Me.CheckBoxPlated.TabIndex = 276
        Me.CheckBoxPlated.Text = "Plated"
        Me.CheckBoxPlated.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 32)
        Me.Label2.TabIndex = 275
        Me.Label2.Text = "Excess Hole over Insertion"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TextBoxExcess
        '
        Me.TextBoxExcess.Location = New System.Drawing.Point(96, 104)
        Me.TextBoxExcess.Name = "TextBoxExcess"
        Me.TextBoxExcess.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxExcess.TabIndex = 7
        Me.TextBoxExcess.Text = ""
        Me.TextBoxExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(104, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 273
        Me.Label1.Text = "Max"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'PTH_PAD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 421)
        Me.Controls.Add(Me.GroupBoxViewer)
        Me.Controls.Add(Me.GroupBoxSoldermask)
        Me.Controls.Add(Me.GroupBoxHoleShape)
        Me.Controls.Add(Me.GroupBoxDimensions)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(656, 448)
        Me.Name = "PTH_PAD"
        Me.ShowInTaskbar = False
        Me.Text = "Through Hole Calculator"
        Me.GroupBoxSoldermask.ResumeLayout(False)
        Me.GroupBoxViewer.ResumeLayout(False)
        Me.GroupBoxHoleShape.ResumeLayout(False)
        Me.GroupBoxDimensions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
