Partial Class LCC
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Friend WithEvents LabelInside As System.Windows.Forms.Label
    Friend WithEvents LabelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelOutside As System.Windows.Forms.Label
    Friend WithEvents LabelToeGoal As System.Windows.Forms.Label
    Friend WithEvents LabelToeMin As System.Windows.Forms.Label
    Friend WithEvents LabelToeMax As System.Windows.Forms.Label
    Friend WithEvents LabelHeelGoal As System.Windows.Forms.Label
    Friend WithEvents LabelHeelMin As System.Windows.Forms.Label
    Friend WithEvents LabelHeelMax As System.Windows.Forms.Label
    Friend WithEvents GroupBoxLandPattern As System.Windows.Forms.GroupBox
    Friend WithEvents LabelE As System.Windows.Forms.Label
    Friend WithEvents LabelC1 As System.Windows.Forms.Label
    Friend WithEvents LabelY1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As System.Windows.Forms.Label
    Friend WithEvents LabelC2 As System.Windows.Forms.Label
    Friend WithEvents LabelV1 As System.Windows.Forms.Label
    Friend WithEvents LabelV2 As System.Windows.Forms.Label
    Friend WithEvents LabelR1 As System.Windows.Forms.Label
    Friend WithEvents LabelR2 As System.Windows.Forms.Label
    Friend WithEvents LabelZ1max As System.Windows.Forms.Label
    Friend WithEvents LabelG1min As System.Windows.Forms.Label
    Friend WithEvents LabelZ2max As System.Windows.Forms.Label
    Friend WithEvents LabelG2min As System.Windows.Forms.Label
    Friend WithEvents LabelGYmin As System.Windows.Forms.Label
    Friend WithEvents LabelGXmin As System.Windows.Forms.Label
    Friend WithEvents txtOutSideGoal As System.Windows.Forms.Label
    Friend WithEvents txtInsideGoal As System.Windows.Forms.Label
    Friend WithEvents txtSideGoal As System.Windows.Forms.Label
    Friend WithEvents LabelPadY2 As System.Windows.Forms.Label
    Friend WithEvents txtGrid As System.Windows.Forms.Label
    Friend WithEvents CheckBoxGridOn As System.Windows.Forms.CheckBox
    Friend WithEvents LabelGrid As System.Windows.Forms.Label
    Friend WithEvents TextBoxPitch As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonPin1Top As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPin1 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonPin1Side As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBoxPreview As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ComboBoxEnvironment As System.Windows.Forms.ComboBox
    Friend WithEvents LabelTol As System.Windows.Forms.Label
    Friend WithEvents RadioButtonRect As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOval As System.Windows.Forms.RadioButton
    Friend WithEvents LabelPadShape As System.Windows.Forms.Label
    Friend WithEvents PanelEnvironment As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxZGRnd As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemHome As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanUp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanLeft As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPanRight As System.Windows.Forms.MenuItem
    Friend WithEvents TextBoxlandName As System.Windows.Forms.TextBox
    Friend WithEvents PanelViewControl As System.Windows.Forms.Panel
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonWeb As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPref As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtPinsTotal As System.Windows.Forms.Label
    Friend WithEvents LabelUnits As System.Windows.Forms.Label
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
#End Region


End Class
