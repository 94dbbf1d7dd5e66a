Partial Class Wiz1_IO
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ToolBarSeparator1 As System.Windows.Forms.ToolBarButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItemAdd = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItemEditAttrib = New System.Windows.Forms.MenuItem
        Me.MenuItemEditValue = New System.Windows.Forms.MenuItem
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPref = New System.Windows.Forms.ToolBarButton
        Me.GroupBoxWizard = New System.Windows.Forms.GroupBox
        Me.RadioButtonNone = New System.Windows.Forms.RadioButton
        Me.RadioButtonAllegro = New System.Windows.Forms.RadioButton
        Me.RadioButtonBoardStation = New System.Windows.Forms.RadioButton
        Me.RadioButtonCADSTAR = New System.Windows.Forms.RadioButton
        Me.RadioButtonExpedition = New System.Windows.Forms.RadioButton
        Me.RadioButtonOrCAD = New System.Windows.Forms.RadioButton
        Me.RadioButtonPADS = New System.Windows.Forms.RadioButton
        Me.RadioButtonPadsAscii = New System.Windows.Forms.RadioButton
        Me.RadioButtonPantheon = New System.Windows.Forms.RadioButton
        Me.RadioButtonPCAD = New System.Windows.Forms.RadioButton
        Me.RadioButtonProtel = New System.Windows.Forms.RadioButton
        Me.RadioButtonPulsonix = New System.Windows.Forms.RadioButton
        Me.GroupBoxOutputOptions = New System.Windows.Forms.GroupBox
        Me.PanelNone = New System.Windows.Forms.Panel
        Me.LabelNone = New System.Windows.Forms.Label
        Me.PanelAllegro = New System.Windows.Forms.Panel
        Me.LabelAllegrVer = New System.Windows.Forms.Label
        Me.RadioButtonAllV140 = New System.Windows.Forms.RadioButton
        Me.RadioButtonAllV141 = New System.Windows.Forms.RadioButton
        Me.RadioButtonAllV142 = New System.Windows.Forms.RadioButton
        Me.RadioButtonallV150 = New System.Windows.Forms.RadioButton
        Me.RadioButtonAllV151 = New System.Windows.Forms.RadioButton
        Me.RadioButtonAllV152 = New System.Windows.Forms.RadioButton
        Me.PanelPADS = New System.Windows.Forms.Panel
        Me.RadioButtonPadsAutoGen = New System.Windows.Forms.RadioButton
        Me.RadioButtonPadsManual = New System.Windows.Forms.RadioButton
        Me.CheckBoxPadsCreatePart = New System.Windows.Forms.CheckBox
        Me.CheckBoxPadsCreateDecal = New System.Windows.Forms.CheckBox
        Me.LabelPADS = New System.Windows.Forms.Label
        Me.PanelPadsAscii = New System.Windows.Forms.Panel
        Me.LabelPADSASCIIVer = New System.Windows.Forms.Label
        Me.RadioButtonPadsV3 = New System.Windows.Forms.RadioButton
        Me.RadioButtonPadsV35 = New System.Windows.Forms.RadioButton
        Me.RadioButtonPadsV4 = New System.Windows.Forms.RadioButton
        Me.RadioButtonPadsV5 = New System.Windows.Forms.RadioButton
        Me.PanelPantheon = New System.Windows.Forms.Panel
        Me.CheckBoxPanPadstacks = New System.Windows.Forms.CheckBox
        Me.PanelPCAD = New System.Windows.Forms.Panel
        Me.RadioButtonPCAD02 = New System.Windows.Forms.RadioButton
        Me.RadioButtonPCAD04 = New System.Windows.Forms.RadioButton
        Me.PanelExpedition = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.LabelPartName = New System.Windows.Forms.Label
        Me.TextBoxPartName = New System.Windows.Forms.TextBox
        Me.PanelDecal = New System.Windows.Forms.Panel
        Me.LabelDecalName = New System.Windows.Forms.Label
        Me.TextBoxDecalName = New System.Windows.Forms.TextBox
        Me.LabelLibDirectory = New System.Windows.Forms.Label
        Me.TextBoxLibDir = New System.Windows.Forms.TextBox
        Me.ButtonLibDirBrowse = New System.Windows.Forms.Button
        Me.PanelLibName = New System.Windows.Forms.Panel
        Me.LabelLibName = New System.Windows.Forms.Label
        Me.TextBoxLibName = New System.Windows.Forms.TextBox
        Me.GroupBoxFileAttrib = New System.Windows.Forms.GroupBox
        Me.CheckBoxCAD = New System.Windows.Forms.CheckBox
        Me.PanelCAD = New System.Windows.Forms.Panel
        Me.TextBoxCADFile = New System.Windows.Forms.TextBox
        Me.ButtonCADFileBrowse = New System.Windows.Forms.Button
        Me.CheckBoxWizEmail = New System.Windows.Forms.CheckBox
        Me.CheckBoxWizCloseAfterSave = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageDraft = New System.Windows.Forms.TabPage
        Me.GroupBoxAssignLayers = New System.Windows.Forms.GroupBox
        Me.PanelLayerNumbers = New System.Windows.Forms.Panel
        Me.LabelSilkscreen = New System.Windows.Forms.Label
        Me.TextBoxSilkLayer = New System.Windows.Forms.TextBox
        Me.LabelCourtyard = New System.Windows.Forms.Label
        Me.TextBoxCYLayer = New System.Windows.Forms.TextBox
        Me.LabelOutline = New System.Windows.Forms.Label
        Me.TextBox3DLayer = New System.Windows.Forms.TextBox
        Me.LabelAssembly = New System.Windows.Forms.Label
        Me.TextBoxAssyLayer = New System.Windows.Forms.TextBox
        Me.LabelSoldermask = New System.Windows.Forms.Label
        Me.TextBoxSMaskLayer = New System.Windows.Forms.TextBox
        Me.LabelPastemask = New System.Windows.Forms.Label
        Me.TextBoxPasteLayer = New System.Windows.Forms.TextBox
        Me.PanelLayersAllegro = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.PanelLayersBoardSta = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboBoxLayersBoardsta = New System.Windows.Forms.ComboBox
        Me.PanelLayersCadstar = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.PanelLayersExp = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.PanelLayersPan = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.PanelLayersPCad = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBoxDrawSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxSettings = New System.Windows.Forms.CheckBox
        Me.LabelTextDim = New System.Windows.Forms.Label
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.GroupBoxLine = New System.Windows.Forms.GroupBox
        Me.LabelSilkLine = New System.Windows.Forms.Label
        Me.TextBoxSilkLine = New System.Windows.Forms.TextBox
        Me.LabelCYLine = New System.Windows.Forms.Label
        Me.TextBoxCYLine = New System.Windows.Forms.TextBox
        Me.LabelAssyLine = New System.Windows.Forms.Label
        Me.TextBoxAssyLine = New System.Windows.Forms.TextBox
        Me.Panel3DOutline = New System.Windows.Forms.Panel
        Me.Label3DLine = New System.Windows.Forms.Label
        Me.TextBox3DLine = New System.Windows.Forms.TextBox
        Me.GroupBoxText = New System.Windows.Forms.GroupBox
        Me.LabelWidth1 = New System.Windows.Forms.Label
        Me.LabelHeight = New System.Windows.Forms.Label
        Me.LabelSilkText = New System.Windows.Forms.Label
        Me.TextBoxSilkTextW = New System.Windows.Forms.TextBox
        Me.TextBoxSilkTextH = New System.Windows.Forms.TextBox
        Me.LabelAssyText = New System.Windows.Forms.Label
        Me.TextBoxAssyTextW = New System.Windows.Forms.TextBox
        Me.TextBoxAssyTextH = New System.Windows.Forms.TextBox
        Me.GroupBoxPad = New System.Windows.Forms.GroupBox
        Me.PanelSoldermask = New System.Windows.Forms.Panel
        Me.LabelSMaskPad = New System.Windows.Forms.Label
        Me.TextBoxSMaskPad = New System.Windows.Forms.TextBox
        Me.PanelPastemask = New System.Windows.Forms.Panel
        Me.LabelPadPM = New System.Windows.Forms.Label
        Me.TextBoxPMaskPad = New System.Windows.Forms.TextBox
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.TabPageAttrib = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeaderAttribute = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderValue = New System.Windows.Forms.ColumnHeader
        Me.LabelCmd = New System.Windows.Forms.Label
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.PanelButtons = New System.Windows.Forms.Panel
        Me.ButtonCreate = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.Add(Me.MenuItemAdd)
        Me.ContextMenu1.MenuItems.Add(Me.MenuItem3)
        Me.ContextMenu1.MenuItems.Add(Me.MenuItemEditAttrib)
        Me.ContextMenu1.MenuItems.Add(Me.MenuItemEditValue)
        '
        'MenuItemAdd
        '
        Me.MenuItemAdd.Text = "Add Attribute"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'MenuItemEditAttrib
        '
        Me.MenuItemEditAttrib.Text = "Edit Attribute"
        '
        'MenuItemEditValue
        '
        Me.MenuItemEditValue.Text = "Edit Value"
        '
        'FolderBrowserDialog1
        '
        '
        'SaveFileDialog1
        '
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Buttons.Add(Me.ToolBarButtonClose)
        Me.ToolBar1.Buttons.Add(Me.ToolBarSeparator1)
        Me.ToolBar1.Buttons.Add(Me.ToolBarButtonPref)
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.Text = "Close"
        Me.ToolBarButtonClose.ToolTipText = "Close the wizard"
        '
        'ToolBarSeparator1
        '
        Me.ToolBarSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonPref
        '
        Me.ToolBarButtonPref.Text = "Preferences"
        Me.ToolBarButtonPref.ToolTipText = "Wizard preferences"
        '
        'GroupBoxWizard
        '
        Me.GroupBoxWizard.Location = New System.Drawing.Point(8, 36)
        Me.GroupBoxWizard.Size = New System.Drawing.Size(230, 176)
        Me.GroupBoxWizard.Text = "CAD Target"
        Me.GroupBoxWizard.Name = "GroupBoxWizard"
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonNone)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonAllegro)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonBoardStation)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonCADSTAR)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonExpedition)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonOrCAD)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonPADS)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonPadsAscii)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonPantheon)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonPCAD)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonProtel)
        Me.GroupBoxWizard.Controls.Add(Me.RadioButtonPulsonix)
        '
        'RadioButtonNone
        '
        Me.RadioButtonNone.Location = New System.Drawing.Point(10, 20)
        Me.RadioButtonNone.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonNone.Text = "None"
        Me.RadioButtonNone.Name = "RadioButtonNone"
        '
        'RadioButtonAllegro
        '
        Me.RadioButtonAllegro.Location = New System.Drawing.Point(10, 44)
        Me.RadioButtonAllegro.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonAllegro.Text = "Allegro"
        Me.RadioButtonAllegro.Name = "RadioButtonAllegro"
        '
        'RadioButtonBoardStation
        '
        Me.RadioButtonBoardStation.Location = New System.Drawing.Point(10, 68)
        Me.RadioButtonBoardStation.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonBoardStation.Text = "BoardStation"
        Me.RadioButtonBoardStation.Name = "RadioButtonBoardStation"
        '
        'RadioButtonCADSTAR
        '
        Me.RadioButtonCADSTAR.Location = New System.Drawing.Point(10, 92)
        Me.RadioButtonCADSTAR.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonCADSTAR.Text = "CADSTAR"
        Me.RadioButtonCADSTAR.Name = "RadioButtonCADSTAR"
        '
        'RadioButtonExpedition
        '
        Me.RadioButtonExpedition.Location = New System.Drawing.Point(10, 116)
        Me.RadioButtonExpedition.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonExpedition.Text = "Expedition"
        Me.RadioButtonExpedition.Name = "RadioButtonExpedition"
        '
        'RadioButtonOrCAD
        '
        Me.RadioButtonOrCAD.Location = New System.Drawing.Point(10, 140)
        Me.RadioButtonOrCAD.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonOrCAD.Text = "OrCAD"
        Me.RadioButtonOrCAD.Name = "RadioButtonOrCAD"
        '
        'RadioButtonPADS
        '
        Me.RadioButtonPADS.Location = New System.Drawing.Point(118, 20)
        Me.RadioButtonPADS.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonPADS.Text = "PADS"
        Me.RadioButtonPADS.Name = "RadioButtonPADS"
        '
        'RadioButtonPadsAscii
        '
        Me.RadioButtonPadsAscii.Location = New System.Drawing.Point(118, 44)
        Me.RadioButtonPadsAscii.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonPadsAscii.Text = "PADS ASCII"
        Me.RadioButtonPadsAscii.Name = "RadioButtonPadsAscii"
        '
        'RadioButtonPantheon
        '
        Me.RadioButtonPantheon.Location = New System.Drawing.Point(118, 68)
        Me.RadioButtonPantheon.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonPantheon.Text = "Pantheon"
        Me.RadioButtonPantheon.Name = "RadioButtonPantheon"
        '
        'RadioButtonPCAD
        '
        Me.RadioButtonPCAD.Location = New System.Drawing.Point(118, 92)
        Me.RadioButtonPCAD.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonPCAD.Text = "PCAD"
        Me.RadioButtonPCAD.Name = "RadioButtonPCAD"
        '
        'RadioButtonProtel
        '
        Me.RadioButtonProtel.Location = New System.Drawing.Point(118, 116)
        Me.RadioButtonProtel.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonProtel.Text = "Protel"
        Me.RadioButtonProtel.Name = "RadioButtonProtel"
        '
        'RadioButtonPulsonix
        '
        Me.RadioButtonPulsonix.Location = New System.Drawing.Point(118, 140)
        Me.RadioButtonPulsonix.Size = New System.Drawing.Size(104, 20)
        Me.RadioButtonPulsonix.Text = "Pulsonix"
        Me.RadioButtonPulsonix.Name = "RadioButtonPulsonix"
        '
        'GroupBoxOutputOptions
        '
        Me.GroupBoxOutputOptions.Location = New System.Drawing.Point(246, 36)
        Me.GroupBoxOutputOptions.Size = New System.Drawing.Size(220, 176)
        Me.GroupBoxOutputOptions.Text = "Output Options"
        Me.GroupBoxOutputOptions.Name = "GroupBoxOutputOptions"
        Me.GroupBoxOutputOptions.Controls.Add(Me.PanelNone)
        Me.GroupBoxOutputOptions.Controls.Add(Me.PanelAllegro)
        Me.GroupBoxOutputOptions.Controls.Add(Me.PanelPADS)
        Me.GroupBoxOutputOptions.Controls.Add(Me.PanelPadsAscii)
        Me.GroupBoxOutputOptions.Controls.Add(Me.PanelPantheon)
        Me.GroupBoxOutputOptions.Controls.Add(Me.PanelPCAD)
        Me.GroupBoxOutputOptions.Controls.Add(Me.PanelExpedition)
        '
        'PanelNone
        '
        Me.PanelNone.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNone.Name = "PanelNone"
        Me.PanelNone.Controls.Add(Me.LabelNone)
        '
        'LabelNone
        '
        Me.LabelNone.Location = New System.Drawing.Point(8, 8)
        Me.LabelNone.Size = New System.Drawing.Size(200, 48)
        Me.LabelNone.Text = "No CAD library output. Only the CAD data file is updated."
        Me.LabelNone.Name = "LabelNone"
        '
        'PanelAllegro
        '
        Me.PanelAllegro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAllegro.Name = "PanelAllegro"
        Me.PanelAllegro.Controls.Add(Me.LabelAllegrVer)
        Me.PanelAllegro.Controls.Add(Me.RadioButtonAllV140)
        Me.PanelAllegro.Controls.Add(Me.RadioButtonAllV141)
        Me.PanelAllegro.Controls.Add(Me.RadioButtonAllV142)
        Me.PanelAllegro.Controls.Add(Me.RadioButtonallV150)
        Me.PanelAllegro.Controls.Add(Me.RadioButtonAllV151)
        Me.PanelAllegro.Controls.Add(Me.RadioButtonAllV152)
        '
        'LabelAllegrVer
        '
        Me.LabelAllegrVer.Location = New System.Drawing.Point(8, 4)
        Me.LabelAllegrVer.Size = New System.Drawing.Size(200, 16)
        Me.LabelAllegrVer.Text = "Allegro version"
        Me.LabelAllegrVer.Name = "LabelAllegrVer"
        '
        'RadioButtonAllV140
        '
        Me.RadioButtonAllV140.Location = New System.Drawing.Point(8, 24)
        Me.RadioButtonAllV140.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonAllV140.Text = "V14.0"
        Me.RadioButtonAllV140.Name = "RadioButtonAllV140"
        '
        'RadioButtonAllV141
        '
        Me.RadioButtonAllV141.Location = New System.Drawing.Point(8, 48)
        Me.RadioButtonAllV141.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonAllV141.Text = "V14.1"
        Me.RadioButtonAllV141.Name = "RadioButtonAllV141"
        '
        'RadioButtonAllV142
        '
        Me.RadioButtonAllV142.Location = New System.Drawing.Point(8, 72)
        Me.RadioButtonAllV142.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonAllV142.Text = "V14.2"
        Me.RadioButtonAllV142.Name = "RadioButtonAllV142"
        '
        'RadioButtonallV150
        '
        Me.RadioButtonallV150.Location = New System.Drawing.Point(104, 24)
        Me.RadioButtonallV150.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonallV150.Text = "V15.0"
        Me.RadioButtonallV150.Name = "RadioButtonallV150"
        '
        'RadioButtonAllV151
        '
        Me.RadioButtonAllV151.Location = New System.Drawing.Point(104, 48)
        Me.RadioButtonAllV151.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonAllV151.Text = "V15.1"
        Me.RadioButtonAllV151.Name = "RadioButtonAllV151"
        '
        'RadioButtonAllV152
        '
        Me.RadioButtonAllV152.Location = New System.Drawing.Point(104, 72)
        Me.RadioButtonAllV152.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonAllV152.Text = "V15.2"
        Me.RadioButtonAllV152.Checked = True
        Me.RadioButtonAllV152.Name = "RadioButtonAllV152"
        '
        'PanelPADS
        '
        Me.PanelPADS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPADS.Name = "PanelPADS"
        Me.PanelPADS.Controls.Add(Me.RadioButtonPadsAutoGen)
        Me.PanelPADS.Controls.Add(Me.RadioButtonPadsManual)
        Me.PanelPADS.Controls.Add(Me.CheckBoxPadsCreatePart)
        Me.PanelPADS.Controls.Add(Me.CheckBoxPadsCreateDecal)
        Me.PanelPADS.Controls.Add(Me.LabelPADS)
        '
        'RadioButtonPadsAutoGen
        '
        Me.RadioButtonPadsAutoGen.Location = New System.Drawing.Point(8, 4)
        Me.RadioButtonPadsAutoGen.Size = New System.Drawing.Size(190, 20)
        Me.RadioButtonPadsAutoGen.Text = "Auto-generate library"
        Me.RadioButtonPadsAutoGen.Checked = True
        Me.RadioButtonPadsAutoGen.Name = "RadioButtonPadsAutoGen"
        '
        'RadioButtonPadsManual
        '
        Me.RadioButtonPadsManual.Location = New System.Drawing.Point(8, 28)
        Me.RadioButtonPadsManual.Size = New System.Drawing.Size(190, 20)
        Me.RadioButtonPadsManual.Text = "Manual import"
        Me.RadioButtonPadsManual.Name = "RadioButtonPadsManual"
        '
        'CheckBoxPadsCreatePart
        '
        Me.CheckBoxPadsCreatePart.Location = New System.Drawing.Point(8, 56)
        Me.CheckBoxPadsCreatePart.Size = New System.Drawing.Size(190, 20)
        Me.CheckBoxPadsCreatePart.Text = "Create part type"
        Me.CheckBoxPadsCreatePart.Checked = True
        Me.CheckBoxPadsCreatePart.Name = "CheckBoxPadsCreatePart"
        '
        'CheckBoxPadsCreateDecal
        '
        Me.CheckBoxPadsCreateDecal.Location = New System.Drawing.Point(8, 80)
        Me.CheckBoxPadsCreateDecal.Size = New System.Drawing.Size(190, 20)
        Me.CheckBoxPadsCreateDecal.Text = "Create decal"
        Me.CheckBoxPadsCreateDecal.Checked = True
        Me.CheckBoxPadsCreateDecal.Name = "CheckBoxPadsCreateDecal"
        '
        'LabelPADS
        '
        Me.LabelPADS.Location = New System.Drawing.Point(8, 108)
        Me.LabelPADS.Size = New System.Drawing.Size(200, 16)
        Me.LabelPADS.Text = "A library name is required."
        Me.LabelPADS.Name = "LabelPADS"
        '
        'PanelPadsAscii
        '
        Me.PanelPadsAscii.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPadsAscii.Name = "PanelPadsAscii"
        Me.PanelPadsAscii.Controls.Add(Me.LabelPADSASCIIVer)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV3)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV35)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV4)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV5)
        '
        'LabelPADSASCIIVer
        '
        Me.LabelPADSASCIIVer.Location = New System.Drawing.Point(8, 4)
        Me.LabelPADSASCIIVer.Size = New System.Drawing.Size(200, 16)
        Me.LabelPADSASCIIVer.Text = "PADS ASCII version"
        Me.LabelPADSASCIIVer.Name = "LabelPADSASCIIVer"
        '
        'RadioButtonPadsV3
        '
        Me.RadioButtonPadsV3.Location = New System.Drawing.Point(8, 24)
        Me.RadioButtonPadsV3.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonPadsV3.Text = "V3.0"
        Me.RadioButtonPadsV3.Name = "RadioButtonPadsV3"
        '
        'RadioButtonPadsV35
        '
        Me.RadioButtonPadsV35.Location = New System.Drawing.Point(8, 48)
        Me.RadioButtonPadsV35.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonPadsV35.Text = "V3.5"
        Me.RadioButtonPadsV35.Name = "RadioButtonPadsV35"
        '
        'RadioButtonPadsV4
        '
        Me.RadioButtonPadsV4.Location = New System.Drawing.Point(104, 24)
        Me.RadioButtonPadsV4.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonPadsV4.Text = "V4.0"
        Me.RadioButtonPadsV4.Name = "RadioButtonPadsV4"
        '
        'RadioButtonPadsV5
        '
        Me.RadioButtonPadsV5.Location = New System.Drawing.Point(104, 48)
        Me.RadioButtonPadsV5.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonPadsV5.Text = "V5.0"
        Me.RadioButtonPadsV5.Checked = True
        Me.RadioButtonPadsV5.Name = "RadioButtonPadsV5"
        '
        'PanelPantheon
        '
        Me.PanelPantheon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPantheon.Name = "PanelPantheon"
        Me.PanelPantheon.Controls.Add(Me.CheckBoxPanPadstacks)
        '
        'CheckBoxPanPadstacks
        '
        Me.CheckBoxPanPadstacks.Location = New System.Drawing.Point(8, 8)
        Me.CheckBoxPanPadstacks.Size = New System.Drawing.Size(190, 20)
        Me.CheckBoxPanPadstacks.Text = "Create padstacks"
        Me.CheckBoxPanPadstacks.Name = "CheckBoxPanPadstacks"
        '
        'PanelPCAD
        '
        Me.PanelPCAD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPCAD.Name = "PanelPCAD"
        Me.PanelPCAD.Controls.Add(Me.RadioButtonPCAD02)
        Me.PanelPCAD.Controls.Add(Me.RadioButtonPCAD04)
        '
        'RadioButtonPCAD02
        '
        Me.RadioButtonPCAD02.Location = New System.Drawing.Point(8, 8)
        Me.RadioButtonPCAD02.Size = New System.Drawing.Size(190, 20)
        Me.RadioButtonPCAD02.Text = "PCAD 2002"
        Me.RadioButtonPCAD02.Name = "RadioButtonPCAD02"
        '
        'RadioButtonPCAD04
        '
        Me.RadioButtonPCAD04.Location = New System.Drawing.Point(8, 32)
        Me.RadioButtonPCAD04.Size = New System.Drawing.Size(190, 20)
        Me.RadioButtonPCAD04.Text = "PCAD 2004"
        Me.RadioButtonPCAD04.Checked = True
        Me.RadioButtonPCAD04.Name = "RadioButtonPCAD04"
        '
        'PanelExpedition
        '
        Me.PanelExpedition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelExpedition.Name = "PanelExpedition"
        Me.PanelExpedition.Controls.Add(Me.Label8)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Size = New System.Drawing.Size(200, 32)
        Me.Label8.Text = "Expedition library output"
        Me.Label8.Name = "Label8"
        '
        'LabelPartName
        '
        Me.LabelPartName.Location = New System.Drawing.Point(474, 36)
        Me.LabelPartName.Size = New System.Drawing.Size(238, 16)
        Me.LabelPartName.Text = "Part Name"
        Me.LabelPartName.Name = "LabelPartName"
        '
        'TextBoxPartName
        '
        Me.TextBoxPartName.Location = New System.Drawing.Point(474, 52)
        Me.TextBoxPartName.Size = New System.Drawing.Size(238, 20)
        Me.TextBoxPartName.Name = "TextBoxPartName"
        '
        'PanelDecal
        '
        Me.PanelDecal.Location = New System.Drawing.Point(474, 76)
        Me.PanelDecal.Size = New System.Drawing.Size(238, 42)
        Me.PanelDecal.Name = "PanelDecal"
        Me.PanelDecal.Controls.Add(Me.LabelDecalName)
        Me.PanelDecal.Controls.Add(Me.TextBoxDecalName)
        '
        'LabelDecalName
        '
        Me.LabelDecalName.Location = New System.Drawing.Point(0, 2)
        Me.LabelDecalName.Size = New System.Drawing.Size(238, 16)
        Me.LabelDecalName.Text = "Decal Name"
        Me.LabelDecalName.Name = "LabelDecalName"
        '
        'TextBoxDecalName
        '
        Me.TextBoxDecalName.Location = New System.Drawing.Point(0, 18)
        Me.TextBoxDecalName.Size = New System.Drawing.Size(238, 20)
        Me.TextBoxDecalName.Name = "TextBoxDecalName"
        '
        'LabelLibDirectory
        '
        Me.LabelLibDirectory.Location = New System.Drawing.Point(474, 122)
        Me.LabelLibDirectory.Size = New System.Drawing.Size(238, 16)
        Me.LabelLibDirectory.Text = "Library Directory"
        Me.LabelLibDirectory.Name = "LabelLibDirectory"
        '
        'TextBoxLibDir
        '
        Me.TextBoxLibDir.Location = New System.Drawing.Point(474, 138)
        Me.TextBoxLibDir.Size = New System.Drawing.Size(176, 20)
        Me.TextBoxLibDir.Name = "TextBoxLibDir"
        '
        'ButtonLibDirBrowse
        '
        Me.ButtonLibDirBrowse.Location = New System.Drawing.Point(654, 136)
        Me.ButtonLibDirBrowse.Size = New System.Drawing.Size(58, 24)
        Me.ButtonLibDirBrowse.Text = "Browse"
        Me.ButtonLibDirBrowse.Name = "ButtonLibDirBrowse"
        '
        'PanelLibName
        '
        Me.PanelLibName.Location = New System.Drawing.Point(474, 164)
        Me.PanelLibName.Size = New System.Drawing.Size(238, 42)
        Me.PanelLibName.Name = "PanelLibName"
        Me.PanelLibName.Controls.Add(Me.LabelLibName)
        Me.PanelLibName.Controls.Add(Me.TextBoxLibName)
        '
        'LabelLibName
        '
        Me.LabelLibName.Location = New System.Drawing.Point(0, 2)
        Me.LabelLibName.Size = New System.Drawing.Size(238, 16)
        Me.LabelLibName.Text = "Library Name"
        Me.LabelLibName.Name = "LabelLibName"
        '
        'TextBoxLibName
        '
        Me.TextBoxLibName.Location = New System.Drawing.Point(0, 18)
        Me.TextBoxLibName.Size = New System.Drawing.Size(238, 20)
        Me.TextBoxLibName.Name = "TextBoxLibName"
        '
        'GroupBoxFileAttrib
        '
        Me.GroupBoxFileAttrib.Location = New System.Drawing.Point(8, 216)
        Me.GroupBoxFileAttrib.Size = New System.Drawing.Size(704, 72)
        Me.GroupBoxFileAttrib.Text = "CAD Data File"
        Me.GroupBoxFileAttrib.Name = "GroupBoxFileAttrib"
        Me.GroupBoxFileAttrib.Controls.Add(Me.CheckBoxCAD)
        Me.GroupBoxFileAttrib.Controls.Add(Me.PanelCAD)
        Me.GroupBoxFileAttrib.Controls.Add(Me.CheckBoxWizEmail)
        Me.GroupBoxFileAttrib.Controls.Add(Me.CheckBoxWizCloseAfterSave)
        Me.GroupBoxFileAttrib.Controls.Add(Me.CheckBox1)
        '
        'CheckBoxCAD
        '
        Me.CheckBoxCAD.Location = New System.Drawing.Point(10, 18)
        Me.CheckBoxCAD.Size = New System.Drawing.Size(170, 20)
        Me.CheckBoxCAD.Text = "Update CAD data file"
        Me.CheckBoxCAD.Name = "CheckBoxCAD"
        '
        'PanelCAD
        '
        Me.PanelCAD.Location = New System.Drawing.Point(184, 14)
        Me.PanelCAD.Size = New System.Drawing.Size(512, 26)
        Me.PanelCAD.Name = "PanelCAD"
        Me.PanelCAD.Controls.Add(Me.TextBoxCADFile)
        Me.PanelCAD.Controls.Add(Me.ButtonCADFileBrowse)
        '
        'TextBoxCADFile
        '
        Me.TextBoxCADFile.Location = New System.Drawing.Point(0, 3)
        Me.TextBoxCADFile.Size = New System.Drawing.Size(436, 20)
        Me.TextBoxCADFile.Name = "TextBoxCADFile"
        '
        'ButtonCADFileBrowse
        '
        Me.ButtonCADFileBrowse.Location = New System.Drawing.Point(440, 1)
        Me.ButtonCADFileBrowse.Size = New System.Drawing.Size(70, 24)
        Me.ButtonCADFileBrowse.Text = "Browse"
        Me.ButtonCADFileBrowse.Name = "ButtonCADFileBrowse"
        '
        'CheckBoxWizEmail
        '
        Me.CheckBoxWizEmail.Location = New System.Drawing.Point(10, 44)
        Me.CheckBoxWizEmail.Size = New System.Drawing.Size(220, 20)
        Me.CheckBoxWizEmail.Text = "E-mail part for quality check"
        Me.CheckBoxWizEmail.Name = "CheckBoxWizEmail"
        '
        'CheckBoxWizCloseAfterSave
        '
        Me.CheckBoxWizCloseAfterSave.Location = New System.Drawing.Point(240, 44)
        Me.CheckBoxWizCloseAfterSave.Size = New System.Drawing.Size(160, 20)
        Me.CheckBoxWizCloseAfterSave.Text = "Close after save"
        Me.CheckBoxWizCloseAfterSave.Name = "CheckBoxWizCloseAfterSave"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(410, 44)
        Me.CheckBox1.Size = New System.Drawing.Size(200, 20)
        Me.CheckBox1.Text = "Write part and decal files"
        Me.CheckBox1.Checked = True
        Me.CheckBox1.Name = "CheckBox1"
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(8, 294)
        Me.TabControl1.Size = New System.Drawing.Size(704, 282)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabPages.Add(Me.TabPageDraft)
        Me.TabControl1.TabPages.Add(Me.TabPageAttrib)
        '
        'TabPageDraft
        '
        Me.TabPageDraft.Text = "Draft Settings"
        Me.TabPageDraft.Name = "TabPageDraft"
        Me.TabPageDraft.Controls.Add(Me.GroupBoxAssignLayers)
        Me.TabPageDraft.Controls.Add(Me.GroupBoxDrawSettings)
        '
        'GroupBoxAssignLayers
        '
        Me.GroupBoxAssignLayers.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxAssignLayers.Size = New System.Drawing.Size(220, 244)
        Me.GroupBoxAssignLayers.Text = "Layers"
        Me.GroupBoxAssignLayers.Name = "GroupBoxAssignLayers"
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayerNumbers)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersAllegro)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersBoardSta)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersCadstar)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersExp)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersPan)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersPCad)
        '
        'PanelLayerNumbers
        '
        Me.PanelLayerNumbers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayerNumbers.Name = "PanelLayerNumbers"
        Me.PanelLayerNumbers.Controls.Add(Me.LabelSilkscreen)
        Me.PanelLayerNumbers.Controls.Add(Me.TextBoxSilkLayer)
        Me.PanelLayerNumbers.Controls.Add(Me.LabelCourtyard)
        Me.PanelLayerNumbers.Controls.Add(Me.TextBoxCYLayer)
        Me.PanelLayerNumbers.Controls.Add(Me.LabelOutline)
        Me.PanelLayerNumbers.Controls.Add(Me.TextBox3DLayer)
        Me.PanelLayerNumbers.Controls.Add(Me.LabelAssembly)
        Me.PanelLayerNumbers.Controls.Add(Me.TextBoxAssyLayer)
        Me.PanelLayerNumbers.Controls.Add(Me.LabelSoldermask)
        Me.PanelLayerNumbers.Controls.Add(Me.TextBoxSMaskLayer)
        Me.PanelLayerNumbers.Controls.Add(Me.LabelPastemask)
        Me.PanelLayerNumbers.Controls.Add(Me.TextBoxPasteLayer)
        '
        'LabelSilkscreen
        '
        Me.LabelSilkscreen.Location = New System.Drawing.Point(8, 8)
        Me.LabelSilkscreen.Size = New System.Drawing.Size(100, 16)
        Me.LabelSilkscreen.Text = "Silkscreen"
        Me.LabelSilkscreen.Name = "LabelSilkscreen"
        '
        'TextBoxSilkLayer
        '
        Me.TextBoxSilkLayer.Location = New System.Drawing.Point(112, 6)
        Me.TextBoxSilkLayer.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxSilkLayer.Name = "TextBoxSilkLayer"
        '
        'LabelCourtyard
        '
        Me.LabelCourtyard.Location = New System.Drawing.Point(8, 36)
        Me.LabelCourtyard.Size = New System.Drawing.Size(100, 16)
        Me.LabelCourtyard.Text = "Courtyard"
        Me.LabelCourtyard.Name = "LabelCourtyard"
        '
        'TextBoxCYLayer
        '
        Me.TextBoxCYLayer.Location = New System.Drawing.Point(112, 34)
        Me.TextBoxCYLayer.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxCYLayer.Name = "TextBoxCYLayer"
        '
        'LabelOutline
        '
        Me.LabelOutline.Location = New System.Drawing.Point(8, 64)
        Me.LabelOutline.Size = New System.Drawing.Size(100, 16)
        Me.LabelOutline.Text = "3-D Outline"
        Me.LabelOutline.Name = "LabelOutline"
        '
        'TextBox3DLayer
        '
        Me.TextBox3DLayer.Location = New System.Drawing.Point(112, 62)
        Me.TextBox3DLayer.Size = New System.Drawing.Size(60, 20)
        Me.TextBox3DLayer.Name = "TextBox3DLayer"
        '
        'LabelAssembly
        '
        Me.LabelAssembly.Location = New System.Drawing.Point(8, 92)
        Me.LabelAssembly.Size = New System.Drawing.Size(100, 16)
        Me.LabelAssembly.Text = "Assembly"
        Me.LabelAssembly.Name = "LabelAssembly"
        '
        'TextBoxAssyLayer
        '
        Me.TextBoxAssyLayer.Location = New System.Drawing.Point(112, 90)
        Me.TextBoxAssyLayer.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxAssyLayer.Name = "TextBoxAssyLayer"
        '
        'LabelSoldermask
        '
        Me.LabelSoldermask.Location = New System.Drawing.Point(8, 120)
        Me.LabelSoldermask.Size = New System.Drawing.Size(100, 16)
        Me.LabelSoldermask.Text = "Soldermask"
        Me.LabelSoldermask.Name = "LabelSoldermask"
        '
        'TextBoxSMaskLayer
        '
        Me.TextBoxSMaskLayer.Location = New System.Drawing.Point(112, 118)
        Me.TextBoxSMaskLayer.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxSMaskLayer.Name = "TextBoxSMaskLayer"
        '
        'LabelPastemask
        '
        Me.LabelPastemask.Location = New System.Drawing.Point(8, 148)
        Me.LabelPastemask.Size = New System.Drawing.Size(100, 16)
        Me.LabelPastemask.Text = "Pastemask"
        Me.LabelPastemask.Name = "LabelPastemask"
        '
        'TextBoxPasteLayer
        '
        Me.TextBoxPasteLayer.Location = New System.Drawing.Point(112, 146)
        Me.TextBoxPasteLayer.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxPasteLayer.Name = "TextBoxPasteLayer"
        '
        'PanelLayersAllegro
        '
        Me.PanelLayersAllegro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersAllegro.Name = "PanelLayersAllegro"
        Me.PanelLayersAllegro.Controls.Add(Me.Label2)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Size = New System.Drawing.Size(200, 110)
        Me.Label2.Text = "Silkscreen: SILKSCREEN_TOP" & vbCrLf & "Courtyard: PLACE_BOUND_TOP" & vbCrLf & "3-D Outline: DISPLAY_TOP" & vbCrLf & "Assembly: ASSEMBLY_TOP" & vbCrLf & "Soldermask: SOLDERMASK_TOP" & vbCrLf & "Pastemask: PASTEMASK_TOP"
        Me.Label2.Name = "Label2"
        '
        'PanelLayersBoardSta
        '
        Me.PanelLayersBoardSta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersBoardSta.Name = "PanelLayersBoardSta"
        Me.PanelLayersBoardSta.Controls.Add(Me.Label3)
        Me.PanelLayersBoardSta.Controls.Add(Me.Label9)
        Me.PanelLayersBoardSta.Controls.Add(Me.ComboBoxLayersBoardsta)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Size = New System.Drawing.Size(200, 110)
        Me.Label3.Text = "Silkscreen: SILKSCREEN_TOP" & vbCrLf & "Courtyard: PLACE_BOUND_TOP" & vbCrLf & "3-D Outline: DISPLAY_TOP" & vbCrLf & "Soldermask: SOLDERMASK_TOP" & vbCrLf & "Pastemask: PASTEMASK_TOP"
        Me.Label3.Name = "Label3"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 124)
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.Text = "Assembly"
        Me.Label9.Name = "Label9"
        '
        'ComboBoxLayersBoardsta
        '
        Me.ComboBoxLayersBoardsta.Location = New System.Drawing.Point(92, 120)
        Me.ComboBoxLayersBoardsta.Size = New System.Drawing.Size(110, 21)
        Me.ComboBoxLayersBoardsta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLayersBoardsta.Items.AddRange(New Object() {"ASSEMBLY", "DRAWING"})
        Me.ComboBoxLayersBoardsta.Name = "ComboBoxLayersBoardsta"
        '
        'PanelLayersCadstar
        '
        Me.PanelLayersCadstar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersCadstar.Name = "PanelLayersCadstar"
        Me.PanelLayersCadstar.Controls.Add(Me.Label4)
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Size = New System.Drawing.Size(200, 110)
        Me.Label4.Text = "Silkscreen: 26" & vbCrLf & "Courtyard: 20" & vbCrLf & "3-D Outline: 25" & vbCrLf & "Assembly: 27" & vbCrLf & "Soldermask: 21" & vbCrLf & "Pastemask: 23"
        Me.Label4.Name = "Label4"
        '
        'PanelLayersExp
        '
        Me.PanelLayersExp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersExp.Name = "PanelLayersExp"
        Me.PanelLayersExp.Controls.Add(Me.Label5)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Size = New System.Drawing.Size(200, 110)
        Me.Label5.Text = "Silkscreen: SILKSCREEN_TOP" & vbCrLf & "Courtyard: PLACE_BOUND_TOP" & vbCrLf & "3-D Outline: DISPLAY_TOP" & vbCrLf & "Assembly: ASSEMBLY_TOP" & vbCrLf & "Soldermask: SOLDERMASK_TOP" & vbCrLf & "Pastemask: PASTEMASK_TOP"
        Me.Label5.Name = "Label5"
        '
        'PanelLayersPan
        '
        Me.PanelLayersPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersPan.Name = "PanelLayersPan"
        Me.PanelLayersPan.Controls.Add(Me.Label6)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Size = New System.Drawing.Size(200, 110)
        Me.Label6.Text = "Silkscreen: 26" & vbCrLf & "Courtyard: 20" & vbCrLf & "3-D Outline: 25" & vbCrLf & "Assembly: 27" & vbCrLf & "Soldermask: 21" & vbCrLf & "Pastemask: 23"
        Me.Label6.Name = "Label6"
        '
        'PanelLayersPCad
        '
        Me.PanelLayersPCad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersPCad.Name = "PanelLayersPCad"
        Me.PanelLayersPCad.Controls.Add(Me.Label7)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Size = New System.Drawing.Size(200, 110)
        Me.Label7.Text = "Silkscreen: 26" & vbCrLf & "Courtyard: 20" & vbCrLf & "3-D Outline: 25" & vbCrLf & "Assembly: 27" & vbCrLf & "Soldermask: 21" & vbCrLf & "Pastemask: 23"
        Me.Label7.Name = "Label7"
        '
        'GroupBoxDrawSettings
        '
        Me.GroupBoxDrawSettings.Location = New System.Drawing.Point(232, 6)
        Me.GroupBoxDrawSettings.Size = New System.Drawing.Size(458, 244)
        Me.GroupBoxDrawSettings.Text = "Draw Settings"
        Me.GroupBoxDrawSettings.Name = "GroupBoxDrawSettings"
        Me.GroupBoxDrawSettings.Controls.Add(Me.CheckBoxSettings)
        Me.GroupBoxDrawSettings.Controls.Add(Me.LabelTextDim)
        Me.GroupBoxDrawSettings.Controls.Add(Me.PanelSettings)
        '
        'CheckBoxSettings
        '
        Me.CheckBoxSettings.Location = New System.Drawing.Point(10, 18)
        Me.CheckBoxSettings.Size = New System.Drawing.Size(130, 20)
        Me.CheckBoxSettings.Text = "Use my settings"
        Me.CheckBoxSettings.Name = "CheckBoxSettings"
        '
        'LabelTextDim
        '
        Me.LabelTextDim.Location = New System.Drawing.Point(150, 20)
        Me.LabelTextDim.Size = New System.Drawing.Size(290, 16)
        Me.LabelTextDim.Text = "Program defaults are used."
        Me.LabelTextDim.Name = "LabelTextDim"
        '
        'PanelSettings
        '
        Me.PanelSettings.Location = New System.Drawing.Point(6, 42)
        Me.PanelSettings.Size = New System.Drawing.Size(446, 196)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Controls.Add(Me.GroupBoxLine)
        Me.PanelSettings.Controls.Add(Me.GroupBoxText)
        Me.PanelSettings.Controls.Add(Me.GroupBoxPad)
        Me.PanelSettings.Controls.Add(Me.LabelUnits)
        '
        'GroupBoxLine
        '
        Me.GroupBoxLine.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxLine.Size = New System.Drawing.Size(150, 156)
        Me.GroupBoxLine.Text = "Line Width"
        Me.GroupBoxLine.Name = "GroupBoxLine"
        Me.GroupBoxLine.Controls.Add(Me.LabelSilkLine)
        Me.GroupBoxLine.Controls.Add(Me.TextBoxSilkLine)
        Me.GroupBoxLine.Controls.Add(Me.LabelCYLine)
        Me.GroupBoxLine.Controls.Add(Me.TextBoxCYLine)
        Me.GroupBoxLine.Controls.Add(Me.LabelAssyLine)
        Me.GroupBoxLine.Controls.Add(Me.TextBoxAssyLine)
        Me.GroupBoxLine.Controls.Add(Me.Panel3DOutline)
        '
        'LabelSilkLine
        '
        Me.LabelSilkLine.Location = New System.Drawing.Point(6, 20)
        Me.LabelSilkLine.Size = New System.Drawing.Size(76, 16)
        Me.LabelSilkLine.Text = "Silkscreen"
        Me.LabelSilkLine.Name = "LabelSilkLine"
        '
        'TextBoxSilkLine
        '
        Me.TextBoxSilkLine.Location = New System.Drawing.Point(84, 18)
        Me.TextBoxSilkLine.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxSilkLine.Name = "TextBoxSilkLine"
        '
        'LabelCYLine
        '
        Me.LabelCYLine.Location = New System.Drawing.Point(6, 48)
        Me.LabelCYLine.Size = New System.Drawing.Size(76, 16)
        Me.LabelCYLine.Text = "Courtyard"
        Me.LabelCYLine.Name = "LabelCYLine"
        '
        'TextBoxCYLine
        '
        Me.TextBoxCYLine.Location = New System.Drawing.Point(84, 46)
        Me.TextBoxCYLine.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxCYLine.Name = "TextBoxCYLine"
        '
        'LabelAssyLine
        '
        Me.LabelAssyLine.Location = New System.Drawing.Point(6, 76)
        Me.LabelAssyLine.Size = New System.Drawing.Size(76, 16)
        Me.LabelAssyLine.Text = "Assembly"
        Me.LabelAssyLine.Name = "LabelAssyLine"
        '
        'TextBoxAssyLine
        '
        Me.TextBoxAssyLine.Location = New System.Drawing.Point(84, 74)
        Me.TextBoxAssyLine.Size = New System.Drawing.Size(58, 20)
        Me.TextBoxAssyLine.Name = "TextBoxAssyLine"
        '
        'Panel3DOutline
        '
        Me.Panel3DOutline.Location = New System.Drawing.Point(0, 100)
        Me.Panel3DOutline.Size = New System.Drawing.Size(148, 28)
        Me.Panel3DOutline.Name = "Panel3DOutline"
        Me.Panel3DOutline.Controls.Add(Me.Label3DLine)
        Me.Panel3DOutline.Controls.Add(Me.TextBox3DLine)
        '
        'Label3DLine
        '
        Me.Label3DLine.Location = New System.Drawing.Point(6, 4)
        Me.Label3DLine.Size = New System.Drawing.Size(76, 16)
        Me.Label3DLine.Text = "3-D Outline"
        Me.Label3DLine.Name = "Label3DLine"
        '
        'TextBox3DLine
        '
        Me.TextBox3DLine.Location = New System.Drawing.Point(84, 2)
        Me.TextBox3DLine.Size = New System.Drawing.Size(58, 20)
        Me.TextBox3DLine.Name = "TextBox3DLine"
        '
        'GroupBoxText
        '
        Me.GroupBoxText.Location = New System.Drawing.Point(156, 0)
        Me.GroupBoxText.Size = New System.Drawing.Size(150, 156)
        Me.GroupBoxText.Text = "Text Size"
        Me.GroupBoxText.Name = "GroupBoxText"
        Me.GroupBoxText.Controls.Add(Me.LabelWidth1)
        Me.GroupBoxText.Controls.Add(Me.LabelHeight)
        Me.GroupBoxText.Controls.Add(Me.LabelSilkText)
        Me.GroupBoxText.Controls.Add(Me.TextBoxSilkTextW)
        Me.GroupBoxText.Controls.Add(Me.TextBoxSilkTextH)
        Me.GroupBoxText.Controls.Add(Me.LabelAssyText)
        Me.GroupBoxText.Controls.Add(Me.TextBoxAssyTextW)
        Me.GroupBoxText.Controls.Add(Me.TextBoxAssyTextH)
        '
        'LabelWidth1
        '
        Me.LabelWidth1.Location = New System.Drawing.Point(54, 18)
        Me.LabelWidth1.Size = New System.Drawing.Size(40, 16)
        Me.LabelWidth1.Text = "Width"
        Me.LabelWidth1.Name = "LabelWidth1"
        '
        'LabelHeight
        '
        Me.LabelHeight.Location = New System.Drawing.Point(100, 18)
        Me.LabelHeight.Size = New System.Drawing.Size(44, 16)
        Me.LabelHeight.Text = "Height"
        Me.LabelHeight.Name = "LabelHeight"
        '
        'LabelSilkText
        '
        Me.LabelSilkText.Location = New System.Drawing.Point(6, 42)
        Me.LabelSilkText.Size = New System.Drawing.Size(46, 16)
        Me.LabelSilkText.Text = "Silk"
        Me.LabelSilkText.Name = "LabelSilkText"
        '
        'TextBoxSilkTextW
        '
        Me.TextBoxSilkTextW.Location = New System.Drawing.Point(52, 40)
        Me.TextBoxSilkTextW.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxSilkTextW.Name = "TextBoxSilkTextW"
        '
        'TextBoxSilkTextH
        '
        Me.TextBoxSilkTextH.Location = New System.Drawing.Point(100, 40)
        Me.TextBoxSilkTextH.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxSilkTextH.Name = "TextBoxSilkTextH"
        '
        'LabelAssyText
        '
        Me.LabelAssyText.Location = New System.Drawing.Point(6, 70)
        Me.LabelAssyText.Size = New System.Drawing.Size(46, 16)
        Me.LabelAssyText.Text = "Assy"
        Me.LabelAssyText.Name = "LabelAssyText"
        '
        'TextBoxAssyTextW
        '
        Me.TextBoxAssyTextW.Location = New System.Drawing.Point(52, 68)
        Me.TextBoxAssyTextW.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxAssyTextW.Name = "TextBoxAssyTextW"
        '
        'TextBoxAssyTextH
        '
        Me.TextBoxAssyTextH.Location = New System.Drawing.Point(100, 68)
        Me.TextBoxAssyTextH.Size = New System.Drawing.Size(44, 20)
        Me.TextBoxAssyTextH.Name = "TextBoxAssyTextH"
        '
        'GroupBoxPad
        '
        Me.GroupBoxPad.Location = New System.Drawing.Point(312, 0)
        Me.GroupBoxPad.Size = New System.Drawing.Size(134, 156)
        Me.GroupBoxPad.Text = "Pad Over/Under"
        Me.GroupBoxPad.Name = "GroupBoxPad"
        Me.GroupBoxPad.Controls.Add(Me.PanelSoldermask)
        Me.GroupBoxPad.Controls.Add(Me.PanelPastemask)
        '
        'PanelSoldermask
        '
        Me.PanelSoldermask.Location = New System.Drawing.Point(2, 16)
        Me.PanelSoldermask.Size = New System.Drawing.Size(130, 28)
        Me.PanelSoldermask.Name = "PanelSoldermask"
        Me.PanelSoldermask.Controls.Add(Me.LabelSMaskPad)
        Me.PanelSoldermask.Controls.Add(Me.TextBoxSMaskPad)
        '
        'LabelSMaskPad
        '
        Me.LabelSMaskPad.Location = New System.Drawing.Point(4, 4)
        Me.LabelSMaskPad.Size = New System.Drawing.Size(72, 16)
        Me.LabelSMaskPad.Text = "Soldermask"
        Me.LabelSMaskPad.Name = "LabelSMaskPad"
        '
        'TextBoxSMaskPad
        '
        Me.TextBoxSMaskPad.Location = New System.Drawing.Point(78, 2)
        Me.TextBoxSMaskPad.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSMaskPad.Name = "TextBoxSMaskPad"
        '
        'PanelPastemask
        '
        Me.PanelPastemask.Location = New System.Drawing.Point(2, 46)
        Me.PanelPastemask.Size = New System.Drawing.Size(130, 28)
        Me.PanelPastemask.Name = "PanelPastemask"
        Me.PanelPastemask.Controls.Add(Me.LabelPadPM)
        Me.PanelPastemask.Controls.Add(Me.TextBoxPMaskPad)
        '
        'LabelPadPM
        '
        Me.LabelPadPM.Location = New System.Drawing.Point(4, 4)
        Me.LabelPadPM.Size = New System.Drawing.Size(72, 16)
        Me.LabelPadPM.Text = "Pastemask"
        Me.LabelPadPM.Name = "LabelPadPM"
        '
        'TextBoxPMaskPad
        '
        Me.TextBoxPMaskPad.Location = New System.Drawing.Point(78, 2)
        Me.TextBoxPMaskPad.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxPMaskPad.Name = "TextBoxPMaskPad"
        '
        'LabelUnits
        '
        Me.LabelUnits.Location = New System.Drawing.Point(0, 162)
        Me.LabelUnits.Size = New System.Drawing.Size(300, 16)
        Me.LabelUnits.Text = "All sizes in mm"
        Me.LabelUnits.Name = "LabelUnits"
        '
        'TabPageAttrib
        '
        Me.TabPageAttrib.Text = "Attributes"
        Me.TabPageAttrib.Name = "TabPageAttrib"
        Me.TabPageAttrib.Controls.Add(Me.Panel1)
        Me.TabPageAttrib.Controls.Add(Me.ListView1)
        Me.TabPageAttrib.Controls.Add(Me.LabelCmd)
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(6, 6)
        Me.Panel1.Size = New System.Drawing.Size(300, 20)
        Me.Panel1.Visible = False
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.ButtonOk)
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Name = "TextBox1"
        '
        'ButtonOk
        '
        Me.ButtonOk.Size = New System.Drawing.Size(40, 20)
        Me.ButtonOk.Text = "OK"
        Me.ButtonOk.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonOk.Name = "ButtonOk"
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 6)
        Me.ListView1.Size = New System.Drawing.Size(684, 214)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.CheckBoxes = True
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.MultiSelect = False
        Me.ListView1.ContextMenu = Me.ContextMenu1
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Columns.Add(Me.ColumnHeaderAttribute)
        Me.ListView1.Columns.Add(Me.ColumnHeaderValue)
        '
        'ColumnHeaderAttribute
        '
        Me.ColumnHeaderAttribute.Text = "Attribute"
        Me.ColumnHeaderAttribute.Width = 200
        '
        'ColumnHeaderValue
        '
        Me.ColumnHeaderValue.Text = "Value"
        Me.ColumnHeaderValue.Width = 450
        '
        'LabelCmd
        '
        Me.LabelCmd.Location = New System.Drawing.Point(6, 226)
        Me.LabelCmd.Size = New System.Drawing.Size(684, 16)
        Me.LabelCmd.Text = "Right-click on an item for edit menu."
        Me.LabelCmd.Name = "LabelCmd"
        '
        'LabelUserProfile
        '
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 588)
        Me.LabelUserProfile.Size = New System.Drawing.Size(460, 16)
        Me.LabelUserProfile.Text = ""
        Me.LabelUserProfile.Name = "LabelUserProfile"
        '
        'PanelButtons
        '
        Me.PanelButtons.Location = New System.Drawing.Point(480, 580)
        Me.PanelButtons.Size = New System.Drawing.Size(232, 32)
        Me.PanelButtons.Name = "PanelButtons"
        Me.PanelButtons.Controls.Add(Me.ButtonCreate)
        Me.PanelButtons.Controls.Add(Me.ButtonCancel)
        '
        'ButtonCreate
        '
        Me.ButtonCreate.Location = New System.Drawing.Point(0, 4)
        Me.ButtonCreate.Size = New System.Drawing.Size(110, 26)
        Me.ButtonCreate.Text = "Create"
        Me.ButtonCreate.Name = "ButtonCreate"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(120, 4)
        Me.ButtonCancel.Size = New System.Drawing.Size(110, 26)
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'Wiz1_IO
        '
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.GroupBoxWizard)
        Me.Controls.Add(Me.GroupBoxOutputOptions)
        Me.Controls.Add(Me.LabelPartName)
        Me.Controls.Add(Me.TextBoxPartName)
        Me.Controls.Add(Me.PanelDecal)
        Me.Controls.Add(Me.LabelLibDirectory)
        Me.Controls.Add(Me.TextBoxLibDir)
        Me.Controls.Add(Me.ButtonLibDirBrowse)
        Me.Controls.Add(Me.PanelLibName)
        Me.Controls.Add(Me.GroupBoxFileAttrib)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.PanelButtons)
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(720, 616)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Wiz1_IO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LP Wizard"
        Me.ResumeLayout(False)
    End Sub


End Class
