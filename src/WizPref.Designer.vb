Partial Class WizPref
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonWizBrowseDir As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents CheckBoxWizCloseAfterSave As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TextBoxLibName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxLibDir As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCADFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCADFileBrowse As System.Windows.Forms.Button
    Friend WithEvents LabelUserProfile As System.Windows.Forms.Label
    Friend WithEvents CheckBoxWizEmail As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxFileAttrib As System.Windows.Forms.GroupBox
    Friend WithEvents LabelCADFile As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxOutputOptions As System.Windows.Forms.GroupBox
    Friend WithEvents PanelPadsAscii As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelPADS As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PanelAllegro As System.Windows.Forms.Panel
    Friend WithEvents LabelAllegrVer As System.Windows.Forms.Label
    Friend WithEvents RadioButtonPadsV3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsV35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsV5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsV4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsManual As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV140 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV141 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV142 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV150 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV152 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllV151 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxPadsCreatePart As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPadsCreateDecal As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonPadsAutoGen As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxWizard As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonProtel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPantheon As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCADSTAR As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOrCAD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPCAD As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPulsonix As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBoardStation As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAllegro As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPADS As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPadsAscii As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonExpedition As System.Windows.Forms.RadioButton
    Friend WithEvents ColumnHeaderAttribute As System.Windows.Forms.ColumnHeader

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItemAdd = New System.Windows.Forms.MenuItem
        Me.MenuItemRemove = New System.Windows.Forms.MenuItem
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.LabelUserProfile = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageAttrib = New System.Windows.Forms.TabPage
        Me.ListViewWizAttrib = New System.Windows.Forms.ListView
        Me.ColumnHeaderAttribute = New System.Windows.Forms.ColumnHeader
        Me.GroupBoxFileAttrib = New System.Windows.Forms.GroupBox
        Me.CheckBoxCAD = New System.Windows.Forms.CheckBox
        Me.PanelCAD = New System.Windows.Forms.Panel
        Me.LabelCADFile = New System.Windows.Forms.Label
        Me.TextBoxCADFile = New System.Windows.Forms.TextBox
        Me.ButtonCADFileBrowse = New System.Windows.Forms.Button
        Me.CheckBoxWizEmail = New System.Windows.Forms.CheckBox
        Me.CheckBoxWizCloseAfterSave = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TabPageDraft = New System.Windows.Forms.TabPage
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
        Me.RadioButtonAllV150 = New System.Windows.Forms.RadioButton
        Me.RadioButtonAllV151 = New System.Windows.Forms.RadioButton
        Me.RadioButtonAllV152 = New System.Windows.Forms.RadioButton
        Me.PanelPADS = New System.Windows.Forms.Panel
        Me.RadioButtonPadsAutoGen = New System.Windows.Forms.RadioButton
        Me.RadioButtonPadsManual = New System.Windows.Forms.RadioButton
        Me.CheckBoxPadsCreatePart = New System.Windows.Forms.CheckBox
        Me.CheckBoxPadsCreateDecal = New System.Windows.Forms.CheckBox
        Me.PanelPadsAscii = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelLibrary = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxLibDir = New System.Windows.Forms.TextBox
        Me.ButtonWizBrowseDir = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxLibName = New System.Windows.Forms.TextBox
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
        Me.Label5 = New System.Windows.Forms.Label
        Me.PanelLayersBoardSta = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBoxLayersBoardsta = New System.Windows.Forms.ComboBox
        Me.PanelLayersExp = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.PanelLayersPan = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.PanelLayersPCad = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBoxDrawSettings = New System.Windows.Forms.GroupBox
        Me.CheckBoxSettings = New System.Windows.Forms.CheckBox
        Me.LabelTextDim = New System.Windows.Forms.Label
        Me.PanelSettings = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.LabelSilkLine = New System.Windows.Forms.Label
        Me.TextBoxSilkLine = New System.Windows.Forms.TextBox
        Me.LabelCYLine = New System.Windows.Forms.Label
        Me.TextBoxCYLine = New System.Windows.Forms.TextBox
        Me.LabelAssyLine = New System.Windows.Forms.Label
        Me.TextBoxAssyLine = New System.Windows.Forms.TextBox
        Me.Label3DLine = New System.Windows.Forms.Label
        Me.TextBox3DLine = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LabelWidth1 = New System.Windows.Forms.Label
        Me.LabelHeight = New System.Windows.Forms.Label
        Me.LabelSilkText = New System.Windows.Forms.Label
        Me.TextBoxSilkTextW = New System.Windows.Forms.TextBox
        Me.TextBoxSilkTextH = New System.Windows.Forms.TextBox
        Me.LabelAssyText = New System.Windows.Forms.Label
        Me.TextBoxAssyTextW = New System.Windows.Forms.TextBox
        Me.TextBoxAssyTextH = New System.Windows.Forms.TextBox
        Me.GroupBoxPad = New System.Windows.Forms.GroupBox
        Me.LabelSMaskPad = New System.Windows.Forms.Label
        Me.TextBoxSMaskPad = New System.Windows.Forms.TextBox
        Me.LabelPadPM = New System.Windows.Forms.Label
        Me.TextBoxPMaskPad = New System.Windows.Forms.TextBox
        Me.LabelUnits = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.Add(Me.MenuItemAdd)
        Me.ContextMenu1.MenuItems.Add(Me.MenuItemRemove)
        '
        'MenuItemAdd
        '
        Me.MenuItemAdd.Text = "Add Attribute"
        '
        'MenuItemRemove
        '
        Me.MenuItemRemove.Text = "Remove Attribute"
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
        Me.ToolBar1.Buttons.Add(Me.ToolBarButtonSave)
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.Text = "Close"
        Me.ToolBarButtonClose.ToolTipText = "Close preferences"
        '
        'ToolBarButtonSave
        '
        Me.ToolBarButtonSave.Text = "Save"
        Me.ToolBarButtonSave.ToolTipText = "Save preferences"
        '
        'LabelUserProfile
        '
        Me.LabelUserProfile.Location = New System.Drawing.Point(8, 36)
        Me.LabelUserProfile.Size = New System.Drawing.Size(704, 16)
        Me.LabelUserProfile.Text = ""
        Me.LabelUserProfile.Name = "LabelUserProfile"
        '
        'TabControl1
        '
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Size = New System.Drawing.Size(704, 496)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.TabPages.Add(Me.TabPageAttrib)
        Me.TabControl1.TabPages.Add(Me.TabPageDraft)
        '
        'TabPageAttrib
        '
        Me.TabPageAttrib.Text = "Attributes"
        Me.TabPageAttrib.Name = "TabPageAttrib"
        Me.TabPageAttrib.Controls.Add(Me.ListViewWizAttrib)
        Me.TabPageAttrib.Controls.Add(Me.GroupBoxFileAttrib)
        '
        'ListViewWizAttrib
        '
        Me.ListViewWizAttrib.Location = New System.Drawing.Point(6, 6)
        Me.ListViewWizAttrib.Size = New System.Drawing.Size(340, 452)
        Me.ListViewWizAttrib.View = System.Windows.Forms.View.Details
        Me.ListViewWizAttrib.CheckBoxes = True
        Me.ListViewWizAttrib.FullRowSelect = True
        Me.ListViewWizAttrib.HideSelection = False
        Me.ListViewWizAttrib.ContextMenu = Me.ContextMenu1
        Me.ListViewWizAttrib.Name = "ListViewWizAttrib"
        Me.ListViewWizAttrib.Columns.Add(Me.ColumnHeaderAttribute)
        '
        'ColumnHeaderAttribute
        '
        Me.ColumnHeaderAttribute.Text = "Attribute"
        Me.ColumnHeaderAttribute.Width = 300
        '
        'GroupBoxFileAttrib
        '
        Me.GroupBoxFileAttrib.Location = New System.Drawing.Point(352, 6)
        Me.GroupBoxFileAttrib.Size = New System.Drawing.Size(338, 150)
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
        Me.CheckBoxCAD.Size = New System.Drawing.Size(200, 20)
        Me.CheckBoxCAD.Text = "Update CAD data file"
        Me.CheckBoxCAD.Name = "CheckBoxCAD"
        '
        'PanelCAD
        '
        Me.PanelCAD.Location = New System.Drawing.Point(6, 40)
        Me.PanelCAD.Size = New System.Drawing.Size(326, 46)
        Me.PanelCAD.Name = "PanelCAD"
        Me.PanelCAD.Controls.Add(Me.LabelCADFile)
        Me.PanelCAD.Controls.Add(Me.TextBoxCADFile)
        Me.PanelCAD.Controls.Add(Me.ButtonCADFileBrowse)
        '
        'LabelCADFile
        '
        Me.LabelCADFile.Location = New System.Drawing.Point(4, 2)
        Me.LabelCADFile.Size = New System.Drawing.Size(200, 16)
        Me.LabelCADFile.Text = "CAD data file"
        Me.LabelCADFile.Name = "LabelCADFile"
        '
        'TextBoxCADFile
        '
        Me.TextBoxCADFile.Location = New System.Drawing.Point(4, 20)
        Me.TextBoxCADFile.Size = New System.Drawing.Size(244, 20)
        Me.TextBoxCADFile.Name = "TextBoxCADFile"
        '
        'ButtonCADFileBrowse
        '
        Me.ButtonCADFileBrowse.Location = New System.Drawing.Point(252, 18)
        Me.ButtonCADFileBrowse.Size = New System.Drawing.Size(70, 24)
        Me.ButtonCADFileBrowse.Text = "Browse"
        Me.ButtonCADFileBrowse.Name = "ButtonCADFileBrowse"
        '
        'CheckBoxWizEmail
        '
        Me.CheckBoxWizEmail.Location = New System.Drawing.Point(10, 90)
        Me.CheckBoxWizEmail.Size = New System.Drawing.Size(300, 20)
        Me.CheckBoxWizEmail.Text = "E-mail part for quality check"
        Me.CheckBoxWizEmail.Name = "CheckBoxWizEmail"
        '
        'CheckBoxWizCloseAfterSave
        '
        Me.CheckBoxWizCloseAfterSave.Location = New System.Drawing.Point(10, 110)
        Me.CheckBoxWizCloseAfterSave.Size = New System.Drawing.Size(160, 20)
        Me.CheckBoxWizCloseAfterSave.Text = "Close after save"
        Me.CheckBoxWizCloseAfterSave.Name = "CheckBoxWizCloseAfterSave"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(170, 110)
        Me.CheckBox1.Size = New System.Drawing.Size(160, 20)
        Me.CheckBox1.Text = "Write part and decal files"
        Me.CheckBox1.Checked = True
        Me.CheckBox1.Name = "CheckBox1"
        '
        'TabPageDraft
        '
        Me.TabPageDraft.Text = "CAD Output"
        Me.TabPageDraft.Name = "TabPageDraft"
        Me.TabPageDraft.Controls.Add(Me.GroupBoxWizard)
        Me.TabPageDraft.Controls.Add(Me.GroupBoxOutputOptions)
        Me.TabPageDraft.Controls.Add(Me.PanelLibrary)
        Me.TabPageDraft.Controls.Add(Me.GroupBoxAssignLayers)
        Me.TabPageDraft.Controls.Add(Me.GroupBoxDrawSettings)
        '
        'GroupBoxWizard
        '
        Me.GroupBoxWizard.Location = New System.Drawing.Point(6, 6)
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
        Me.GroupBoxOutputOptions.Location = New System.Drawing.Point(242, 6)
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
        Me.PanelAllegro.Controls.Add(Me.RadioButtonAllV150)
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
        'RadioButtonAllV150
        '
        Me.RadioButtonAllV150.Location = New System.Drawing.Point(104, 24)
        Me.RadioButtonAllV150.Size = New System.Drawing.Size(90, 20)
        Me.RadioButtonAllV150.Text = "V15.0"
        Me.RadioButtonAllV150.Name = "RadioButtonAllV150"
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
        'PanelPadsAscii
        '
        Me.PanelPadsAscii.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPadsAscii.Name = "PanelPadsAscii"
        Me.PanelPadsAscii.Controls.Add(Me.Label1)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV3)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV35)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV4)
        Me.PanelPadsAscii.Controls.Add(Me.RadioButtonPadsV5)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.Text = "PADS ASCII version"
        Me.Label1.Name = "Label1"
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
        Me.PanelExpedition.Controls.Add(Me.Label3)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Size = New System.Drawing.Size(200, 32)
        Me.Label3.Text = "Expedition library output"
        Me.Label3.Name = "Label3"
        '
        'PanelLibrary
        '
        Me.PanelLibrary.Location = New System.Drawing.Point(468, 6)
        Me.PanelLibrary.Size = New System.Drawing.Size(222, 100)
        Me.PanelLibrary.Name = "PanelLibrary"
        Me.PanelLibrary.Controls.Add(Me.Label2)
        Me.PanelLibrary.Controls.Add(Me.TextBoxLibDir)
        Me.PanelLibrary.Controls.Add(Me.ButtonWizBrowseDir)
        Me.PanelLibrary.Controls.Add(Me.Label4)
        Me.PanelLibrary.Controls.Add(Me.TextBoxLibName)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 4)
        Me.Label2.Size = New System.Drawing.Size(220, 16)
        Me.Label2.Text = "Library Directory"
        Me.Label2.Name = "Label2"
        '
        'TextBoxLibDir
        '
        Me.TextBoxLibDir.Location = New System.Drawing.Point(0, 20)
        Me.TextBoxLibDir.Size = New System.Drawing.Size(156, 20)
        Me.TextBoxLibDir.Name = "TextBoxLibDir"
        '
        'ButtonWizBrowseDir
        '
        Me.ButtonWizBrowseDir.Location = New System.Drawing.Point(160, 18)
        Me.ButtonWizBrowseDir.Size = New System.Drawing.Size(60, 24)
        Me.ButtonWizBrowseDir.Text = "Browse"
        Me.ButtonWizBrowseDir.Name = "ButtonWizBrowseDir"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 50)
        Me.Label4.Size = New System.Drawing.Size(220, 16)
        Me.Label4.Text = "Library Name"
        Me.Label4.Name = "Label4"
        '
        'TextBoxLibName
        '
        Me.TextBoxLibName.Location = New System.Drawing.Point(0, 66)
        Me.TextBoxLibName.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxLibName.Name = "TextBoxLibName"
        '
        'GroupBoxAssignLayers
        '
        Me.GroupBoxAssignLayers.Location = New System.Drawing.Point(6, 188)
        Me.GroupBoxAssignLayers.Size = New System.Drawing.Size(220, 250)
        Me.GroupBoxAssignLayers.Text = "Layers"
        Me.GroupBoxAssignLayers.Name = "GroupBoxAssignLayers"
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayerNumbers)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersAllegro)
        Me.GroupBoxAssignLayers.Controls.Add(Me.PanelLayersBoardSta)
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
        Me.PanelLayersAllegro.Controls.Add(Me.Label5)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Size = New System.Drawing.Size(200, 110)
        Me.Label5.Text = "Silkscreen: SILKSCREEN_TOP" & vbCrLf & "Courtyard: PLACE_BOUND_TOP" & vbCrLf & "3-D Outline: DISPLAY_TOP" & vbCrLf & "Assembly: ASSEMBLY_TOP" & vbCrLf & "Soldermask: SOLDERMASK_TOP" & vbCrLf & "Pastemask: PASTEMASK_TOP"
        Me.Label5.Name = "Label5"
        '
        'PanelLayersBoardSta
        '
        Me.PanelLayersBoardSta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersBoardSta.Name = "PanelLayersBoardSta"
        Me.PanelLayersBoardSta.Controls.Add(Me.Label6)
        Me.PanelLayersBoardSta.Controls.Add(Me.Label7)
        Me.PanelLayersBoardSta.Controls.Add(Me.ComboBoxLayersBoardsta)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Size = New System.Drawing.Size(200, 110)
        Me.Label6.Text = "Silkscreen: SILKSCREEN_TOP" & vbCrLf & "Courtyard: PLACE_BOUND_TOP" & vbCrLf & "3-D Outline: DISPLAY_TOP" & vbCrLf & "Soldermask: SOLDERMASK_TOP" & vbCrLf & "Pastemask: PASTEMASK_TOP"
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 124)
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.Text = "Assembly"
        Me.Label7.Name = "Label7"
        '
        'ComboBoxLayersBoardsta
        '
        Me.ComboBoxLayersBoardsta.Location = New System.Drawing.Point(92, 120)
        Me.ComboBoxLayersBoardsta.Size = New System.Drawing.Size(110, 21)
        Me.ComboBoxLayersBoardsta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLayersBoardsta.Items.AddRange(New Object() {"ASSEMBLY", "DRAWING"})
        Me.ComboBoxLayersBoardsta.Name = "ComboBoxLayersBoardsta"
        '
        'PanelLayersExp
        '
        Me.PanelLayersExp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersExp.Name = "PanelLayersExp"
        Me.PanelLayersExp.Controls.Add(Me.Label8)
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Size = New System.Drawing.Size(200, 110)
        Me.Label8.Text = "Silkscreen: SILKSCREEN_TOP" & vbCrLf & "Courtyard: PLACE_BOUND_TOP" & vbCrLf & "3-D Outline: DISPLAY_TOP" & vbCrLf & "Assembly: ASSEMBLY_TOP" & vbCrLf & "Soldermask: SOLDERMASK_TOP" & vbCrLf & "Pastemask: PASTEMASK_TOP"
        Me.Label8.Name = "Label8"
        '
        'PanelLayersPan
        '
        Me.PanelLayersPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersPan.Name = "PanelLayersPan"
        Me.PanelLayersPan.Controls.Add(Me.Label9)
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Size = New System.Drawing.Size(200, 110)
        Me.Label9.Text = "Silkscreen: 26" & vbCrLf & "Courtyard: 20" & vbCrLf & "3-D Outline: 25" & vbCrLf & "Assembly: 27" & vbCrLf & "Soldermask: 21" & vbCrLf & "Pastemask: 23"
        Me.Label9.Name = "Label9"
        '
        'PanelLayersPCad
        '
        Me.PanelLayersPCad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayersPCad.Name = "PanelLayersPCad"
        Me.PanelLayersPCad.Controls.Add(Me.Label10)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Size = New System.Drawing.Size(200, 110)
        Me.Label10.Text = "Silkscreen: 26" & vbCrLf & "Courtyard: 20" & vbCrLf & "3-D Outline: 25" & vbCrLf & "Assembly: 27" & vbCrLf & "Soldermask: 21" & vbCrLf & "Pastemask: 23"
        Me.Label10.Name = "Label10"
        '
        'GroupBoxDrawSettings
        '
        Me.GroupBoxDrawSettings.Location = New System.Drawing.Point(232, 188)
        Me.GroupBoxDrawSettings.Size = New System.Drawing.Size(458, 250)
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
        Me.PanelSettings.Size = New System.Drawing.Size(446, 200)
        Me.PanelSettings.Name = "PanelSettings"
        Me.PanelSettings.Controls.Add(Me.GroupBox2)
        Me.PanelSettings.Controls.Add(Me.GroupBox3)
        Me.PanelSettings.Controls.Add(Me.GroupBoxPad)
        Me.PanelSettings.Controls.Add(Me.LabelUnits)
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Size = New System.Drawing.Size(150, 156)
        Me.GroupBox2.Text = "Line Width"
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Controls.Add(Me.LabelSilkLine)
        Me.GroupBox2.Controls.Add(Me.TextBoxSilkLine)
        Me.GroupBox2.Controls.Add(Me.LabelCYLine)
        Me.GroupBox2.Controls.Add(Me.TextBoxCYLine)
        Me.GroupBox2.Controls.Add(Me.LabelAssyLine)
        Me.GroupBox2.Controls.Add(Me.TextBoxAssyLine)
        Me.GroupBox2.Controls.Add(Me.Label3DLine)
        Me.GroupBox2.Controls.Add(Me.TextBox3DLine)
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
        'Label3DLine
        '
        Me.Label3DLine.Location = New System.Drawing.Point(6, 104)
        Me.Label3DLine.Size = New System.Drawing.Size(76, 16)
        Me.Label3DLine.Text = "3-D Outline"
        Me.Label3DLine.Name = "Label3DLine"
        '
        'TextBox3DLine
        '
        Me.TextBox3DLine.Location = New System.Drawing.Point(84, 102)
        Me.TextBox3DLine.Size = New System.Drawing.Size(58, 20)
        Me.TextBox3DLine.Name = "TextBox3DLine"
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(156, 0)
        Me.GroupBox3.Size = New System.Drawing.Size(150, 156)
        Me.GroupBox3.Text = "Text Size"
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Controls.Add(Me.LabelWidth1)
        Me.GroupBox3.Controls.Add(Me.LabelHeight)
        Me.GroupBox3.Controls.Add(Me.LabelSilkText)
        Me.GroupBox3.Controls.Add(Me.TextBoxSilkTextW)
        Me.GroupBox3.Controls.Add(Me.TextBoxSilkTextH)
        Me.GroupBox3.Controls.Add(Me.LabelAssyText)
        Me.GroupBox3.Controls.Add(Me.TextBoxAssyTextW)
        Me.GroupBox3.Controls.Add(Me.TextBoxAssyTextH)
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
        Me.GroupBoxPad.Controls.Add(Me.LabelSMaskPad)
        Me.GroupBoxPad.Controls.Add(Me.TextBoxSMaskPad)
        Me.GroupBoxPad.Controls.Add(Me.LabelPadPM)
        Me.GroupBoxPad.Controls.Add(Me.TextBoxPMaskPad)
        '
        'LabelSMaskPad
        '
        Me.LabelSMaskPad.Location = New System.Drawing.Point(6, 20)
        Me.LabelSMaskPad.Size = New System.Drawing.Size(72, 16)
        Me.LabelSMaskPad.Text = "Soldermask"
        Me.LabelSMaskPad.Name = "LabelSMaskPad"
        '
        'TextBoxSMaskPad
        '
        Me.TextBoxSMaskPad.Location = New System.Drawing.Point(80, 18)
        Me.TextBoxSMaskPad.Size = New System.Drawing.Size(48, 20)
        Me.TextBoxSMaskPad.Name = "TextBoxSMaskPad"
        '
        'LabelPadPM
        '
        Me.LabelPadPM.Location = New System.Drawing.Point(6, 48)
        Me.LabelPadPM.Size = New System.Drawing.Size(72, 16)
        Me.LabelPadPM.Text = "Pastemask"
        Me.LabelPadPM.Name = "LabelPadPM"
        '
        'TextBoxPMaskPad
        '
        Me.TextBoxPMaskPad.Location = New System.Drawing.Point(80, 46)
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
        'WizPref
        '
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.LabelUserProfile)
        Me.Controls.Add(Me.TabControl1)
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(720, 560)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WizPref"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrivaRio Wizard Preferences"
        Me.ResumeLayout(False)
    End Sub


End Class
