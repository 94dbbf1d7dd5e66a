Option Strict Off
Option Explicit On 

Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.ComponentModel

Partial Public Class MainForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents makes any Handles clause on these fields reattach automatically whenever a new
    ''' instance is assigned.
    ''' </summary>
    Private WithEvents REGDLG As Register
    ''' <summary>
    ''' Like REGDLG, this field stays Nothing until something assigns it, because
    ''' InitializeComponent creates none of these dialog fields.
    ''' </summary>
    Private WithEvents ABTDLG As About
    Private WithEvents WUPDDLG As WebUpdate
    Private WithEvents UPRMDLG As UpdateReminder
    ''' <summary>
    ''' InitializeComponent also leaves these three child-form fields unset. It does make the form
    ''' itself an MDI container through IsMdiContainer.
    ''' </summary>
    Private WithEvents childformSelType As SelType
    Private WithEvents childformEditPLB As EditPLB
    Private WithEvents childformSearch As Search

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm1))
        Me.PanelStart = New System.Windows.Forms.Panel
        Me.PictureBoxEvalVersion = New System.Windows.Forms.PictureBox
        Me.PictureBoxIPCViewer = New System.Windows.Forms.PictureBox
        Me.PictureBoxWizard = New System.Windows.Forms.PictureBox
        Me.PictureBoxIPC = New System.Windows.Forms.PictureBox
        Me.PictureBoxZENVEREX = New System.Windows.Forms.PictureBox
        Me.LabelLicenseDescr = New System.Windows.Forms.Label
        Me.LabelLicenseType = New System.Windows.Forms.Label
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBoxWizardOn = New System.Windows.Forms.PictureBox
        Me.PictureBoxLibrarianOn = New System.Windows.Forms.PictureBox
        Me.PictureBoxCalculatorOn = New System.Windows.Forms.PictureBox
        Me.PictureBoxViewerOn = New System.Windows.Forms.PictureBox
        Me.PictureBoxCalculator = New System.Windows.Forms.PictureBox
        Me.PictureBoxLibrarian = New System.Windows.Forms.PictureBox
        Me.PictureBoxLeadFree = New System.Windows.Forms.PictureBox
        Me.PictureBoxLeadFreeIPC = New System.Windows.Forms.PictureBox
        Me.LabelTimed = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonArrange = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSeparator2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSearch = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEditPLB = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonUserProfile = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonseparator3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSMDCalc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPTHCalc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonViaCalc = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSeparator4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonHelp = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonAbout = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonWebcast = New System.Windows.Forms.ToolBarButton
        Me.PanelStart.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelStart
        '
        Me.PanelStart.BackColor = System.Drawing.SystemColors.Window
        Me.PanelStart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelStart.Controls.Add(Me.PictureBoxEvalVersion)
        Me.PanelStart.Controls.Add(Me.PictureBoxIPCViewer)
        Me.PanelStart.Controls.Add(Me.PictureBoxWizard)
        Me.PanelStart.Controls.Add(Me.PictureBoxIPC)
        Me.PanelStart.Controls.Add(Me.PictureBoxZENVEREX)
        Me.PanelStart.Controls.Add(Me.LabelLicenseDescr)
        Me.PanelStart.Controls.Add(Me.LabelLicenseType)
        Me.PanelStart.Controls.Add(Me.LabelUserName)
        Me.PanelStart.Controls.Add(Me.PictureBox1)
        Me.PanelStart.Controls.Add(Me.PictureBoxWizardOn)
        Me.PanelStart.Controls.Add(Me.PictureBoxLibrarianOn)
        Me.PanelStart.Controls.Add(Me.PictureBoxCalculatorOn)
        Me.PanelStart.Controls.Add(Me.PictureBoxViewerOn)
        Me.PanelStart.Controls.Add(Me.PictureBoxCalculator)
        Me.PanelStart.Controls.Add(Me.PictureBoxLibrarian)
        Me.PanelStart.Controls.Add(Me.PictureBoxLeadFree)
        Me.PanelStart.Controls.Add(Me.PictureBoxLeadFreeIPC)
        Me.PanelStart.Location = New System.Drawing.Point(144, 88)
        Me.PanelStart.Name = "PanelStart"
        Me.PanelStart.Size = New System.Drawing.Size(512, 344)
        Me.PanelStart.TabIndex = 82
        '
        'PictureBoxEvalVersion
        '
        Me.PictureBoxEvalVersion.Image = CType(resources.GetObject("PictureBoxEvalVersion.Image"), System.Drawing.Image)
        Me.PictureBoxEvalVersion.Location = New System.Drawing.Point(272, 104)
        Me.PictureBoxEvalVersion.Name = "PictureBoxEvalVersion"
        Me.PictureBoxEvalVersion.Size = New System.Drawing.Size(208, 40)
        Me.PictureBoxEvalVersion.TabIndex = 91
        Me.PictureBoxEvalVersion.TabStop = False
        '
        'PictureBoxIPCViewer
        '
        Me.PictureBoxIPCViewer.Image = CType(resources.GetObject("PictureBoxIPCViewer.Image"), System.Drawing.Image)
        Me.PictureBoxIPCViewer.Location = New System.Drawing.Point(128, 16)
        Me.PictureBoxIPCViewer.Name = "PictureBoxIPCViewer"
        Me.PictureBoxIPCViewer.Size = New System.Drawing.Size(356, 130)
        Me.PictureBoxIPCViewer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxIPCViewer.TabIndex = 21
        Me.PictureBoxIPCViewer.TabStop = False
        '
        'PictureBoxWizard
        '
        Me.PictureBoxWizard.Image = CType(resources.GetObject("PictureBoxWizard.Image"), System.Drawing.Image)
        Me.PictureBoxWizard.Location = New System.Drawing.Point(120, 8)
        Me.PictureBoxWizard.Name = "PictureBoxWizard"
        Me.PictureBoxWizard.Size = New System.Drawing.Size(370, 130)
        Me.PictureBoxWizard.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxWizard.TabIndex = 7
        Me.PictureBoxWizard.TabStop = False
        '
        'PictureBoxIPC
        '
        Me.PictureBoxIPC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxIPC.Image = CType(resources.GetObject("PictureBoxIPC.Image"), System.Drawing.Image)
        Me.PictureBoxIPC.Location = New System.Drawing.Point(376, 232)
        Me.PictureBoxIPC.Name = "PictureBoxIPC"
        Me.PictureBoxIPC.Size = New System.Drawing.Size(120, 48)
        Me.PictureBoxIPC.TabIndex = 1
        Me.PictureBoxIPC.TabStop = False
        '
        'PictureBoxZENVEREX
        '
        Me.PictureBoxZENVEREX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxZENVEREX.Image = CType(resources.GetObject("PictureBoxZENVEREX.Image"), System.Drawing.Image)
        Me.PictureBoxZENVEREX.Location = New System.Drawing.Point(224, 232)
        Me.PictureBoxZENVEREX.Name = "PictureBoxZENVEREX"
        Me.PictureBoxZENVEREX.Size = New System.Drawing.Size(144, 48)
        Me.PictureBoxZENVEREX.TabIndex = 0
        Me.PictureBoxZENVEREX.TabStop = False
        '
        'LabelLicenseDescr
        '
        Me.LabelLicenseDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenseDescr.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.LabelLicenseDescr.Location = New System.Drawing.Point(136, 168)
        Me.LabelLicenseDescr.Name = "LabelLicenseDescr"
        Me.LabelLicenseDescr.Size = New System.Drawing.Size(360, 16)
        Me.LabelLicenseDescr.TabIndex = 88
        Me.LabelLicenseDescr.Text = "For product evaluation on one personal or company computer."
        Me.LabelLicenseDescr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelLicenseType
        '
        Me.LabelLicenseType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLicenseType.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.LabelLicenseType.Location = New System.Drawing.Point(136, 152)
        Me.LabelLicenseType.Name = "LabelLicenseType"
        Me.LabelLicenseType.Size = New System.Drawing.Size(360, 16)
        Me.LabelLicenseType.TabIndex = 87
        Me.LabelLicenseType.Text = "LicenseType"
        Me.LabelLicenseType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUserName
        '
        Me.LabelUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelUserName.Location = New System.Drawing.Point(136, 184)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(360, 16)
        Me.LabelUserName.TabIndex = 86
        Me.LabelUserName.Text = "User Name"
        Me.LabelUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(224, 208)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(280, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 85
        Me.PictureBox1.TabStop = False
        '
        'PictureBoxWizardOn
        '
        Me.PictureBoxWizardOn.Image = CType(resources.GetObject("PictureBoxWizardOn.Image"), System.Drawing.Image)
        Me.PictureBoxWizardOn.Location = New System.Drawing.Point(8, 144)
        Me.PictureBoxWizardOn.Name = "PictureBoxWizardOn"
        Me.PictureBoxWizardOn.Size = New System.Drawing.Size(118, 131)
        Me.PictureBoxWizardOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxWizardOn.TabIndex = 15
        Me.PictureBoxWizardOn.TabStop = False
        '
        'PictureBoxLibrarianOn
        '
        Me.PictureBoxLibrarianOn.Image = CType(resources.GetObject("PictureBoxLibrarianOn.Image"), System.Drawing.Image)
        Me.PictureBoxLibrarianOn.Location = New System.Drawing.Point(8, 144)
        Me.PictureBoxLibrarianOn.Name = "PictureBoxLibrarianOn"
        Me.PictureBoxLibrarianOn.Size = New System.Drawing.Size(118, 131)
        Me.PictureBoxLibrarianOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxLibrarianOn.TabIndex = 17
        Me.PictureBoxLibrarianOn.TabStop = False
        '
        'PictureBoxCalculatorOn
        '
        Me.PictureBoxCalculatorOn.Image = CType(resources.GetObject("PictureBoxCalculatorOn.Image"), System.Drawing.Image)
        Me.PictureBoxCalculatorOn.Location = New System.Drawing.Point(8, 144)
        Me.PictureBoxCalculatorOn.Name = "PictureBoxCalculatorOn"
        Me.PictureBoxCalculatorOn.Size = New System.Drawing.Size(118, 131)
        Me.PictureBoxCalculatorOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCalculatorOn.TabIndex = 12
        Me.PictureBoxCalculatorOn.TabStop = False
        '
        'PictureBoxViewerOn
        '
        Me.PictureBoxViewerOn.Image = CType(resources.GetObject("PictureBoxViewerOn.Image"), System.Drawing.Image)
        Me.PictureBoxViewerOn.Location = New System.Drawing.Point(8, 144)
        Me.PictureBoxViewerOn.Name = "PictureBoxViewerOn"
        Me.PictureBoxViewerOn.Size = New System.Drawing.Size(118, 131)
        Me.PictureBoxViewerOn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxViewerOn.TabIndex = 13
        Me.PictureBoxViewerOn.TabStop = False
        '
        'PictureBoxCalculator
        '
        Me.PictureBoxCalculator.Image = CType(resources.GetObject("PictureBoxCalculator.Image"), System.Drawing.Image)
        Me.PictureBoxCalculator.Location = New System.Drawing.Point(16, 8)
        Me.PictureBoxCalculator.Name = "PictureBoxCalculator"
        Me.PictureBoxCalculator.Size = New System.Drawing.Size(476, 130)
        Me.PictureBoxCalculator.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxCalculator.TabIndex = 6
        Me.PictureBoxCalculator.TabStop = False
        '
        'PictureBoxLibrarian
        '
        Me.PictureBoxLibrarian.Image = CType(resources.GetObject("PictureBoxLibrarian.Image"), System.Drawing.Image)
        Me.PictureBoxLibrarian.Location = New System.Drawing.Point(72, 8)
        Me.PictureBoxLibrarian.Name = "PictureBoxLibrarian"
        Me.PictureBoxLibrarian.Size = New System.Drawing.Size(415, 130)
        Me.PictureBoxLibrarian.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBoxLibrarian.TabIndex = 9
        Me.PictureBoxLibrarian.TabStop = False
        '
        'PictureBoxLeadFree
        '
        Me.PictureBoxLeadFree.Image = CType(resources.GetObject("PictureBoxLeadFree.Image"), System.Drawing.Image)
        Me.PictureBoxLeadFree.Location = New System.Drawing.Point(8, 280)
        Me.PictureBoxLeadFree.Name = "PictureBoxLeadFree"
        Me.PictureBoxLeadFree.Size = New System.Drawing.Size(144, 48)
        Me.PictureBoxLeadFree.TabIndex = 90
        Me.PictureBoxLeadFree.TabStop = False
        Me.PictureBoxLeadFree.Visible = False
        '
        'PictureBoxLeadFreeIPC
        '
        Me.PictureBoxLeadFreeIPC.Image = CType(resources.GetObject("PictureBoxLeadFreeIPC.Image"), System.Drawing.Image)
        Me.PictureBoxLeadFreeIPC.Location = New System.Drawing.Point(8, 280)
        Me.PictureBoxLeadFreeIPC.Name = "PictureBoxLeadFreeIPC"
        Me.PictureBoxLeadFreeIPC.Size = New System.Drawing.Size(144, 48)
        Me.PictureBoxLeadFreeIPC.TabIndex = 89
        Me.PictureBoxLeadFreeIPC.TabStop = False
        '
        'LabelTimed
        '
        Me.LabelTimed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelTimed.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTimed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTimed.ForeColor = System.Drawing.Color.Red
        Me.LabelTimed.Location = New System.Drawing.Point(312, 8)
        Me.LabelTimed.Name = "LabelTimed"
        Me.LabelTimed.Size = New System.Drawing.Size(464, 16)
        Me.LabelTimed.TabIndex = 2
        Me.LabelTimed.Text = "60 days left on timed license"
        Me.LabelTimed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonArrange, Me.ToolBarButtonSeparator2, Me.ToolBarButtonSearch, Me.ToolBarButtonEditPLB, Me.ToolBarButtonUserProfile, Me.ToolBarButtonseparator3, Me.ToolBarButtonSMDCalc, Me.ToolBarButtonPTHCalc, Me.ToolBarButtonViaCalc, Me.ToolBarButtonSeparator4, Me.ToolBarButtonAbout, Me.ToolBarButtonWebcast, Me.ToolBarButtonHelp})
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(792, 26)
        Me.ToolBar1.TabIndex = 1
        '
        'ToolBarButtonArrange
        '
        Me.ToolBarButtonArrange.ImageIndex = 1
        Me.ToolBarButtonArrange.ToolTipText = "Cascade Windows"
        '
        'ToolBarButtonSeparator2
        '
        Me.ToolBarButtonSeparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonSearch
        '
        Me.ToolBarButtonSearch.ImageIndex = 3
        Me.ToolBarButtonSearch.ToolTipText = "Master Library Search"
        '
        'ToolBarButtonEditPLB
        '
        Me.ToolBarButtonEditPLB.ImageIndex = 2
        Me.ToolBarButtonEditPLB.ToolTipText = "Edit Data file"
        '
        'ToolBarButtonUserProfile
        '
        Me.ToolBarButtonUserProfile.ImageIndex = 7
        Me.ToolBarButtonUserProfile.ToolTipText = "Open User Profile"
        '
        'ToolBarButtonseparator3
        '
        Me.ToolBarButtonseparator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonSMDCalc
        '
        Me.ToolBarButtonSMDCalc.ImageIndex = 4
        Me.ToolBarButtonSMDCalc.ToolTipText = "SMD Calculator"
        '
        'ToolBarButtonPTHCalc
        '
        Me.ToolBarButtonPTHCalc.ImageIndex = 5
        Me.ToolBarButtonPTHCalc.ToolTipText = "Plated Thru-hole Calculator"
        '
        'ToolBarButtonViaCalc
        '
        Me.ToolBarButtonViaCalc.ImageIndex = 6
        Me.ToolBarButtonViaCalc.ToolTipText = "Via Calculator"
        '
        'ToolBarButtonSeparator4
        '
        Me.ToolBarButtonSeparator4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonHelp
        '
        Me.ToolBarButtonHelp.ImageIndex = 10
        Me.ToolBarButtonHelp.ToolTipText = "Help"
        '
        'ToolBarButtonAbout
        '
        Me.ToolBarButtonAbout.ImageIndex = 8
        Me.ToolBarButtonAbout.ToolTipText = "Product Information"
        '
        'ToolBarButtonWebcast
        '
        Me.ToolBarButtonWebcast.ImageIndex = 9
        Me.ToolBarButtonWebcast.ToolTipText = "Webcast Demo"
        '
        'MainForm1
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.LabelTimed)
        Me.Controls.Add(Me.PanelStart)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "MainForm1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PrivaRio IPC-735x  LP"
        Me.PanelStart.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
