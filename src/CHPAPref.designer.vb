Partial Class CHPAPref

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CHPAPref))
		Me.GroupBoxCHPAEnviron = New System.Windows.Forms.GroupBox
		Me.LabelEnvironment = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.ComboBoxCHPAEnviron = New System.Windows.Forms.ComboBox
		Me.PictureBoxCHPAGoals = New System.Windows.Forms.PictureBox
		Me.LabelCHPASidelGoal = New System.Windows.Forms.Label
		Me.LabelCHPAHeelGoal = New System.Windows.Forms.Label
		Me.TextBoxCHPASideGoal = New System.Windows.Forms.TextBox
		Me.TextBoxCHPAHeelGoal = New System.Windows.Forms.TextBox
		Me.TextBoxCHPAToeGoal = New System.Windows.Forms.TextBox
		Me.LabelCHPAToeGoal = New System.Windows.Forms.Label
		Me.TextBoxCHPACYExcess = New System.Windows.Forms.TextBox
		Me.LabelCHPACYEcess = New System.Windows.Forms.Label
		Me.LabelNameSuffix = New System.Windows.Forms.Label
		Me.TextBoxNameSuffix = New System.Windows.Forms.TextBox
		Me.GroupBoxCHPASettings = New System.Windows.Forms.GroupBox
		Me.CheckBoxHinName = New System.Windows.Forms.CheckBox
		Me.LabelCHPAMinGy = New System.Windows.Forms.Label
		Me.LabelCHPAMinGx = New System.Windows.Forms.Label
		Me.TextBoxCHPAminGY = New System.Windows.Forms.TextBox
		Me.TextBoxCHPAminGX = New System.Windows.Forms.TextBox
		Me.PictureBoxCHPASettings = New System.Windows.Forms.PictureBox
		Me.TextBoxCHPAMinG = New System.Windows.Forms.TextBox
		Me.LabelCHPAMinG = New System.Windows.Forms.Label
		Me.CheckBoxCHPASettings = New System.Windows.Forms.CheckBox
		Me.TextBoxCHPAXRnd = New System.Windows.Forms.TextBox
		Me.LabelCHPAXRnd = New System.Windows.Forms.Label
		Me.LabelCHPAZGRnd = New System.Windows.Forms.Label
		Me.TextBoxCHPAZGRnd = New System.Windows.Forms.TextBox
		Me.TextBoxCHPAAsyTol = New System.Windows.Forms.TextBox
		Me.LabelAssyTol = New System.Windows.Forms.Label
		Me.TextBoxCHPAFabTol = New System.Windows.Forms.TextBox
		Me.LabelCHPAFabTol = New System.Windows.Forms.Label
		Me.ToolBar1 = New System.Windows.Forms.ToolBar
		Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.LabelUserProfile = New System.Windows.Forms.Label
		Me.ComboBoxCHPAType = New System.Windows.Forms.ComboBox
		Me.LabelCHPAType = New System.Windows.Forms.Label
		Me.LabelUnits = New System.Windows.Forms.Label
		Me.LabelLibrary = New System.Windows.Forms.Label
		Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
		Me.GroupBoxCHPAEnviron.SuspendLayout()
		Me.GroupBoxCHPASettings.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBoxCHPAEnviron
		'
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.LabelEnvironment)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.Label2)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.ComboBoxCHPAEnviron)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.PictureBoxCHPAGoals)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.LabelCHPASidelGoal)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.LabelCHPAHeelGoal)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.TextBoxCHPASideGoal)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.TextBoxCHPAHeelGoal)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.TextBoxCHPAToeGoal)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.LabelCHPAToeGoal)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.TextBoxCHPACYExcess)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.LabelCHPACYEcess)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.LabelNameSuffix)
		Me.GroupBoxCHPAEnviron.Controls.Add(Me.TextBoxNameSuffix)
		Me.GroupBoxCHPAEnviron.Location = New System.Drawing.Point(368, 88)
		Me.GroupBoxCHPAEnviron.Name = "GroupBoxCHPAEnviron"
		Me.GroupBoxCHPAEnviron.Size = New System.Drawing.Size(352, 232)
		Me.GroupBoxCHPAEnviron.TabIndex = 20
		Me.GroupBoxCHPAEnviron.TabStop = False
		Me.GroupBoxCHPAEnviron.Text = "Environmental Variables"
		'
		'LabelEnvironment
		'
		Me.LabelEnvironment.Location = New System.Drawing.Point(48, 24)
		Me.LabelEnvironment.Name = "LabelEnvironment"
		Me.LabelEnvironment.Size = New System.Drawing.Size(128, 16)
		Me.LabelEnvironment.TabIndex = 427
		Me.LabelEnvironment.Text = "Environment (is global)"
		Me.LabelEnvironment.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label2.Location = New System.Drawing.Point(176, 48)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(168, 16)
		Me.Label2.TabIndex = 426
		Me.Label2.Text = "Last chars. in land pattern name"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'ComboBoxCHPAEnviron
		'
		Me.ComboBoxCHPAEnviron.BackColor = System.Drawing.SystemColors.Window
		Me.ComboBoxCHPAEnviron.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxCHPAEnviron.ItemHeight = 13
		Me.ComboBoxCHPAEnviron.Items.AddRange(New Object() {"A - MOST", "B - NOMINAL", "C - LEAST", "USER"})
		Me.ComboBoxCHPAEnviron.Location = New System.Drawing.Point(184, 24)
		Me.ComboBoxCHPAEnviron.Name = "ComboBoxCHPAEnviron"
		Me.ComboBoxCHPAEnviron.Size = New System.Drawing.Size(160, 21)
		Me.ComboBoxCHPAEnviron.TabIndex = 21
		'
		'PictureBoxCHPAGoals
		'
		Me.PictureBoxCHPAGoals.BackColor = System.Drawing.Color.Black
		Me.PictureBoxCHPAGoals.Image = CType(resources.GetObject("PictureBoxCHPAGoals.Image"), System.Drawing.Image)
		Me.PictureBoxCHPAGoals.Location = New System.Drawing.Point(184, 80)
		Me.PictureBoxCHPAGoals.Name = "PictureBoxCHPAGoals"
		Me.PictureBoxCHPAGoals.Size = New System.Drawing.Size(160, 144)
		Me.PictureBoxCHPAGoals.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PictureBoxCHPAGoals.TabIndex = 398
		Me.PictureBoxCHPAGoals.TabStop = False
		'
		'LabelCHPASidelGoal
		'
		Me.LabelCHPASidelGoal.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPASidelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPASidelGoal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPASidelGoal.Location = New System.Drawing.Point(64, 152)
		Me.LabelCHPASidelGoal.Name = "LabelCHPASidelGoal"
		Me.LabelCHPASidelGoal.Size = New System.Drawing.Size(56, 16)
		Me.LabelCHPASidelGoal.TabIndex = 274
		Me.LabelCHPASidelGoal.Text = "Side Goal"
		Me.LabelCHPASidelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'LabelCHPAHeelGoal
		'
		Me.LabelCHPAHeelGoal.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAHeelGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAHeelGoal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPAHeelGoal.Location = New System.Drawing.Point(64, 128)
		Me.LabelCHPAHeelGoal.Name = "LabelCHPAHeelGoal"
		Me.LabelCHPAHeelGoal.Size = New System.Drawing.Size(56, 16)
		Me.LabelCHPAHeelGoal.TabIndex = 273
		Me.LabelCHPAHeelGoal.Text = "Heel Goal"
		Me.LabelCHPAHeelGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxCHPASideGoal
		'
		Me.TextBoxCHPASideGoal.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPASideGoal.Location = New System.Drawing.Point(128, 152)
		Me.TextBoxCHPASideGoal.Name = "TextBoxCHPASideGoal"
		Me.TextBoxCHPASideGoal.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPASideGoal.TabIndex = 26
		Me.TextBoxCHPASideGoal.Text = ""
		Me.TextBoxCHPASideGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxCHPAHeelGoal
		'
		Me.TextBoxCHPAHeelGoal.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAHeelGoal.Location = New System.Drawing.Point(128, 128)
		Me.TextBoxCHPAHeelGoal.Name = "TextBoxCHPAHeelGoal"
		Me.TextBoxCHPAHeelGoal.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAHeelGoal.TabIndex = 25
		Me.TextBoxCHPAHeelGoal.Text = ""
		Me.TextBoxCHPAHeelGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxCHPAToeGoal
		'
		Me.TextBoxCHPAToeGoal.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAToeGoal.Location = New System.Drawing.Point(128, 104)
		Me.TextBoxCHPAToeGoal.Name = "TextBoxCHPAToeGoal"
		Me.TextBoxCHPAToeGoal.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAToeGoal.TabIndex = 24
		Me.TextBoxCHPAToeGoal.Text = ""
		Me.TextBoxCHPAToeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelCHPAToeGoal
		'
		Me.LabelCHPAToeGoal.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAToeGoal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAToeGoal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPAToeGoal.Location = New System.Drawing.Point(64, 104)
		Me.LabelCHPAToeGoal.Name = "LabelCHPAToeGoal"
		Me.LabelCHPAToeGoal.Size = New System.Drawing.Size(56, 16)
		Me.LabelCHPAToeGoal.TabIndex = 272
		Me.LabelCHPAToeGoal.Text = "Toe Goal"
		Me.LabelCHPAToeGoal.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxCHPACYExcess
		'
		Me.TextBoxCHPACYExcess.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPACYExcess.Location = New System.Drawing.Point(128, 80)
		Me.TextBoxCHPACYExcess.Name = "TextBoxCHPACYExcess"
		Me.TextBoxCHPACYExcess.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPACYExcess.TabIndex = 23
		Me.TextBoxCHPACYExcess.Text = ""
		Me.TextBoxCHPACYExcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelCHPACYEcess
		'
		Me.LabelCHPACYEcess.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPACYEcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPACYEcess.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPACYEcess.Location = New System.Drawing.Point(24, 80)
		Me.LabelCHPACYEcess.Name = "LabelCHPACYEcess"
		Me.LabelCHPACYEcess.Size = New System.Drawing.Size(96, 16)
		Me.LabelCHPACYEcess.TabIndex = 153
		Me.LabelCHPACYEcess.Text = "Courtyard Excess"
		Me.LabelCHPACYEcess.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LabelNameSuffix
		'
		Me.LabelNameSuffix.BackColor = System.Drawing.SystemColors.Control
		Me.LabelNameSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelNameSuffix.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelNameSuffix.Location = New System.Drawing.Point(24, 48)
		Me.LabelNameSuffix.Name = "LabelNameSuffix"
		Me.LabelNameSuffix.Size = New System.Drawing.Size(96, 16)
		Me.LabelNameSuffix.TabIndex = 425
		Me.LabelNameSuffix.Text = "Name Suffix"
		Me.LabelNameSuffix.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxNameSuffix
		'
		Me.TextBoxNameSuffix.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxNameSuffix.Location = New System.Drawing.Point(128, 48)
		Me.TextBoxNameSuffix.Name = "TextBoxNameSuffix"
		Me.TextBoxNameSuffix.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxNameSuffix.TabIndex = 22
		Me.TextBoxNameSuffix.Text = ""
		Me.TextBoxNameSuffix.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'GroupBoxCHPASettings
		'
		Me.GroupBoxCHPASettings.Controls.Add(Me.CheckBoxHinName)
		Me.GroupBoxCHPASettings.Controls.Add(Me.LabelCHPAMinGy)
		Me.GroupBoxCHPASettings.Controls.Add(Me.LabelCHPAMinGx)
		Me.GroupBoxCHPASettings.Controls.Add(Me.TextBoxCHPAminGY)
		Me.GroupBoxCHPASettings.Controls.Add(Me.TextBoxCHPAminGX)
		Me.GroupBoxCHPASettings.Controls.Add(Me.PictureBoxCHPASettings)
		Me.GroupBoxCHPASettings.Controls.Add(Me.TextBoxCHPAMinG)
		Me.GroupBoxCHPASettings.Controls.Add(Me.LabelCHPAMinG)
		Me.GroupBoxCHPASettings.Controls.Add(Me.CheckBoxCHPASettings)
		Me.GroupBoxCHPASettings.Controls.Add(Me.TextBoxCHPAXRnd)
		Me.GroupBoxCHPASettings.Controls.Add(Me.LabelCHPAXRnd)
		Me.GroupBoxCHPASettings.Controls.Add(Me.LabelCHPAZGRnd)
		Me.GroupBoxCHPASettings.Controls.Add(Me.TextBoxCHPAZGRnd)
		Me.GroupBoxCHPASettings.Controls.Add(Me.TextBoxCHPAAsyTol)
		Me.GroupBoxCHPASettings.Controls.Add(Me.LabelAssyTol)
		Me.GroupBoxCHPASettings.Controls.Add(Me.TextBoxCHPAFabTol)
		Me.GroupBoxCHPASettings.Controls.Add(Me.LabelCHPAFabTol)
		Me.GroupBoxCHPASettings.Location = New System.Drawing.Point(8, 88)
		Me.GroupBoxCHPASettings.Name = "GroupBoxCHPASettings"
		Me.GroupBoxCHPASettings.Size = New System.Drawing.Size(352, 232)
		Me.GroupBoxCHPASettings.TabIndex = 10
		Me.GroupBoxCHPASettings.TabStop = False
		Me.GroupBoxCHPASettings.Text = "Spacing and Tolerance Settings"
		'
		'CheckBoxHinName
		'
		Me.CheckBoxHinName.Checked = True
		Me.CheckBoxHinName.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckBoxHinName.Location = New System.Drawing.Point(192, 40)
		Me.CheckBoxHinName.Name = "CheckBoxHinName"
		Me.CheckBoxHinName.Size = New System.Drawing.Size(152, 32)
		Me.CheckBoxHinName.TabIndex = 12
		Me.CheckBoxHinName.Text = "Include Height in land pattern name"
		'
		'LabelCHPAMinGy
		'
		Me.LabelCHPAMinGy.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAMinGy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAMinGy.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPAMinGy.Location = New System.Drawing.Point(16, 176)
		Me.LabelCHPAMinGy.Name = "LabelCHPAMinGy"
		Me.LabelCHPAMinGy.Size = New System.Drawing.Size(104, 16)
		Me.LabelCHPAMinGy.TabIndex = 409
		Me.LabelCHPAMinGy.Text = "Min. Allowable GY"
		Me.LabelCHPAMinGy.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'LabelCHPAMinGx
		'
		Me.LabelCHPAMinGx.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAMinGx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAMinGx.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPAMinGx.Location = New System.Drawing.Point(16, 152)
		Me.LabelCHPAMinGx.Name = "LabelCHPAMinGx"
		Me.LabelCHPAMinGx.Size = New System.Drawing.Size(104, 16)
		Me.LabelCHPAMinGx.TabIndex = 408
		Me.LabelCHPAMinGx.Text = "Min. Allowable GX"
		Me.LabelCHPAMinGx.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxCHPAminGY
		'
		Me.TextBoxCHPAminGY.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAminGY.Location = New System.Drawing.Point(128, 176)
		Me.TextBoxCHPAminGY.Name = "TextBoxCHPAminGY"
		Me.TextBoxCHPAminGY.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAminGY.TabIndex = 19
		Me.TextBoxCHPAminGY.Text = ""
		Me.TextBoxCHPAminGY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxCHPAminGX
		'
		Me.TextBoxCHPAminGX.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAminGX.Location = New System.Drawing.Point(128, 152)
		Me.TextBoxCHPAminGX.Name = "TextBoxCHPAminGX"
		Me.TextBoxCHPAminGX.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAminGX.TabIndex = 18
		Me.TextBoxCHPAminGX.Text = ""
		Me.TextBoxCHPAminGX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'PictureBoxCHPASettings
		'
		Me.PictureBoxCHPASettings.BackColor = System.Drawing.Color.Black
		Me.PictureBoxCHPASettings.Image = CType(resources.GetObject("PictureBoxCHPASettings.Image"), System.Drawing.Image)
		Me.PictureBoxCHPASettings.Location = New System.Drawing.Point(184, 80)
		Me.PictureBoxCHPASettings.Name = "PictureBoxCHPASettings"
		Me.PictureBoxCHPASettings.Size = New System.Drawing.Size(160, 144)
		Me.PictureBoxCHPASettings.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PictureBoxCHPASettings.TabIndex = 397
		Me.PictureBoxCHPASettings.TabStop = False
		'
		'TextBoxCHPAMinG
		'
		Me.TextBoxCHPAMinG.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAMinG.Location = New System.Drawing.Point(128, 128)
		Me.TextBoxCHPAMinG.Name = "TextBoxCHPAMinG"
		Me.TextBoxCHPAMinG.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAMinG.TabIndex = 17
		Me.TextBoxCHPAMinG.Text = ""
		Me.TextBoxCHPAMinG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelCHPAMinG
		'
		Me.LabelCHPAMinG.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAMinG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAMinG.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPAMinG.Location = New System.Drawing.Point(8, 128)
		Me.LabelCHPAMinG.Name = "LabelCHPAMinG"
		Me.LabelCHPAMinG.Size = New System.Drawing.Size(112, 16)
		Me.LabelCHPAMinG.TabIndex = 387
		Me.LabelCHPAMinG.Text = "Min. Allowable G"
		Me.LabelCHPAMinG.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'CheckBoxCHPASettings
		'
		Me.CheckBoxCHPASettings.Location = New System.Drawing.Point(192, 24)
		Me.CheckBoxCHPASettings.Name = "CheckBoxCHPASettings"
		Me.CheckBoxCHPASettings.Size = New System.Drawing.Size(104, 16)
		Me.CheckBoxCHPASettings.TabIndex = 11
		Me.CheckBoxCHPASettings.TabStop = False
		Me.CheckBoxCHPASettings.Text = "use my settings"
		'
		'TextBoxCHPAXRnd
		'
		Me.TextBoxCHPAXRnd.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAXRnd.Location = New System.Drawing.Point(128, 104)
		Me.TextBoxCHPAXRnd.Name = "TextBoxCHPAXRnd"
		Me.TextBoxCHPAXRnd.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAXRnd.TabIndex = 16
		Me.TextBoxCHPAXRnd.Text = ""
		Me.TextBoxCHPAXRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelCHPAXRnd
		'
		Me.LabelCHPAXRnd.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAXRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAXRnd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPAXRnd.Location = New System.Drawing.Point(48, 104)
		Me.LabelCHPAXRnd.Name = "LabelCHPAXRnd"
		Me.LabelCHPAXRnd.Size = New System.Drawing.Size(72, 16)
		Me.LabelCHPAXRnd.TabIndex = 288
		Me.LabelCHPAXRnd.Text = "X/Y Roundoff"
		Me.LabelCHPAXRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'LabelCHPAZGRnd
		'
		Me.LabelCHPAZGRnd.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAZGRnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAZGRnd.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelCHPAZGRnd.Location = New System.Drawing.Point(48, 80)
		Me.LabelCHPAZGRnd.Name = "LabelCHPAZGRnd"
		Me.LabelCHPAZGRnd.Size = New System.Drawing.Size(72, 16)
		Me.LabelCHPAZGRnd.TabIndex = 290
		Me.LabelCHPAZGRnd.Text = "C Roundoff"
		Me.LabelCHPAZGRnd.TextAlign = System.Drawing.ContentAlignment.BottomRight
		'
		'TextBoxCHPAZGRnd
		'
		Me.TextBoxCHPAZGRnd.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAZGRnd.Location = New System.Drawing.Point(128, 80)
		Me.TextBoxCHPAZGRnd.Name = "TextBoxCHPAZGRnd"
		Me.TextBoxCHPAZGRnd.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAZGRnd.TabIndex = 15
		Me.TextBoxCHPAZGRnd.Text = ""
		Me.TextBoxCHPAZGRnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TextBoxCHPAAsyTol
		'
		Me.TextBoxCHPAAsyTol.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAAsyTol.Location = New System.Drawing.Point(128, 48)
		Me.TextBoxCHPAAsyTol.Name = "TextBoxCHPAAsyTol"
		Me.TextBoxCHPAAsyTol.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAAsyTol.TabIndex = 14
		Me.TextBoxCHPAAsyTol.Text = ""
		Me.TextBoxCHPAAsyTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelAssyTol
		'
		Me.LabelAssyTol.BackColor = System.Drawing.SystemColors.Control
		Me.LabelAssyTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelAssyTol.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LabelAssyTol.Location = New System.Drawing.Point(16, 48)
		Me.LabelAssyTol.Name = "LabelAssyTol"
		Me.LabelAssyTol.Size = New System.Drawing.Size(104, 16)
		Me.LabelAssyTol.TabIndex = 152
		Me.LabelAssyTol.Text = "Placement Tol. (±)"
		Me.LabelAssyTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'TextBoxCHPAFabTol
		'
		Me.TextBoxCHPAFabTol.BackColor = System.Drawing.SystemColors.Window
		Me.TextBoxCHPAFabTol.Location = New System.Drawing.Point(128, 24)
		Me.TextBoxCHPAFabTol.Name = "TextBoxCHPAFabTol"
		Me.TextBoxCHPAFabTol.Size = New System.Drawing.Size(48, 20)
		Me.TextBoxCHPAFabTol.TabIndex = 13
		Me.TextBoxCHPAFabTol.Text = ""
		Me.TextBoxCHPAFabTol.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'LabelCHPAFabTol
		'
		Me.LabelCHPAFabTol.BackColor = System.Drawing.SystemColors.Control
		Me.LabelCHPAFabTol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelCHPAFabTol.ForeColor = System.Drawing.SystemColors.MenuText
		Me.LabelCHPAFabTol.Location = New System.Drawing.Point(16, 24)
		Me.LabelCHPAFabTol.Name = "LabelCHPAFabTol"
		Me.LabelCHPAFabTol.Size = New System.Drawing.Size(104, 16)
		Me.LabelCHPAFabTol.TabIndex = 151
		Me.LabelCHPAFabTol.Text = "Fabrication Tol. (±)"
		Me.LabelCHPAFabTol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ToolBar1
		'
		Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonClose, Me.ToolBarButtonSave})
		Me.ToolBar1.Divider = False
		Me.ToolBar1.DropDownArrows = True
		Me.ToolBar1.ImageList = Me.ImageList1
		Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
		Me.ToolBar1.Name = "ToolBar1"
		Me.ToolBar1.ShowToolTips = True
		Me.ToolBar1.Size = New System.Drawing.Size(728, 26)
		Me.ToolBar1.TabIndex = 0
		'
		'ToolBarButtonClose
		'
		Me.ToolBarButtonClose.ImageIndex = 0
		Me.ToolBarButtonClose.ToolTipText = "Close"
		'
		'ToolBarButtonSave
		'
		Me.ToolBarButtonSave.ImageIndex = 1
		Me.ToolBarButtonSave.ToolTipText = "Save Preferences"
		'
		'ImageList1
		'
		Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		'
		'LabelUserProfile
		'
		Me.LabelUserProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LabelUserProfile.Location = New System.Drawing.Point(8, 328)
		Me.LabelUserProfile.Name = "LabelUserProfile"
		Me.LabelUserProfile.Size = New System.Drawing.Size(712, 16)
		Me.LabelUserProfile.TabIndex = 27
		'
		'ComboBoxCHPAType
		'
		Me.ComboBoxCHPAType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxCHPAType.Items.AddRange(New Object() {"Pitch => 0.8mm", "Pitch < 0.8mm"})
		Me.ComboBoxCHPAType.Location = New System.Drawing.Point(136, 56)
		Me.ComboBoxCHPAType.Name = "ComboBoxCHPAType"
		Me.ComboBoxCHPAType.Size = New System.Drawing.Size(280, 21)
		Me.ComboBoxCHPAType.TabIndex = 2
		'
		'LabelCHPAType
		'
		Me.LabelCHPAType.Location = New System.Drawing.Point(56, 56)
		Me.LabelCHPAType.Name = "LabelCHPAType"
		Me.LabelCHPAType.Size = New System.Drawing.Size(72, 16)
		Me.LabelCHPAType.TabIndex = 435
		Me.LabelCHPAType.Text = "Settings for:"
		Me.LabelCHPAType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LabelUnits
		'
		Me.LabelUnits.Location = New System.Drawing.Point(144, 8)
		Me.LabelUnits.Name = "LabelUnits"
		Me.LabelUnits.Size = New System.Drawing.Size(96, 16)
		Me.LabelUnits.TabIndex = 640
		Me.LabelUnits.Text = "(Units are in mm)"
		Me.LabelUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'LabelLibrary
		'
		Me.LabelLibrary.Location = New System.Drawing.Point(8, 32)
		Me.LabelLibrary.Name = "LabelLibrary"
		Me.LabelLibrary.Size = New System.Drawing.Size(120, 16)
		Me.LabelLibrary.TabIndex = 646
		Me.LabelLibrary.Text = "Default Library:"
		Me.LabelLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ComboBoxLibrary
		'
		Me.ComboBoxLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ComboBoxLibrary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBoxLibrary.ItemHeight = 13
		Me.ComboBoxLibrary.Items.AddRange(New Object() {"> 0.60mm", "0.40 - 0.59mm", "0.30 - 0.39mm", "0.20 - 0.29mm", "<0.20mm"})
		Me.ComboBoxLibrary.Location = New System.Drawing.Point(136, 32)
		Me.ComboBoxLibrary.MaxDropDownItems = 11
		Me.ComboBoxLibrary.Name = "ComboBoxLibrary"
		Me.ComboBoxLibrary.Size = New System.Drawing.Size(584, 21)
		Me.ComboBoxLibrary.TabIndex = 1
		'
		'CHPAPref
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(728, 365)
		Me.Controls.Add(Me.LabelLibrary)
		Me.Controls.Add(Me.ComboBoxLibrary)
		Me.Controls.Add(Me.LabelUnits)
		Me.Controls.Add(Me.ComboBoxCHPAType)
		Me.Controls.Add(Me.LabelCHPAType)
		Me.Controls.Add(Me.LabelUserProfile)
		Me.Controls.Add(Me.ToolBar1)
		Me.Controls.Add(Me.GroupBoxCHPASettings)
		Me.Controls.Add(Me.GroupBoxCHPAEnviron)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(736, 392)
		Me.Name = "CHPAPref"
		Me.ShowInTaskbar = False
		Me.Text = "Chip Array Preferences"
		Me.GroupBoxCHPAEnviron.ResumeLayout(False)
		Me.GroupBoxCHPASettings.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region

#Region " Declarations "
	Friend WithEvents TextBoxCHPASideGoal As System.Windows.Forms.TextBox
	Friend WithEvents LabelCHPAHeelGoal As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents LabelCHPASidelGoal As System.Windows.Forms.Label
	Friend WithEvents LabelCHPAToeGoal As System.Windows.Forms.Label
	Friend WithEvents TextBoxCHPACYExcess As System.Windows.Forms.TextBox
	Friend WithEvents LabelCHPACYEcess As System.Windows.Forms.Label
	Friend WithEvents TextBoxCHPAToeGoal As System.Windows.Forms.TextBox
	Friend WithEvents PictureBoxCHPAGoals As System.Windows.Forms.PictureBox
	Friend WithEvents ComboBoxCHPAEnviron As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBoxCHPASettings As System.Windows.Forms.GroupBox
	Friend WithEvents LabelCHPAZGRnd As System.Windows.Forms.Label
	Friend WithEvents LabelAssyTol As System.Windows.Forms.Label
	Friend WithEvents TextBoxCHPAFabTol As System.Windows.Forms.TextBox
	Friend WithEvents LabelCHPAFabTol As System.Windows.Forms.Label
	Friend WithEvents GroupBoxCHPAEnviron As System.Windows.Forms.GroupBox
	Friend WithEvents PictureBoxCHPASettings As System.Windows.Forms.PictureBox
	Friend WithEvents TextBoxCHPAMinG As System.Windows.Forms.TextBox
	Friend WithEvents LabelCHPAMinG As System.Windows.Forms.Label
	Friend WithEvents TextBoxCHPAAsyTol As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxCHPAZGRnd As System.Windows.Forms.TextBox
	Friend WithEvents LabelCHPAXRnd As System.Windows.Forms.Label
	Friend WithEvents TextBoxCHPAXRnd As System.Windows.Forms.TextBox
	Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
	Friend WithEvents CheckBoxCHPASettings As System.Windows.Forms.CheckBox
	Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents LabelLibrary As System.Windows.Forms.Label
	Friend WithEvents LabelNameSuffix As System.Windows.Forms.Label
	Friend WithEvents TextBoxNameSuffix As System.Windows.Forms.TextBox
	Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
	Friend WithEvents LabelUnits As System.Windows.Forms.Label
	Friend WithEvents LabelCHPAMinGy As System.Windows.Forms.Label
	Friend WithEvents LabelCHPAMinGx As System.Windows.Forms.Label
	Friend WithEvents TextBoxCHPAminGY As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxCHPAminGX As System.Windows.Forms.TextBox
	Friend WithEvents ComboBoxCHPAType As System.Windows.Forms.ComboBox
	Friend WithEvents LabelCHPAType As System.Windows.Forms.Label
	Friend WithEvents LabelEnvironment As System.Windows.Forms.Label
	Friend WithEvents TextBoxCHPAHeelGoal As System.Windows.Forms.TextBox
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents CheckBoxHinName As System.Windows.Forms.CheckBox
	Friend WithEvents ComboBoxLibrary As System.Windows.Forms.ComboBox
#End Region

End Class
