Partial Class About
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents PanelWizOptions As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxOrcad As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxBoardStation As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxProtel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPulsonix As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPads As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxExpedition As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPCAD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPADSASCII As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPantheon As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCadstar As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAllegro As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PanelDates2 As System.Windows.Forms.Panel
    Friend WithEvents LabelOrcadDate As System.Windows.Forms.Label
    Friend WithEvents LabelExpedDate As System.Windows.Forms.Label
    Friend WithEvents LabelCadstarDate As System.Windows.Forms.Label
    Friend WithEvents LabelBoardstaDate As System.Windows.Forms.Label
    Friend WithEvents LabelAllegroDate As System.Windows.Forms.Label
    Friend WithEvents LabelPulsonixDate As System.Windows.Forms.Label
    Friend WithEvents LabelProtelDate As System.Windows.Forms.Label
    Friend WithEvents LabelPCadDate As System.Windows.Forms.Label
    Friend WithEvents LabelPantheonDate As System.Windows.Forms.Label
    Friend WithEvents LabelPadsAsciiDate As System.Windows.Forms.Label
    Friend WithEvents LabelPadsDate As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelDates1 As System.Windows.Forms.Panel
    Friend WithEvents LabelLibrarianDate As System.Windows.Forms.Label
    Friend WithEvents LabelCalcDate As System.Windows.Forms.Label
    Friend WithEvents RadioButtonLibrarian As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCalculator As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelEval As System.Windows.Forms.Panel
    Friend WithEvents LabelDays As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonWizard As System.Windows.Forms.RadioButton
    Friend WithEvents LabelCompanyName As System.Windows.Forms.Label
    Friend WithEvents TextBoxCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents LabelLicenseType As System.Windows.Forms.Label
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents LabelWizardOptions As System.Windows.Forms.Label
    Friend WithEvents TextBoxLicenseType As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabelVisit As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxVersion As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDate As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxTimed As System.Windows.Forms.CheckBox
    Friend WithEvents LabelTimedDays As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAutoChk As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(About))
        Me.GroupBoxOptions = New System.Windows.Forms.GroupBox
        Me.PanelWizOptions = New System.Windows.Forms.Panel
        Me.LabelWizardOptions = New System.Windows.Forms.Label
        Me.CheckBoxOrcad = New System.Windows.Forms.CheckBox
        Me.CheckBoxBoardStation = New System.Windows.Forms.CheckBox
        Me.CheckBoxProtel = New System.Windows.Forms.CheckBox
        Me.CheckBoxPulsonix = New System.Windows.Forms.CheckBox
        Me.CheckBoxPads = New System.Windows.Forms.CheckBox
        Me.CheckBoxExpedition = New System.Windows.Forms.CheckBox
        Me.CheckBoxPCAD = New System.Windows.Forms.CheckBox
        Me.CheckBoxPADSASCII = New System.Windows.Forms.CheckBox
        Me.CheckBoxPantheon = New System.Windows.Forms.CheckBox
        Me.CheckBoxCadstar = New System.Windows.Forms.CheckBox
        Me.CheckBoxAllegro = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.PanelDates2 = New System.Windows.Forms.Panel
        Me.LabelOrcadDate = New System.Windows.Forms.Label
        Me.LabelExpedDate = New System.Windows.Forms.Label
        Me.LabelCadstarDate = New System.Windows.Forms.Label
        Me.LabelBoardstaDate = New System.Windows.Forms.Label
        Me.LabelAllegroDate = New System.Windows.Forms.Label
        Me.LabelPulsonixDate = New System.Windows.Forms.Label
        Me.LabelProtelDate = New System.Windows.Forms.Label
        Me.LabelPCadDate = New System.Windows.Forms.Label
        Me.LabelPantheonDate = New System.Windows.Forms.Label
        Me.LabelPadsAsciiDate = New System.Windows.Forms.Label
        Me.LabelPadsDate = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelDates1 = New System.Windows.Forms.Panel
        Me.LabelLibrarianDate = New System.Windows.Forms.Label
        Me.LabelCalcDate = New System.Windows.Forms.Label
        Me.CheckBoxTimed = New System.Windows.Forms.CheckBox
        Me.RadioButtonLibrarian = New System.Windows.Forms.RadioButton
        Me.RadioButtonCalculator = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.PanelEval = New System.Windows.Forms.Panel
        Me.LabelTimedDays = New System.Windows.Forms.Label
        Me.LabelDays = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.RadioButtonWizard = New System.Windows.Forms.RadioButton
        Me.LabelCompanyName = New System.Windows.Forms.Label
        Me.TextBoxCompanyName = New System.Windows.Forms.TextBox
        Me.LabelLicenseType = New System.Windows.Forms.Label
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.TextBoxLicenseType = New System.Windows.Forms.TextBox
        Me.LinkLabelVisit = New System.Windows.Forms.LinkLabel
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.TextBoxVersion = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxDate = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.CheckBoxAutoChk = New System.Windows.Forms.CheckBox
        Me.GroupBoxOptions.SuspendLayout()
        Me.PanelWizOptions.SuspendLayout()
        Me.PanelDates2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelDates1.SuspendLayout()
        Me.PanelEval.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxOptions
        '
        Me.GroupBoxOptions.Controls.Add(Me.PanelWizOptions)
        Me.GroupBoxOptions.Controls.Add(Me.Panel1)
        Me.GroupBoxOptions.Enabled = False
        Me.GroupBoxOptions.Location = New System.Drawing.Point(8, 112)
        Me.GroupBoxOptions.Name = "GroupBoxOptions"
        Me.GroupBoxOptions.Size = New System.Drawing.Size(544, 240)
        Me.GroupBoxOptions.TabIndex = 46
        Me.GroupBoxOptions.TabStop = False
        Me.GroupBoxOptions.Text = "Installed Options"
        '
        'PanelWizOptions
        '
        Me.PanelWizOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelWizOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelWizOptions.Controls.Add(Me.LabelWizardOptions)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxOrcad)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxBoardStation)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxProtel)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxPulsonix)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxPads)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxExpedition)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxPCAD)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxPADSASCII)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxPantheon)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxCadstar)
        Me.PanelWizOptions.Controls.Add(Me.CheckBoxAllegro)
        Me.PanelWizOptions.Controls.Add(Me.Label17)
        Me.PanelWizOptions.Controls.Add(Me.PanelDates2)
        Me.PanelWizOptions.Location = New System.Drawing.Point(280, 16)
        Me.PanelWizOptions.Name = "PanelWizOptions"
        Me.PanelWizOptions.Size = New System.Drawing.Size(256, 216)
        Me.PanelWizOptions.TabIndex = 30
        '
        'LabelWizardOptions
        '
        Me.LabelWizardOptions.Location = New System.Drawing.Point(8, 8)
        Me.LabelWizardOptions.Name = "LabelWizardOptions"
        Me.LabelWizardOptions.Size = New System.Drawing.Size(88, 16)
        Me.LabelWizardOptions.TabIndex = 49
        Me.LabelWizardOptions.Text = "Wizard Options:"
        Me.LabelWizardOptions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxOrcad
        '
        Me.CheckBoxOrcad.Location = New System.Drawing.Point(8, 88)
        Me.CheckBoxOrcad.Name = "CheckBoxOrcad"
        Me.CheckBoxOrcad.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxOrcad.TabIndex = 37
        Me.CheckBoxOrcad.TabStop = False
        Me.CheckBoxOrcad.Text = "OrCAD"
        '
        'CheckBoxBoardStation
        '
        Me.CheckBoxBoardStation.Location = New System.Drawing.Point(8, 40)
        Me.CheckBoxBoardStation.Name = "CheckBoxBoardStation"
        Me.CheckBoxBoardStation.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxBoardStation.TabIndex = 32
        Me.CheckBoxBoardStation.TabStop = False
        Me.CheckBoxBoardStation.Text = "Boardstation"
        '
        'CheckBoxProtel
        '
        Me.CheckBoxProtel.Location = New System.Drawing.Point(8, 168)
        Me.CheckBoxProtel.Name = "CheckBoxProtel"
        Me.CheckBoxProtel.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxProtel.TabIndex = 47
        Me.CheckBoxProtel.TabStop = False
        Me.CheckBoxProtel.Text = "Protel"
        '
        'CheckBoxPulsonix
        '
        Me.CheckBoxPulsonix.Location = New System.Drawing.Point(8, 184)
        Me.CheckBoxPulsonix.Name = "CheckBoxPulsonix"
        Me.CheckBoxPulsonix.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxPulsonix.TabIndex = 49
        Me.CheckBoxPulsonix.TabStop = False
        Me.CheckBoxPulsonix.Text = "Pulsonix"
        '
        'CheckBoxPads
        '
        Me.CheckBoxPads.Location = New System.Drawing.Point(8, 104)
        Me.CheckBoxPads.Name = "CheckBoxPads"
        Me.CheckBoxPads.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxPads.TabIndex = 39
        Me.CheckBoxPads.TabStop = False
        Me.CheckBoxPads.Text = "PADS"
        '
        'CheckBoxExpedition
        '
        Me.CheckBoxExpedition.Location = New System.Drawing.Point(8, 72)
        Me.CheckBoxExpedition.Name = "CheckBoxExpedition"
        Me.CheckBoxExpedition.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxExpedition.TabIndex = 35
        Me.CheckBoxExpedition.TabStop = False
        Me.CheckBoxExpedition.Text = "Expedition"
        '
        'CheckBoxPCAD
        '
        Me.CheckBoxPCAD.Location = New System.Drawing.Point(8, 152)
        Me.CheckBoxPCAD.Name = "CheckBoxPCAD"
        Me.CheckBoxPCAD.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxPCAD.TabIndex = 45
        Me.CheckBoxPCAD.TabStop = False
        Me.CheckBoxPCAD.Text = "PCAD"
        '
        'CheckBoxPADSASCII
        '
        Me.CheckBoxPADSASCII.Location = New System.Drawing.Point(8, 120)
        Me.CheckBoxPADSASCII.Name = "CheckBoxPADSASCII"
        Me.CheckBoxPADSASCII.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxPADSASCII.TabIndex = 41
        Me.CheckBoxPADSASCII.TabStop = False
        Me.CheckBoxPADSASCII.Text = "PADS ASCII"
        '
        'CheckBoxPantheon
        '
        Me.CheckBoxPantheon.Location = New System.Drawing.Point(8, 136)
        Me.CheckBoxPantheon.Name = "CheckBoxPantheon"
        Me.CheckBoxPantheon.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxPantheon.TabIndex = 43
        Me.CheckBoxPantheon.Text = "Pantheon"
        '
        'CheckBoxCadstar
        '
        Me.CheckBoxCadstar.Location = New System.Drawing.Point(8, 56)
        Me.CheckBoxCadstar.Name = "CheckBoxCadstar"
        Me.CheckBoxCadstar.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxCadstar.TabIndex = 33
        Me.CheckBoxCadstar.TabStop = False
        Me.CheckBoxCadstar.Text = "CADSTAR"
        '
        'CheckBoxAllegro
        '
        Me.CheckBoxAllegro.Location = New System.Drawing.Point(8, 24)
        Me.CheckBoxAllegro.Name = "CheckBoxAllegro"
        Me.CheckBoxAllegro.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxAllegro.TabIndex = 30
        Me.CheckBoxAllegro.TabStop = False
        Me.CheckBoxAllegro.Text = "Allegro"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(112, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(128, 16)
        Me.Label17.TabIndex = 39
        Me.Label17.Text = "*Maintenance Expires:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelDates2
        '
        Me.PanelDates2.Controls.Add(Me.LabelOrcadDate)
        Me.PanelDates2.Controls.Add(Me.LabelExpedDate)
        Me.PanelDates2.Controls.Add(Me.LabelCadstarDate)
        Me.PanelDates2.Controls.Add(Me.LabelBoardstaDate)
        Me.PanelDates2.Controls.Add(Me.LabelAllegroDate)
        Me.PanelDates2.Controls.Add(Me.LabelPulsonixDate)
        Me.PanelDates2.Controls.Add(Me.LabelProtelDate)
        Me.PanelDates2.Controls.Add(Me.LabelPCadDate)
        Me.PanelDates2.Controls.Add(Me.LabelPantheonDate)
        Me.PanelDates2.Controls.Add(Me.LabelPadsAsciiDate)
        Me.PanelDates2.Controls.Add(Me.LabelPadsDate)
        Me.PanelDates2.Location = New System.Drawing.Point(104, 24)
        Me.PanelDates2.Name = "PanelDates2"
        Me.PanelDates2.Size = New System.Drawing.Size(144, 184)
        Me.PanelDates2.TabIndex = 47
        '
        'LabelOrcadDate
        '
        Me.LabelOrcadDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelOrcadDate.Location = New System.Drawing.Point(8, 64)
        Me.LabelOrcadDate.Name = "LabelOrcadDate"
        Me.LabelOrcadDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelOrcadDate.TabIndex = 38
        Me.LabelOrcadDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelExpedDate
        '
        Me.LabelExpedDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelExpedDate.Location = New System.Drawing.Point(8, 48)
        Me.LabelExpedDate.Name = "LabelExpedDate"
        Me.LabelExpedDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelExpedDate.TabIndex = 36
        Me.LabelExpedDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCadstarDate
        '
        Me.LabelCadstarDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCadstarDate.Location = New System.Drawing.Point(8, 32)
        Me.LabelCadstarDate.Name = "LabelCadstarDate"
        Me.LabelCadstarDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelCadstarDate.TabIndex = 34
        Me.LabelCadstarDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelBoardstaDate
        '
        Me.LabelBoardstaDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelBoardstaDate.Location = New System.Drawing.Point(8, 16)
        Me.LabelBoardstaDate.Name = "LabelBoardstaDate"
        Me.LabelBoardstaDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelBoardstaDate.TabIndex = 32
        Me.LabelBoardstaDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelAllegroDate
        '
        Me.LabelAllegroDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelAllegroDate.Location = New System.Drawing.Point(8, 0)
        Me.LabelAllegroDate.Name = "LabelAllegroDate"
        Me.LabelAllegroDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelAllegroDate.TabIndex = 31
        Me.LabelAllegroDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPulsonixDate
        '
        Me.LabelPulsonixDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelPulsonixDate.Location = New System.Drawing.Point(8, 160)
        Me.LabelPulsonixDate.Name = "LabelPulsonixDate"
        Me.LabelPulsonixDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelPulsonixDate.TabIndex = 50
        Me.LabelPulsonixDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelProtelDate
        '
        Me.LabelProtelDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelProtelDate.Location = New System.Drawing.Point(8, 144)
        Me.LabelProtelDate.Name = "LabelProtelDate"
        Me.LabelProtelDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelProtelDate.TabIndex = 48
        Me.LabelProtelDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPCadDate
        '
        Me.LabelPCadDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelPCadDate.Location = New System.Drawing.Point(8, 128)
        Me.LabelPCadDate.Name = "LabelPCadDate"
        Me.LabelPCadDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelPCadDate.TabIndex = 46
        Me.LabelPCadDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPantheonDate
        '
        Me.LabelPantheonDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelPantheonDate.Location = New System.Drawing.Point(8, 112)
        Me.LabelPantheonDate.Name = "LabelPantheonDate"
        Me.LabelPantheonDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelPantheonDate.TabIndex = 44
        Me.LabelPantheonDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPadsAsciiDate
        '
        Me.LabelPadsAsciiDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelPadsAsciiDate.Location = New System.Drawing.Point(8, 96)
        Me.LabelPadsAsciiDate.Name = "LabelPadsAsciiDate"
        Me.LabelPadsAsciiDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelPadsAsciiDate.TabIndex = 42
        Me.LabelPadsAsciiDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPadsDate
        '
        Me.LabelPadsDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelPadsDate.Location = New System.Drawing.Point(8, 80)
        Me.LabelPadsDate.Name = "LabelPadsDate"
        Me.LabelPadsDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelPadsDate.TabIndex = 40
        Me.LabelPadsDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.PanelDates1)
        Me.Panel1.Controls.Add(Me.CheckBoxTimed)
        Me.Panel1.Controls.Add(Me.RadioButtonLibrarian)
        Me.Panel1.Controls.Add(Me.RadioButtonCalculator)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.PanelEval)
        Me.Panel1.Controls.Add(Me.RadioButtonWizard)
        Me.Panel1.Location = New System.Drawing.Point(16, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(288, 216)
        Me.Panel1.TabIndex = 10
        '
        'PanelDates1
        '
        Me.PanelDates1.Controls.Add(Me.LabelLibrarianDate)
        Me.PanelDates1.Controls.Add(Me.LabelCalcDate)
        Me.PanelDates1.Location = New System.Drawing.Point(88, 48)
        Me.PanelDates1.Name = "PanelDates1"
        Me.PanelDates1.Size = New System.Drawing.Size(144, 56)
        Me.PanelDates1.TabIndex = 46
        '
        'LabelLibrarianDate
        '
        Me.LabelLibrarianDate.BackColor = System.Drawing.SystemColors.Control
        Me.LabelLibrarianDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelLibrarianDate.Location = New System.Drawing.Point(8, 0)
        Me.LabelLibrarianDate.Name = "LabelLibrarianDate"
        Me.LabelLibrarianDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelLibrarianDate.TabIndex = 13
        Me.LabelLibrarianDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCalcDate
        '
        Me.LabelCalcDate.BackColor = System.Drawing.SystemColors.Control
        Me.LabelCalcDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelCalcDate.Location = New System.Drawing.Point(8, 16)
        Me.LabelCalcDate.Name = "LabelCalcDate"
        Me.LabelCalcDate.Size = New System.Drawing.Size(128, 16)
        Me.LabelCalcDate.TabIndex = 16
        Me.LabelCalcDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxTimed
        '
        Me.CheckBoxTimed.Enabled = False
        Me.CheckBoxTimed.Location = New System.Drawing.Point(24, 128)
        Me.CheckBoxTimed.Name = "CheckBoxTimed"
        Me.CheckBoxTimed.Size = New System.Drawing.Size(104, 16)
        Me.CheckBoxTimed.TabIndex = 20
        Me.CheckBoxTimed.Text = "Timed Version"
        '
        'RadioButtonLibrarian
        '
        Me.RadioButtonLibrarian.Location = New System.Drawing.Point(16, 48)
        Me.RadioButtonLibrarian.Name = "RadioButtonLibrarian"
        Me.RadioButtonLibrarian.Size = New System.Drawing.Size(72, 16)
        Me.RadioButtonLibrarian.TabIndex = 12
        Me.RadioButtonLibrarian.Text = "Librarian"
        '
        'RadioButtonCalculator
        '
        Me.RadioButtonCalculator.Location = New System.Drawing.Point(16, 64)
        Me.RadioButtonCalculator.Name = "RadioButtonCalculator"
        Me.RadioButtonCalculator.Size = New System.Drawing.Size(80, 16)
        Me.RadioButtonCalculator.TabIndex = 14
        Me.RadioButtonCalculator.Text = "Calculator"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(96, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "*Maintenance Expires:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelEval
        '
        Me.PanelEval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelEval.Controls.Add(Me.LabelTimedDays)
        Me.PanelEval.Controls.Add(Me.LabelDays)
        Me.PanelEval.Controls.Add(Me.Label2)
        Me.PanelEval.Location = New System.Drawing.Point(16, 144)
        Me.PanelEval.Name = "PanelEval"
        Me.PanelEval.Size = New System.Drawing.Size(224, 32)
        Me.PanelEval.TabIndex = 22
        '
        'LabelTimedDays
        '
        Me.LabelTimedDays.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTimedDays.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelTimedDays.Location = New System.Drawing.Point(80, 8)
        Me.LabelTimedDays.Name = "LabelTimedDays"
        Me.LabelTimedDays.Size = New System.Drawing.Size(48, 16)
        Me.LabelTimedDays.TabIndex = 20
        Me.LabelTimedDays.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelDays
        '
        Me.LabelDays.Location = New System.Drawing.Point(8, 8)
        Me.LabelDays.Name = "LabelDays"
        Me.LabelDays.Size = New System.Drawing.Size(64, 16)
        Me.LabelDays.TabIndex = 6
        Me.LabelDays.Text = "Duration is"
        Me.LabelDays.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(136, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "days from today."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadioButtonWizard
        '
        Me.RadioButtonWizard.Location = New System.Drawing.Point(16, 8)
        Me.RadioButtonWizard.Name = "RadioButtonWizard"
        Me.RadioButtonWizard.Size = New System.Drawing.Size(264, 16)
        Me.RadioButtonWizard.TabIndex = 10
        Me.RadioButtonWizard.Text = "Wizard_______________________________________________"
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.Location = New System.Drawing.Point(8, 32)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(88, 16)
        Me.LabelCompanyName.TabIndex = 47
        Me.LabelCompanyName.Text = "Company Name"
        Me.LabelCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxCompanyName
        '
        Me.TextBoxCompanyName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxCompanyName.Location = New System.Drawing.Point(104, 32)
        Me.TextBoxCompanyName.Name = "TextBoxCompanyName"
        Me.TextBoxCompanyName.ReadOnly = True
        Me.TextBoxCompanyName.Size = New System.Drawing.Size(448, 20)
        Me.TextBoxCompanyName.TabIndex = 43
        Me.TextBoxCompanyName.Text = ""
        '
        'LabelLicenseType
        '
        Me.LabelLicenseType.Location = New System.Drawing.Point(8, 56)
        Me.LabelLicenseType.Name = "LabelLicenseType"
        Me.LabelLicenseType.Size = New System.Drawing.Size(88, 16)
        Me.LabelLicenseType.TabIndex = 44
        Me.LabelLicenseType.Text = "LicenseType"
        Me.LabelLicenseType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUserName
        '
        Me.LabelUserName.Location = New System.Drawing.Point(8, 8)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(88, 16)
        Me.LabelUserName.TabIndex = 41
        Me.LabelUserName.Text = "User Name"
        Me.LabelUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxUserName.Location = New System.Drawing.Point(104, 8)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.ReadOnly = True
        Me.TextBoxUserName.Size = New System.Drawing.Size(448, 20)
        Me.TextBoxUserName.TabIndex = 42
        Me.TextBoxUserName.Text = ""
        '
        'TextBoxLicenseType
        '
        Me.TextBoxLicenseType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLicenseType.Location = New System.Drawing.Point(104, 56)
        Me.TextBoxLicenseType.Name = "TextBoxLicenseType"
        Me.TextBoxLicenseType.ReadOnly = True
        Me.TextBoxLicenseType.Size = New System.Drawing.Size(448, 20)
        Me.TextBoxLicenseType.TabIndex = 49
        Me.TextBoxLicenseType.Text = ""
        '
        'LinkLabelVisit
        '
        Me.LinkLabelVisit.Location = New System.Drawing.Point(96, 360)
        Me.LinkLabelVisit.Name = "LinkLabelVisit"
        Me.LinkLabelVisit.Size = New System.Drawing.Size(176, 16)
        Me.LinkLabelVisit.TabIndex = 646
        Me.LinkLabelVisit.TabStop = True
        Me.LinkLabelVisit.Text = "http://www.PrivaRio.com"
        Me.LinkLabelVisit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVersion
        '
        Me.LabelVersion.Location = New System.Drawing.Point(48, 80)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(48, 16)
        Me.LabelVersion.TabIndex = 648
        Me.LabelVersion.Text = "Version"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxVersion
        '
        Me.TextBoxVersion.Location = New System.Drawing.Point(104, 80)
        Me.TextBoxVersion.Name = "TextBoxVersion"
        Me.TextBoxVersion.ReadOnly = True
        Me.TextBoxVersion.Size = New System.Drawing.Size(72, 20)
        Me.TextBoxVersion.TabIndex = 647
        Me.TextBoxVersion.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(192, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 650
        Me.Label3.Text = "Date"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBoxDate
        '
        Me.TextBoxDate.Location = New System.Drawing.Point(232, 80)
        Me.TextBoxDate.Name = "TextBoxDate"
        Me.TextBoxDate.ReadOnly = True
        Me.TextBoxDate.Size = New System.Drawing.Size(112, 20)
        Me.TextBoxDate.TabIndex = 649
        Me.TextBoxDate.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 360)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 651
        Me.Label1.Text = "On the web:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 376)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 652
        Me.Label6.Text = "e-mail:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(96, 376)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(168, 16)
        Me.Label7.TabIndex = 653
        Me.Label7.Text = "support@privario.com"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(312, 360)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 32)
        Me.Label8.TabIndex = 654
        Me.Label8.Text = "*Maintenance Expires: program upgrades will not function after this date."
        '
        'CheckBoxAutoChk
        '
        Me.CheckBoxAutoChk.Location = New System.Drawing.Point(368, 80)
        Me.CheckBoxAutoChk.Name = "CheckBoxAutoChk"
        Me.CheckBoxAutoChk.Size = New System.Drawing.Size(184, 24)
        Me.CheckBoxAutoChk.TabIndex = 656
        Me.CheckBoxAutoChk.Text = "Check web for current version"
        '
        'About
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 413)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxDate)
        Me.Controls.Add(Me.TextBoxVersion)
        Me.Controls.Add(Me.TextBoxLicenseType)
        Me.Controls.Add(Me.TextBoxCompanyName)
        Me.Controls.Add(Me.TextBoxUserName)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.LinkLabelVisit)
        Me.Controls.Add(Me.GroupBoxOptions)
        Me.Controls.Add(Me.LabelCompanyName)
        Me.Controls.Add(Me.LabelLicenseType)
        Me.Controls.Add(Me.LabelUserName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBoxAutoChk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.Text = "About Your PrivaRio LP Installation"
        Me.GroupBoxOptions.ResumeLayout(False)
        Me.PanelWizOptions.ResumeLayout(False)
        Me.PanelDates2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelDates1.ResumeLayout(False)
        Me.PanelEval.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
