Partial Public Class Search
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Search))
        Me.ButtonlibList = New System.Windows.Forms.Button
        Me.LabelLibrary = New System.Windows.Forms.Label
        Me.LabelList = New System.Windows.Forms.Label
        Me.ComboBoxLibrary = New System.Windows.Forms.ComboBox
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.PanelSplitTop = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelSplitRight = New System.Windows.Forms.Panel
        Me.LabelSearchResults = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.PanelSplitLeft = New System.Windows.Forms.Panel
        Me.TextBoxSearchWord = New System.Windows.Forms.TextBox
        Me.ButtonGo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelNoParts = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.PanelAll = New System.Windows.Forms.Panel
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonOpenXRef = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparate1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonView = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonLink = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSeparate2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonVerify = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparate3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPref = New System.Windows.Forms.ToolBarButton
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.PanelBottomA = New System.Windows.Forms.Panel
        Me.ComboBoxSearchList = New System.Windows.Forms.ComboBox
        Me.ToolBarXRef = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonListXRef = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonListLink = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonlistSep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonListPref = New System.Windows.Forms.ToolBarButton
        Me.ButtonAddList = New System.Windows.Forms.Button
        Me.LabelListNoParts = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PanelSplitBottom = New System.Windows.Forms.Panel
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.PanelSplitBottomRight = New System.Windows.Forms.Panel
        Me.LabelSearchListResults = New System.Windows.Forms.Label
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.PanelSplitBottomLeft = New System.Windows.Forms.Panel
        Me.ComboBoxMfr = New System.Windows.Forms.ComboBox
        Me.TextBoxSearchList = New System.Windows.Forms.TextBox
        Me.LabelMfr = New System.Windows.Forms.Label
        Me.ButtonsearchListGo = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.TreeView2 = New System.Windows.Forms.TreeView
        Me.Label5 = New System.Windows.Forms.Label
        Me.ButtonCloseXef = New System.Windows.Forms.Button
        Me.LabelXrefHeader = New System.Windows.Forms.Label
        Me.PanelSplitTop.SuspendLayout()
        Me.PanelSplitRight.SuspendLayout()
        Me.PanelSplitLeft.SuspendLayout()
        Me.PanelAll.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelBottomA.SuspendLayout()
        Me.PanelSplitBottom.SuspendLayout()
        Me.PanelSplitBottomRight.SuspendLayout()
        Me.PanelSplitBottomLeft.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonlibList
        '
        Me.ButtonlibList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonlibList.Location = New System.Drawing.Point(504, 32)
        Me.ButtonlibList.Name = "ButtonlibList"
        Me.ButtonlibList.Size = New System.Drawing.Size(56, 20)
        Me.ButtonlibList.TabIndex = 3
        Me.ButtonlibList.TabStop = False
        Me.ButtonlibList.Text = "Add Lib"
        '
        'LabelLibrary
        '
        Me.LabelLibrary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelLibrary.Location = New System.Drawing.Point(8, 32)
        Me.LabelLibrary.Name = "LabelLibrary"
        Me.LabelLibrary.Size = New System.Drawing.Size(88, 21)
        Me.LabelLibrary.TabIndex = 2
        Me.LabelLibrary.Text = "Search Library:"
        Me.LabelLibrary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelList
        '
        Me.LabelList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelList.Location = New System.Drawing.Point(8, 24)
        Me.LabelList.Name = "LabelList"
        Me.LabelList.Size = New System.Drawing.Size(248, 21)
        Me.LabelList.TabIndex = 7
        Me.LabelList.Text = "Search Categories:"
        Me.LabelList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBoxLibrary
        '
        Me.ComboBoxLibrary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxLibrary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLibrary.ItemHeight = 13
        Me.ComboBoxLibrary.Location = New System.Drawing.Point(96, 32)
        Me.ComboBoxLibrary.MaxDropDownItems = 15
        Me.ComboBoxLibrary.Name = "ComboBoxLibrary"
        Me.ComboBoxLibrary.Size = New System.Drawing.Size(408, 21)
        Me.ComboBoxLibrary.TabIndex = 2
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ImageIndex = -1
        Me.TreeView1.Location = New System.Drawing.Point(8, 48)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = -1
        Me.TreeView1.Size = New System.Drawing.Size(248, 109)
        Me.TreeView1.TabIndex = 7
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.Location = New System.Drawing.Point(0, 24)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(528, 133)
        Me.ListView1.TabIndex = 8
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'PanelSplitTop
        '
        Me.PanelSplitTop.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSplitTop.Controls.Add(Me.Splitter1)
        Me.PanelSplitTop.Controls.Add(Me.PanelSplitRight)
        Me.PanelSplitTop.Controls.Add(Me.PanelSplitLeft)
        Me.PanelSplitTop.Location = New System.Drawing.Point(0, 56)
        Me.PanelSplitTop.Name = "PanelSplitTop"
        Me.PanelSplitTop.Size = New System.Drawing.Size(792, 189)
        Me.PanelSplitTop.TabIndex = 5
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.Black
        Me.Splitter1.Location = New System.Drawing.Point(256, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 189)
        Me.Splitter1.TabIndex = 13
        Me.Splitter1.TabStop = False
        '
        'PanelSplitRight
        '
        Me.PanelSplitRight.BackColor = System.Drawing.SystemColors.Control
        Me.PanelSplitRight.Controls.Add(Me.LabelSearchResults)
        Me.PanelSplitRight.Controls.Add(Me.ListView1)
        Me.PanelSplitRight.Controls.Add(Me.ProgressBar1)
        Me.PanelSplitRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSplitRight.Location = New System.Drawing.Point(256, 0)
        Me.PanelSplitRight.Name = "PanelSplitRight"
        Me.PanelSplitRight.Size = New System.Drawing.Size(536, 189)
        Me.PanelSplitRight.TabIndex = 9
        '
        'LabelSearchResults
        '
        Me.LabelSearchResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSearchResults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSearchResults.Location = New System.Drawing.Point(8, 0)
        Me.LabelSearchResults.Name = "LabelSearchResults"
        Me.LabelSearchResults.Size = New System.Drawing.Size(296, 21)
        Me.LabelSearchResults.TabIndex = 9
        Me.LabelSearchResults.Text = "Search Results"
        Me.LabelSearchResults.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(312, 0)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(216, 21)
        Me.ProgressBar1.TabIndex = 4
        Me.ProgressBar1.Visible = False
        '
        'PanelSplitLeft
        '
        Me.PanelSplitLeft.BackColor = System.Drawing.SystemColors.Control
        Me.PanelSplitLeft.Controls.Add(Me.TextBoxSearchWord)
        Me.PanelSplitLeft.Controls.Add(Me.ButtonGo)
        Me.PanelSplitLeft.Controls.Add(Me.Label1)
        Me.PanelSplitLeft.Controls.Add(Me.TreeView1)
        Me.PanelSplitLeft.Controls.Add(Me.LabelList)
        Me.PanelSplitLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSplitLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelSplitLeft.Name = "PanelSplitLeft"
        Me.PanelSplitLeft.Size = New System.Drawing.Size(256, 189)
        Me.PanelSplitLeft.TabIndex = 5
        '
        'TextBoxSearchWord
        '
        Me.TextBoxSearchWord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSearchWord.Location = New System.Drawing.Point(96, 0)
        Me.TextBoxSearchWord.Name = "TextBoxSearchWord"
        Me.TextBoxSearchWord.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxSearchWord.TabIndex = 5
        Me.TextBoxSearchWord.Text = "*"
        '
        'ButtonGo
        '
        Me.ButtonGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonGo.Location = New System.Drawing.Point(224, 0)
        Me.ButtonGo.Name = "ButtonGo"
        Me.ButtonGo.Size = New System.Drawing.Size(32, 21)
        Me.ButtonGo.TabIndex = 6
        Me.ButtonGo.TabStop = False
        Me.ButtonGo.Text = "Go"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Search String:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNoParts
        '
        Me.LabelNoParts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelNoParts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelNoParts.Location = New System.Drawing.Point(568, 32)
        Me.LabelNoParts.Name = "LabelNoParts"
        Me.LabelNoParts.Size = New System.Drawing.Size(144, 21)
        Me.LabelNoParts.TabIndex = 10
        Me.LabelNoParts.Text = "Parts in library:"
        Me.LabelNoParts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'PanelAll
        '
        Me.PanelAll.Controls.Add(Me.PanelTop)
        Me.PanelAll.Controls.Add(Me.Splitter2)
        Me.PanelAll.Controls.Add(Me.PanelBottom)
        Me.PanelAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAll.Location = New System.Drawing.Point(0, 0)
        Me.PanelAll.Name = "PanelAll"
        Me.PanelAll.Size = New System.Drawing.Size(792, 573)
        Me.PanelAll.TabIndex = 0
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.ComboBoxLibrary)
        Me.PanelTop.Controls.Add(Me.ToolBar1)
        Me.PanelTop.Controls.Add(Me.ButtonlibList)
        Me.PanelTop.Controls.Add(Me.LabelLibrary)
        Me.PanelTop.Controls.Add(Me.PanelSplitTop)
        Me.PanelTop.Controls.Add(Me.LabelNoParts)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(792, 219)
        Me.PanelTop.TabIndex = 15
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonOpenXRef, Me.ToolBarSeparate1, Me.ToolBarButtonView, Me.ToolBarButtonLink, Me.ToolBarButtonSeparate2, Me.ToolBarButtonVerify, Me.ToolBarSeparate3, Me.ToolBarButtonPref})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(792, 26)
        Me.ToolBar1.TabIndex = 1
        '
        'ToolBarButtonOpenXRef
        '
        Me.ToolBarButtonOpenXRef.ImageIndex = 6
        Me.ToolBarButtonOpenXRef.ToolTipText = "Open Cross Reference"
        '
        'ToolBarSeparate1
        '
        Me.ToolBarSeparate1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonView
        '
        Me.ToolBarButtonView.ImageIndex = 2
        Me.ToolBarButtonView.ToolTipText = "View Part"
        '
        'ToolBarButtonLink
        '
        Me.ToolBarButtonLink.ImageIndex = 3
        Me.ToolBarButtonLink.ToolTipText = "Open Web Page"
        '
        'ToolBarButtonSeparate2
        '
        Me.ToolBarButtonSeparate2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonVerify
        '
        Me.ToolBarButtonVerify.ImageIndex = 4
        Me.ToolBarButtonVerify.ToolTipText = "Verify"
        '
        'ToolBarSeparate3
        '
        Me.ToolBarSeparate3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonPref
        '
        Me.ToolBarButtonPref.ImageIndex = 1
        Me.ToolBarButtonPref.ToolTipText = "Preferences"
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.Color.Black
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter2.Location = New System.Drawing.Point(0, 219)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(792, 2)
        Me.Splitter2.TabIndex = 13
        Me.Splitter2.TabStop = False
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.PanelBottomA)
        Me.PanelBottom.Controls.Add(Me.ButtonCloseXef)
        Me.PanelBottom.Controls.Add(Me.LabelXrefHeader)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 221)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(792, 352)
        Me.PanelBottom.TabIndex = 100
        '
        'PanelBottomA
        '
        Me.PanelBottomA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelBottomA.Controls.Add(Me.ComboBoxSearchList)
        Me.PanelBottomA.Controls.Add(Me.ToolBarXRef)
        Me.PanelBottomA.Controls.Add(Me.ButtonAddList)
        Me.PanelBottomA.Controls.Add(Me.LabelListNoParts)
        Me.PanelBottomA.Controls.Add(Me.Label3)
        Me.PanelBottomA.Controls.Add(Me.PanelSplitBottom)
        Me.PanelBottomA.Location = New System.Drawing.Point(0, 24)
        Me.PanelBottomA.Name = "PanelBottomA"
        Me.PanelBottomA.Size = New System.Drawing.Size(784, 320)
        Me.PanelBottomA.TabIndex = 100
        '
        'ComboBoxSearchList
        '
        Me.ComboBoxSearchList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxSearchList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSearchList.ItemHeight = 13
        Me.ComboBoxSearchList.Location = New System.Drawing.Point(96, 32)
        Me.ComboBoxSearchList.Name = "ComboBoxSearchList"
        Me.ComboBoxSearchList.Size = New System.Drawing.Size(408, 21)
        Me.ComboBoxSearchList.TabIndex = 100
        '
        'ToolBarXRef
        '
        Me.ToolBarXRef.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarXRef.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonListXRef, Me.ToolBarSeparator1, Me.ToolBarButtonListLink, Me.ToolBarButtonlistSep2, Me.ToolBarButtonListPref})
        Me.ToolBarXRef.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBarXRef.Divider = False
        Me.ToolBarXRef.DropDownArrows = True
        Me.ToolBarXRef.ImageList = Me.ImageList1
        Me.ToolBarXRef.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarXRef.Name = "ToolBarXRef"
        Me.ToolBarXRef.ShowToolTips = True
        Me.ToolBarXRef.Size = New System.Drawing.Size(784, 26)
        Me.ToolBarXRef.TabIndex = 100
        '
        'ToolBarButtonListXRef
        '
        Me.ToolBarButtonListXRef.ImageIndex = 6
        Me.ToolBarButtonListXRef.ToolTipText = "Transfer Cross Reference"
        '
        'ToolBarSeparator1
        '
        Me.ToolBarSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonListLink
        '
        Me.ToolBarButtonListLink.ImageIndex = 3
        Me.ToolBarButtonListLink.ToolTipText = "Open Web Page"
        '
        'ToolBarButtonlistSep2
        '
        Me.ToolBarButtonlistSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonListPref
        '
        Me.ToolBarButtonListPref.ImageIndex = 1
        Me.ToolBarButtonListPref.ToolTipText = "Add Remove Lists"
        '
        'ButtonAddList
        '
        Me.ButtonAddList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddList.Location = New System.Drawing.Point(504, 32)
        Me.ButtonAddList.Name = "ButtonAddList"
        Me.ButtonAddList.Size = New System.Drawing.Size(56, 21)
        Me.ButtonAddList.TabIndex = 101
        Me.ButtonAddList.TabStop = False
        Me.ButtonAddList.Text = "Add List"
        '
        'LabelListNoParts
        '
        Me.LabelListNoParts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelListNoParts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelListNoParts.Location = New System.Drawing.Point(568, 32)
        Me.LabelListNoParts.Name = "LabelListNoParts"
        Me.LabelListNoParts.Size = New System.Drawing.Size(144, 21)
        Me.LabelListNoParts.TabIndex = 102
        Me.LabelListNoParts.Text = "Parts in list:"
        Me.LabelListNoParts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 21)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "Search List:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelSplitBottom
        '
        Me.PanelSplitBottom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSplitBottom.Controls.Add(Me.Splitter3)
        Me.PanelSplitBottom.Controls.Add(Me.PanelSplitBottomRight)
        Me.PanelSplitBottom.Controls.Add(Me.PanelSplitBottomLeft)
        Me.PanelSplitBottom.Location = New System.Drawing.Point(0, 56)
        Me.PanelSplitBottom.Name = "PanelSplitBottom"
        Me.PanelSplitBottom.Size = New System.Drawing.Size(800, 256)
        Me.PanelSplitBottom.TabIndex = 108
        '
        'Splitter3
        '
        Me.Splitter3.BackColor = System.Drawing.Color.Black
        Me.Splitter3.Location = New System.Drawing.Point(256, 0)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(2, 256)
        Me.Splitter3.TabIndex = 13
        Me.Splitter3.TabStop = False
        '
        'PanelSplitBottomRight
        '
        Me.PanelSplitBottomRight.BackColor = System.Drawing.SystemColors.Control
        Me.PanelSplitBottomRight.Controls.Add(Me.LabelSearchListResults)
        Me.PanelSplitBottomRight.Controls.Add(Me.ListView2)
        Me.PanelSplitBottomRight.Controls.Add(Me.ProgressBar2)
        Me.PanelSplitBottomRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSplitBottomRight.Location = New System.Drawing.Point(256, 0)
        Me.PanelSplitBottomRight.Name = "PanelSplitBottomRight"
        Me.PanelSplitBottomRight.Size = New System.Drawing.Size(544, 256)
        Me.PanelSplitBottomRight.TabIndex = 105
        '
        'LabelSearchListResults
        '
        Me.LabelSearchListResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSearchListResults.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelSearchListResults.Location = New System.Drawing.Point(8, 0)
        Me.LabelSearchListResults.Name = "LabelSearchListResults"
        Me.LabelSearchListResults.Size = New System.Drawing.Size(296, 21)
        Me.LabelSearchListResults.TabIndex = 105
        Me.LabelSearchListResults.Text = "Search Results"
        Me.LabelSearchListResults.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListView2
        '
        Me.ListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.GridLines = True
        Me.ListView2.Location = New System.Drawing.Point(0, 32)
        Me.ListView2.MultiSelect = False
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(528, 224)
        Me.ListView2.TabIndex = 112
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar2.Location = New System.Drawing.Point(312, 0)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(216, 21)
        Me.ProgressBar2.TabIndex = 106
        Me.ProgressBar2.Visible = False
        '
        'PanelSplitBottomLeft
        '
        Me.PanelSplitBottomLeft.BackColor = System.Drawing.SystemColors.Control
        Me.PanelSplitBottomLeft.Controls.Add(Me.ComboBoxMfr)
        Me.PanelSplitBottomLeft.Controls.Add(Me.TextBoxSearchList)
        Me.PanelSplitBottomLeft.Controls.Add(Me.LabelMfr)
        Me.PanelSplitBottomLeft.Controls.Add(Me.ButtonsearchListGo)
        Me.PanelSplitBottomLeft.Controls.Add(Me.Label4)
        Me.PanelSplitBottomLeft.Controls.Add(Me.TreeView2)
        Me.PanelSplitBottomLeft.Controls.Add(Me.Label5)
        Me.PanelSplitBottomLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSplitBottomLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelSplitBottomLeft.Name = "PanelSplitBottomLeft"
        Me.PanelSplitBottomLeft.Size = New System.Drawing.Size(256, 256)
        Me.PanelSplitBottomLeft.TabIndex = 103
        '
        'ComboBoxMfr
        '
        Me.ComboBoxMfr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxMfr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMfr.ItemHeight = 13
        Me.ComboBoxMfr.Location = New System.Drawing.Point(96, 0)
        Me.ComboBoxMfr.Name = "ComboBoxMfr"
        Me.ComboBoxMfr.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxMfr.TabIndex = 104
        '
        'TextBoxSearchList
        '
        Me.TextBoxSearchList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSearchList.Location = New System.Drawing.Point(96, 24)
        Me.TextBoxSearchList.Name = "TextBoxSearchList"
        Me.TextBoxSearchList.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxSearchList.TabIndex = 108
        Me.TextBoxSearchList.Text = "*"
        '
        'LabelMfr
        '
        Me.LabelMfr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelMfr.Location = New System.Drawing.Point(8, 0)
        Me.LabelMfr.Name = "LabelMfr"
        Me.LabelMfr.Size = New System.Drawing.Size(88, 21)
        Me.LabelMfr.TabIndex = 103
        Me.LabelMfr.Text = "Search Mfr:"
        Me.LabelMfr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonsearchListGo
        '
        Me.ButtonsearchListGo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonsearchListGo.Location = New System.Drawing.Point(224, 24)
        Me.ButtonsearchListGo.Name = "ButtonsearchListGo"
        Me.ButtonsearchListGo.Size = New System.Drawing.Size(32, 21)
        Me.ButtonsearchListGo.TabIndex = 109
        Me.ButtonsearchListGo.TabStop = False
        Me.ButtonsearchListGo.Text = "Go"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 20)
        Me.Label4.TabIndex = 107
        Me.Label4.Text = "Search String:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeView2
        '
        Me.TreeView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView2.ImageIndex = -1
        Me.TreeView2.Location = New System.Drawing.Point(8, 72)
        Me.TreeView2.Name = "TreeView2"
        Me.TreeView2.SelectedImageIndex = -1
        Me.TreeView2.Size = New System.Drawing.Size(248, 184)
        Me.TreeView2.TabIndex = 111
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(248, 21)
        Me.Label5.TabIndex = 110
        Me.Label5.Text = "Search Categories:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonCloseXef
        '
        Me.ButtonCloseXef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCloseXef.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCloseXef.Image = CType(resources.GetObject("ButtonCloseXef.Image"), System.Drawing.Image)
        Me.ButtonCloseXef.Location = New System.Drawing.Point(768, 8)
        Me.ButtonCloseXef.Name = "ButtonCloseXef"
        Me.ButtonCloseXef.Size = New System.Drawing.Size(16, 16)
        Me.ButtonCloseXef.TabIndex = 100
        Me.ButtonCloseXef.TabStop = False
        '
        'LabelXrefHeader
        '
        Me.LabelXrefHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelXrefHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LabelXrefHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelXrefHeader.ForeColor = System.Drawing.Color.Black
        Me.LabelXrefHeader.Location = New System.Drawing.Point(8, 8)
        Me.LabelXrefHeader.Name = "LabelXrefHeader"
        Me.LabelXrefHeader.Size = New System.Drawing.Size(776, 16)
        Me.LabelXrefHeader.TabIndex = 100
        Me.LabelXrefHeader.Text = "Cross Reference Manufacturer to Land Pattern"
        '
        'Search
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.PanelAll)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "Search"
        Me.ShowInTaskbar = False
        Me.Text = "Search"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelSplitTop.ResumeLayout(False)
        Me.PanelSplitRight.ResumeLayout(False)
        Me.PanelSplitLeft.ResumeLayout(False)
        Me.PanelAll.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottomA.ResumeLayout(False)
        Me.PanelSplitBottom.ResumeLayout(False)
        Me.PanelSplitBottomRight.ResumeLayout(False)
        Me.PanelSplitBottomLeft.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
